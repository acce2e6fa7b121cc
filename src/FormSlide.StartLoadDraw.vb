' Turns up to eight straight-line outside cuts entered on the form into three NC programs (finish,
' roughing and check). It also keeps the form's entries between sessions in Slide.ini in the
' application folder, and opens a plot of any generated program. btnExe_Click calls analysis()
' first and writes only when it returns True; it then walks the slot arrays Sstat, Sx, Sy, Sz, Sl
' and Sa and writes the same four-point path into all three files, each with its own feeds, speeds
' and heights. FormSlide_FormClosing and FormSlide_Load share one fixed line order for Slide.ini,
' so the two must change together. The three plot buttons repeat one pattern: validate, require
' the file, run ncplot1, then show FormGraphSlide modally.
Imports System.IO

Imports System.Management
Imports System.Diagnostics.Process

Partial Public Class FormSlide
    Inherits System.Windows.Forms.Form

    'スタート
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        ' Generates all three programs in one pass; any exception after the writers open lands in
        ' the Catch, which closes them and shows the message.
        Dim Cnt1, Cnt2 As Integer
        Dim i As Double
        ' Writers start as Nothing so the Catch can close only those that were actually opened; if
        ' the second or third constructor fails, the first file has already been created or
        ' emptied.
        Dim CL As StreamWriter = Nothing, CL2 As StreamWriter = Nothing, CL3 As StreamWriter = Nothing
        Try
            ' A False result aborts before any file is touched; it is called before any of the
            ' form-level values below are used.
            If analysis() = False Then
                Exit Sub
            End If

            ' One prompt covers all three outputs: if any of them exists, OK overwrites every file
            ' and Cancel writes none.
            If (File.Exists(FilePath) Or File.Exists(FilePath2) Or File.Exists(FilePath3)) = True Then
                If English = True Then
                    If MessageBox.Show("NC File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ＮＣファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            ' Each StreamWriter creates or truncates its file immediately, so from here on an
            ' existing program is lost even if generation later fails.
            CL = New StreamWriter(FilePath)
            CL2 = New StreamWriter(FilePath2)
            CL3 = New StreamWriter(FilePath3)
            ' Headers share one layout: percent sign, a parenthesised title and tool summary, the
            ' origin setup, then spindle speed, feed and M03 spindle start. Only the finish file
            ' uses Speed2 and Feed2.
            CL.WriteLine("%")
            CL.WriteLine("(SLIDE OUTSIDE FINISH)")
            CL.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & "  Rapid Move Z Height " & Format(RapidZ, "0.00") & ")")
            CL.WriteLine("(Cut " & Format(CutTime, "0") & " Times  G01 MODE " & Format(ZFchange, "0.0") & " UP)")
            ' With G92 = 1 the current position is declared as X0 Y0 at the rapid height;
            ' otherwise the program assumes work coordinates are already set and rises in Z before
            ' moving to X0 Y0, so the XY move happens clear of the part.
            If G92 = 1 Then
                CL.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                CL.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                CL.WriteLine("G00X0Y0")
            End If
            CL.WriteLine("S" & Format(Speed2, "0"))
            CL.WriteLine("F" & Format(Feed2, "0"))
            CL.WriteLine("M03")

            CL3.WriteLine("%")
            CL3.WriteLine("(SLIDE OUTSIDE ROUGHING)")
            CL3.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & "  Rapid Move Z Height " & Format(RapidZ, "0.00") & ")")
            ' Roughing always makes a single pass, so its header writes 1 instead of CutTime.
            CL3.WriteLine("(Cut 1 Times  G01 MODE " & Format(ZFchange, "0.0") & " UP)")
            If G92 = 1 Then
                CL3.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                CL3.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                CL3.WriteLine("G00X0Y0")
            End If
            CL3.WriteLine("S" & Format(Speed, "0"))
            CL3.WriteLine("F" & Format(Feed, "0"))
            CL3.WriteLine("M03")

            CL2.WriteLine("%")
            CL2.WriteLine("(SLIDE OUTSIDE CHECK)")
            CL2.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & "  Rapid Move Z Height " & Format(RapidZ, "0.00") & ")")
            ' The check header reports CheckHeight, the Z at which the check file traces each line
            ' instead of the cutting depth.
            CL2.WriteLine("(Check Height " & Format(CheckHeight, "0.00") & "  G01 MODE " & Format(ZFchange, "0.0") & " UP)")
            If G92 = 1 Then
                CL2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                CL2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                CL2.WriteLine("G00X0Y0")
            End If
            CL2.WriteLine("S" & Format(Speed, "0"))
            CL2.WriteLine("F" & Format(Feed, "0"))
            CL2.WriteLine("M03")

            ' Exit distance after each cut: the tool leaves sideways from the line by CutR + 5, so
            ' CutR 5 gives 10.
            i = CutR + 5.0
            ' Every slot number gets a marker comment in each file even when it is skipped; only
            ' slots whose Sstat entry is 1 get moves.
            For Cnt1 = 1 To 8
                CL.WriteLine("( -------- FINISH NO." & Format(Cnt1, "0") & " -------- )")
                CL2.WriteLine("( -------- CHECK NO." & Format(Cnt1, "0") & " -------- )")
                CL3.WriteLine("( -------- ROUGHING NO." & Format(Cnt1, "0") & " -------- )")
                If Sstat(Cnt1) = 1 Then
                    Tx = Sx(Cnt1)
                    Ty = Sy(Cnt1)
                    Tz = Sz(Cnt1)
                    ' TL is the half-length measured from the centre (Tx, Ty), stretched by AddLen
                    ' at each end; Sl 20 with AddLen 1 gives TL 11, a path 22 long. TA is the
                    ' approach offset.
                    TL = Sl(Cnt1) / 2.0 + AddLen
                    TA = Sa(Cnt1)
                    ' Tz2 is the height the tool rapids down to; with ZFchange > 0 the last
                    ' ZFchange of the descent is fed at G01 instead.
                    Tz2 = Tz + ZFchange
                    ' The four points are one path rotated by slot pair: point 1 is the approach
                    ' start, offset by TA along and beside the line; points 2 and 3 are the two
                    ' ends; point 4 is the exit, i out to the side. Slots 1-2 cut toward -X, 3-4
                    ' toward +Y, 5-6 toward +X, 7-8 toward -Y, and approach and exit sit on the
                    ' side G41 offsets the tool to for that direction.
                    If Cnt1 = 1 Or Cnt1 = 2 Then
                        ' Example with Tx 10, Ty 0, TL 11, TA 3, i 10: start (18, -3), ends (21,
                        ' 0) and (-1, 0), exit (-1, -10).
                        MoveX(1) = Tx + TL - TA
                        MoveY(1) = Ty - TA
                        MoveX(2) = Tx + TL
                        MoveY(2) = Ty
                        MoveX(3) = Tx - TL
                        MoveY(3) = Ty
                        MoveX(4) = Tx - TL
                        MoveY(4) = Ty - i
                    ElseIf Cnt1 = 3 Or Cnt1 = 4 Then
                        MoveX(1) = Tx - TA
                        MoveY(1) = Ty - TL + TA
                        MoveX(2) = Tx
                        MoveY(2) = Ty - TL
                        MoveX(3) = Tx
                        MoveY(3) = Ty + TL
                        MoveX(4) = Tx - i
                        MoveY(4) = Ty + TL
                    ElseIf Cnt1 = 5 Or Cnt1 = 6 Then
                        MoveX(1) = Tx - TL + TA
                        MoveY(1) = Ty + TA
                        MoveX(2) = Tx - TL
                        MoveY(2) = Ty
                        MoveX(3) = Tx + TL
                        MoveY(3) = Ty
                        MoveX(4) = Tx + TL
                        MoveY(4) = Ty + i
                    Else
                        MoveX(1) = Tx + TA
                        MoveY(1) = Ty + TL - TA
                        MoveX(2) = Tx
                        MoveY(2) = Ty + TL
                        MoveX(3) = Tx
                        MoveY(3) = Ty - TL
                        MoveX(4) = Tx + i
                        MoveY(4) = Ty - TL
                    End If

                    ' Each file gets the same summary comment, printing the entered length and the
                    ' total extension 2 × AddLen separately rather than TL.
                    CL.WriteLine("( X " + Format(Tx, "0.000") + " Y " + Format(Ty, "0.000") + " Z " + Format(Tz, "0.000") + " L " + Format(Sl(Cnt1), "0.0") + " + " + Format(AddLen * 2.0, "0.0") + " AP " + Format(TA, "0.0") + " )")
                    CL2.WriteLine("( X " + Format(Tx, "0.000") + " Y " + Format(Ty, "0.000") + " Z " + Format(Tz, "0.000") + " L " + Format(Sl(Cnt1), "0.0") + " + " + Format(AddLen * 2.0, "0.0") + " AP " + Format(TA, "0.0") + " )")
                    CL3.WriteLine("( X " + Format(Tx, "0.000") + " Y " + Format(Ty, "0.000") + " Z " + Format(Tz, "0.000") + " L " + Format(Sl(Cnt1), "0.0") + " + " + Format(AddLen * 2.0, "0.0") + " AP " + Format(TA, "0.0") + " )")
                    ' Finish path: rapid to the approach point, drop to Tz2, feed the rest of the
                    ' way down when ZFchange is positive, then repeat the contour CutTime times.
                    CL.WriteLine("G00X" + Format(MoveX(1), "0.000") + "Y" + Format(MoveY(1), "0.000"))
                    CL.WriteLine("Z" + Format(Tz2, "0.000"))
                    If ZFchange > 0.0 Then
                        CL.WriteLine("G01Z" + Format(Tz, "0.000"))
                    End If
                    ' If CutTime is below 1 no contour is written, but the approach and retract
                    ' still are.
                    For Cnt2 = 1 To CutTime
                        ' G41 turns on left cutter compensation with offset D DNo while moving
                        ' onto the line, and F Feed2 restores the finishing feed on each pass
                        ' after the Feed3 return; G40 on the exit move cancels it.
                        CL.WriteLine("G01G41X" + Format(MoveX(2), "0.000") + "Y" + Format(MoveY(2), "0.000") + "D" + Format(DNo, "0") + "F" + Format(Feed2, "0"))

                        CL.WriteLine("G01X" + Format(MoveX(3), "0.000") + "Y" + Format(MoveY(3), "0.000"))
                        CL.WriteLine("G40X" + Format(MoveX(4), "0.000") + "Y" + Format(MoveY(4), "0.000"))
                        ' Between passes the tool feeds back to the approach point at Feed3; after
                        ' the last pass it stays at the exit point and retracts straight up.
                        If Cnt2 < CutTime Then
                            CL.WriteLine("G01X" + Format(MoveX(1), "0.000") + "Y" + Format(MoveY(1), "0.000") + "F" + Format(Feed3, "0"))
                        End If
                    Next
                    ' Retract to RapidZ before the next slot's rapid XY move.
                    CL.WriteLine("G00Z" + Format(RapidZ, "0.000"))

                    ' Roughing traces the contour once; its G41 line carries no F, so the header
                    ' feed Feed stays in effect.
                    CL3.WriteLine("G00X" + Format(MoveX(1), "0.000") + "Y" + Format(MoveY(1), "0.000"))
                    CL3.WriteLine("Z" + Format(Tz2, "0.000"))
                    If ZFchange > 0.0 Then
                        CL3.WriteLine("G01Z" + Format(Tz, "0.000"))
                    End If
                    CL3.WriteLine("G01G41X" + Format(MoveX(2), "0.000") + "Y" + Format(MoveY(2), "0.000") + "D" + Format(DNo, "0"))

                    CL3.WriteLine("G01X" + Format(MoveX(3), "0.000") + "Y" + Format(MoveY(3), "0.000"))
                    CL3.WriteLine("G40X" + Format(MoveX(4), "0.000") + "Y" + Format(MoveY(4), "0.000"))

                    CL3.WriteLine("G00Z" + Format(RapidZ, "0.000"))

                    ' Check path: it approaches and descends exactly like the cuts. M01 then
                    ' pauses at an optional stop, M03 restarts the spindle, and the tool rapids to
                    ' CheckHeight to trace the contour there.
                    CL2.WriteLine("G00X" + Format(MoveX(1), "0.000") + "Y" + Format(MoveY(1), "0.000"))
                    CL2.WriteLine("Z" + Format(Tz2, "0.000"))
                    If ZFchange > 0.0 Then
                        CL2.WriteLine("G01Z" + Format(Tz, "0.000"))
                    End If
                    CL2.WriteLine("M01")
                    CL2.WriteLine("M03")
                    CL2.WriteLine("G00Z" + Format(CheckHeight, "0.000"))
                    CL2.WriteLine("G01G41X" + Format(MoveX(2), "0.000") + "Y" + Format(MoveY(2), "0.000") + "D" + Format(DNo, "0"))

                    CL2.WriteLine("G01X" + Format(MoveX(3), "0.000") + "Y" + Format(MoveY(3), "0.000"))
                    CL2.WriteLine("G40X" + Format(MoveX(4), "0.000") + "Y" + Format(MoveY(4), "0.000"))

                    CL2.WriteLine("G00Z" + Format(RapidZ, "0.000"))
                End If
            Next
            ' Each program ends the same way: back to X0 Y0 at the retract height, M05 spindle
            ' stop, M02 program end and the closing percent sign. Close flushes the buffered text
            ' to disk.
            CL.WriteLine("G00X0Y0")
            CL.WriteLine("M05")
            CL.WriteLine("M02")
            CL.WriteLine("%")
            CL.Close()

            CL3.WriteLine("G00X0Y0")
            CL3.WriteLine("M05")
            CL3.WriteLine("M02")
            CL3.WriteLine("%")
            CL3.Close()

            CL2.WriteLine("G00X0Y0")
            CL2.WriteLine("M05")
            CL2.WriteLine("M02")
            CL2.WriteLine("%")
            CL2.Close()

            ' The completion message appears only when all three files closed without an
            ' exception.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' A failure leaves each file holding whatever was written before it; closing here
            ' releases the handles so the files can be overwritten on the next try.
            If CL IsNot Nothing Then CL.Close()
            If CL2 IsNot Nothing Then CL2.Close()
            If CL3 IsNot Nothing Then CL3.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog opens at the folder typed in txtDir; Cancel leaves the text unchanged.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Closing the form raises FormClosing, which saves the entries to Slide.ini.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves every entry as one line of Slide.ini in the fixed order FormSlide_Load reads back: 16
    ''' tool, folder and file settings, the G92 choice as 1 or 0, then 5 lines (x, y, z, L, A) for
    ''' each of the 8 slots, 57 lines in all.
    ''' </summary>
    Private Sub FormSlide_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Curdr is set in FormSlide_Load to the application folder; the file is rewritten from
            ' scratch each time.
            Dim SL As New StreamWriter(Curdr & "\" & "Slide.ini")

            SL.WriteLine(txtDia.Text)
            SL.WriteLine(txtFeed.Text)
            SL.WriteLine(txtDNo.Text)
            SL.WriteLine(txtSpeed.Text)
            SL.WriteLine(txtFeed2.Text)
            SL.WriteLine(txtSpeed2.Text)
            SL.WriteLine(txtFeed3.Text)
            SL.WriteLine(txtZrapid.Text)
            SL.WriteLine(txtAddLen.Text)
            SL.WriteLine(txtZFchange.Text)
            SL.WriteLine(txtCutTime.Text)
            SL.WriteLine(txtCheck.Text)
            SL.WriteLine(txtDir.Text)
            SL.WriteLine(txtFile.Text)
            SL.WriteLine(txtFile2.Text)
            SL.WriteLine(txtFile3.Text)
            ' Stores the radio button state, not the G92 field, so the choice on screen is what
            ' persists.
            If RdoBtnYes.Checked = True Then
                SL.WriteLine("1")
            Else
                SL.WriteLine("0")
            End If
            SL.WriteLine(TextS1x.Text)
            SL.WriteLine(TextS1y.Text)
            SL.WriteLine(TextS1z.Text)
            SL.WriteLine(TextS1L.Text)
            SL.WriteLine(TextS1A.Text)
            SL.WriteLine(TextS2x.Text)
            SL.WriteLine(TextS2y.Text)
            SL.WriteLine(TextS2z.Text)
            SL.WriteLine(TextS2L.Text)
            SL.WriteLine(TextS2A.Text)
            SL.WriteLine(TextS3x.Text)
            SL.WriteLine(TextS3y.Text)
            SL.WriteLine(TextS3z.Text)
            SL.WriteLine(TextS3L.Text)
            SL.WriteLine(TextS3A.Text)
            SL.WriteLine(TextS4x.Text)
            SL.WriteLine(TextS4y.Text)
            SL.WriteLine(TextS4z.Text)
            SL.WriteLine(TextS4L.Text)
            SL.WriteLine(TextS4A.Text)
            SL.WriteLine(TextS5x.Text)
            SL.WriteLine(TextS5y.Text)
            SL.WriteLine(TextS5z.Text)
            SL.WriteLine(TextS5L.Text)
            SL.WriteLine(TextS5A.Text)
            SL.WriteLine(TextS6x.Text)
            SL.WriteLine(TextS6y.Text)
            SL.WriteLine(TextS6z.Text)
            SL.WriteLine(TextS6L.Text)
            SL.WriteLine(TextS6A.Text)
            SL.WriteLine(TextS7x.Text)
            SL.WriteLine(TextS7y.Text)
            SL.WriteLine(TextS7z.Text)
            SL.WriteLine(TextS7L.Text)
            SL.WriteLine(TextS7A.Text)
            SL.WriteLine(TextS8x.Text)
            SL.WriteLine(TextS8y.Text)
            SL.WriteLine(TextS8z.Text)
            SL.WriteLine(TextS8L.Text)
            SL.WriteLine(TextS8A.Text)
            SL.Close()
        Catch ex As Exception
            ' A write failure is only reported; the form still closes.
            If English = True Then
                MsgBox(Curdr & "Slide.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "Slide.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Restores the saved entries, then applies English captions in Finally so they show whether
    ''' the file was missing, read, or failed partway.
    ''' </summary>
    Private Sub FormSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Curdr also decides where FormSlide_FormClosing writes Slide.ini.
        Curdr = Application.StartupPath

        Try
            ' With no Slide.ini the designer defaults remain.
            If File.Exists(Curdr + "\" & "Slide.ini") Then
                Using SL As New StreamReader(Curdr + "\" & "Slide.ini")

                ' Lines are read in the order FormSlide_FormClosing writes them; if the file is
                ' short, ReadLine returns Nothing at the end and the remaining boxes become empty.
                txtDia.Text = SL.ReadLine
                txtFeed.Text = SL.ReadLine
                txtDNo.Text = SL.ReadLine
                txtSpeed.Text = SL.ReadLine
                txtFeed2.Text = SL.ReadLine
                txtSpeed2.Text = SL.ReadLine
                txtFeed3.Text = SL.ReadLine
                txtZrapid.Text = SL.ReadLine
                txtAddLen.Text = SL.ReadLine
                txtZFchange.Text = SL.ReadLine
                txtCutTime.Text = SL.ReadLine
                txtCheck.Text = SL.ReadLine
                txtDir.Text = SL.ReadLine
                txtFile.Text = SL.ReadLine
                txtFile2.Text = SL.ReadLine
                txtFile3.Text = SL.ReadLine
                ' The saved flag is converted to a number implicitly; a line that isn't numeric
                ' throws, the Catch reports it, and every box after this point keeps its designer
                ' value.
                G92 = SL.ReadLine
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                TextS1x.Text = SL.ReadLine
                TextS1y.Text = SL.ReadLine
                TextS1z.Text = SL.ReadLine
                TextS1L.Text = SL.ReadLine
                TextS1A.Text = SL.ReadLine
                TextS2x.Text = SL.ReadLine
                TextS2y.Text = SL.ReadLine
                TextS2z.Text = SL.ReadLine
                TextS2L.Text = SL.ReadLine
                TextS2A.Text = SL.ReadLine
                TextS3x.Text = SL.ReadLine
                TextS3y.Text = SL.ReadLine
                TextS3z.Text = SL.ReadLine
                TextS3L.Text = SL.ReadLine
                TextS3A.Text = SL.ReadLine
                TextS4x.Text = SL.ReadLine
                TextS4y.Text = SL.ReadLine
                TextS4z.Text = SL.ReadLine
                TextS4L.Text = SL.ReadLine
                TextS4A.Text = SL.ReadLine
                TextS5x.Text = SL.ReadLine
                TextS5y.Text = SL.ReadLine
                TextS5z.Text = SL.ReadLine
                TextS5L.Text = SL.ReadLine
                TextS5A.Text = SL.ReadLine
                TextS6x.Text = SL.ReadLine
                TextS6y.Text = SL.ReadLine
                TextS6z.Text = SL.ReadLine
                TextS6L.Text = SL.ReadLine
                TextS6A.Text = SL.ReadLine
                TextS7x.Text = SL.ReadLine
                TextS7y.Text = SL.ReadLine
                TextS7z.Text = SL.ReadLine
                TextS7L.Text = SL.ReadLine
                TextS7A.Text = SL.ReadLine
                TextS8x.Text = SL.ReadLine
                TextS8y.Text = SL.ReadLine
                TextS8z.Text = SL.ReadLine
                TextS8L.Text = SL.ReadLine
                TextS8A.Text = SL.ReadLine
                SL.Close()
                End Using
            End If
        Catch ex As Exception
            ' Loading carries on after the message; boxes read before the failure keep their
            ' loaded values.
            If English = True Then
                MsgBox(Curdr & "\" & "Slide.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\" & "Slide.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        Finally
                ' Only English replaces captions; otherwise the designer captions stay.
                If English = True Then
                    Me.Text = "Slide  Outside"
                    Label1.Text = "Slide (Outside)"
                    Label43.Text = "When one of X,Y,Z,L(Length),AP(Approach Length) is blank, That data is skipped."
                    Label34.Text = "All same Z"
                    Label39.Text = "All same Length"
                    Label38.Text = "All same Approach"
                    Label19.Text = "Rapid move Z Height"
                    Label40.Text = "Expand Length for all data"
                    Label37.Text = "mm Above Changes."
                    btnZInput.Text = "INPUT"
                    btnLInput.Text = "INPUT"
                    btnAInput.Text = "INPUT"
                    btnDelXY.Text = "Coordinate Clear"
                    btnRead.Text = "Read Data"
                    btnWrite.Text = "Write Data"

                    Label9.Text = "TOOL"
                    Label2.Text = "Diameter"
                    Label7.Text = "Feed rate"
                    Label31.Text = "Offset D No."
                    Label64.Text = "Spindle Speed"
                    Label73.Text = "Feed rate"
                    Label71.Text = "Spindle Speed"
                    Label75.Text = "Rough"
                    Label76.Text = "Finish"
                    Label78.Text = "Back Feed"
                    Label65.Text = "Cutter R + 5mm"
                    Label66.Text = "Finish Cutting Times:"
                    Label67.Text = "Times"
                    Label68.Text = "Check Height"

                    Label17.Text = "Write Folder:"
                    Label74.Text = "Rough Data:"
                    Label16.Text = "Finish Data:"
                    Label69.Text = "Check Data:"
                    btnEditR.Text = "EDIT"
                    btnEditF.Text = "EDIT"
                    btnEditC.Text = "EDIT"
                    BtnTimeA.Text = "TIME"
                    BtnTimeS.Text = "TIME"
                    RdoBtnYes.Text = "Yes"
                    RdoBtnNo.Text = "No"

                    btnSelect.Text = "SELECT"
                    btnExe.Text = "START"
                    BtnDisp.Text = "FINISH"
                    BtnDisp2.Text = "CHECK"
                    BtnDisp3.Text = "ROUGH"
                    btnCancel.Text = "CANCEL"
                End If
        End Try
    End Sub

    ''' <summary>
    ''' Plots the finish program; analysis() must return True first, just as for generation.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Dim PltD As New FormGraphSlide

        If analysis() = False Then Exit Sub
        ' The plot reads the file from disk, so the program must have been generated earlier, and
        ' later changes on the form show only after START writes it again.
        If File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' A result of 1 from ncplot1 means an error and the graph form is not shown; any other
        ' result goes on to the display.
        If (ncplot1(FilePath) = 1) Then
            If English = True Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        ' ShowDialog blocks until the graph form closes, after which it is disposed.
        PltD.ShowDialog()
        PltD.Dispose()
    End Sub

    ''' <summary>
    ''' Same sequence as BtnDisp_Click, applied to the check program at FilePath2.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Dim PltD As New FormGraphSlide

        If analysis() = False Then Exit Sub
        If File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Check file.", "Confirmation")
            Else
                MessageBox.Show("チェック ファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        If (ncplot1(FilePath2) = 1) Then
            If English = True Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        PltD.ShowDialog()
        PltD.Dispose()
    End Sub

    ''' <summary>
    ''' Same sequence, applied to the roughing program at FilePath3.
    ''' </summary>
    Private Sub BtnDISP3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp3.Click
        Dim PltD As New FormGraphSlide

        If analysis() = False Then Exit Sub
        If File.Exists(FilePath3) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        If (ncplot1(FilePath3) = 1) Then
            If English = True Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        PltD.ShowDialog()
        PltD.Dispose()
    End Sub

    ''' <summary>
    ''' Clears all five entries of all eight slots; tool, feed and file settings are left as they
    ''' are.
    ''' </summary>
    Private Sub btnDelXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelXY.Click
        TextS1x.Text = ""
        TextS1y.Text = ""
        TextS1z.Text = ""
        TextS1L.Text = ""
        TextS1A.Text = ""
        TextS2x.Text = ""
        TextS2y.Text = ""
        TextS2z.Text = ""
        TextS2L.Text = ""
        TextS2A.Text = ""
        TextS3x.Text = ""
        TextS3y.Text = ""
        TextS3z.Text = ""
        TextS3L.Text = ""
        TextS3A.Text = ""
        TextS4x.Text = ""
        TextS4y.Text = ""
        TextS4z.Text = ""
        TextS4L.Text = ""
        TextS4A.Text = ""
        TextS5x.Text = ""
        TextS5y.Text = ""
        TextS5z.Text = ""
        TextS5L.Text = ""
        TextS5A.Text = ""
        TextS6x.Text = ""
        TextS6y.Text = ""
        TextS6z.Text = ""
        TextS6L.Text = ""
        TextS6A.Text = ""
        TextS7x.Text = ""
        TextS7y.Text = ""
        TextS7z.Text = ""
        TextS7L.Text = ""
        TextS7A.Text = ""
        TextS8x.Text = ""
        TextS8y.Text = ""
        TextS8z.Text = ""
        TextS8L.Text = ""
        TextS8A.Text = ""
    End Sub

    ''' <summary>
    ''' Copies one length into the L box of all eight slots after two checks.
    ''' </summary>
    Private Sub btnLInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLInput.Click
        If txtLength.Text = "" Then
            If English = True Then
                MsgBox("There is no Length.", , "Error!")
            Else
                MsgBox("入力する長さがありません。", , "エラー！")
            End If
            Exit Sub
        End If
        ' Val reads the leading number and gives 0 for text without one, so "abc" passes as 0
        ' while "-3" is rejected; the raw text, not the parsed value, is copied.
        If Val(txtLength.Text) < 0 Then
            If English = True Then
                MsgBox("Length is minus Value.", , "Error!")
            Else
                MsgBox("長さがマイナスです。", , "エラー！")
            End If
            Exit Sub
        End If
        ' Only the L boxes change; the X, Y, Z and approach entries stay.
        TextS1L.Text = txtLength.Text
        TextS2L.Text = txtLength.Text
        TextS3L.Text = txtLength.Text
        TextS4L.Text = txtLength.Text
        TextS5L.Text = txtLength.Text
        TextS6L.Text = txtLength.Text
        TextS7L.Text = txtLength.Text
        TextS8L.Text = txtLength.Text
    End Sub
End Class
