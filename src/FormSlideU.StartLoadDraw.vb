' Generates three CNC programs (finish, roughing and check) for up to eight slide positions, and
' keeps the form's settings between sessions. Each generate or display action first calls
' analysis() and stops if it returns False; otherwise the code reads shared fields such as
' FilePath, CutterD and the Sstat/Sx/Sy/Sz/Sl/Sa arrays. Settings live in SlideU.ini in the
' startup folder: Load reads them in a fixed line order and FormClosing writes them in the same
' order, so both lists must change together. The display buttons plot an already written file
' through ncplot1 and then show FormGraphSlide.
Imports System.IO

Partial Public Class FormSlideU
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes all three NC files in one pass: a header for each, then a block per slot for each,
    ''' then a footer for each. The writers are declared outside Try so that Finally can close
    ''' whichever ones were opened; calling Close again on a StreamWriter that is already closed
    ''' does no harm.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim strm As StreamWriter = Nothing
        Dim strm3 As StreamWriter = Nothing
        Dim strm2 As StreamWriter = Nothing
        Try
            ' analysis() runs before any file is touched, so a False result leaves existing files
            ' as they are.
            If analysis() = False Then Exit Sub
            ' One prompt covers all three files. If any one of them exists and the user presses
            ' OK, all three are overwritten, because StreamWriter(path) truncates an existing
            ' file.
            If System.IO.File.Exists(FilePath) = True Or System.IO.File.Exists(FilePath2) = True Or System.IO.File.Exists(FilePath3) = True Then
                If English = True Then
                    If MessageBox.Show("NC File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ＮＣファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If
            Dim n As Integer
            Dim ci As Integer
            Dim Di2 As Double
            ' Files open in the order finish, roughing, check. If a later open fails, the earlier
            ' files have already been created or truncated, and Finally closes them.
            strm = New StreamWriter(FilePath)    'Ｎcファイル書き込み
            strm3 = New StreamWriter(FilePath3)    'Ｎcファイル書き込み
            strm2 = New StreamWriter(FilePath2)    'Ｎcファイル書き込み
            ' Finish header: G92 = 1 sets the current position as X0Y0 at RapidZ. Otherwise the
            ' header gives an absolute rapid to RapidZ and then to X0Y0. The finish program uses
            ' Speed2 and Feed2, while roughing and check use Speed and Feed.
            strm.WriteLine("%")
            strm.WriteLine("(SLIDE INSIDE FINISH)")
            strm.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & "  Rapid Move Z Height " & Format(RapidZ, "0.00") & ")")
            strm.WriteLine("(Cut " + Format(CutTime, "0") + " Times  G01 MODE " & Format(ZFchange, "0.0") & " UP)")
            If G92 = 1 Then
                strm.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                strm.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                strm.WriteLine("G00X0Y0")
            End If
            strm.WriteLine("S" + Format(Speed2, "0"))
            strm.WriteLine("F" + Format(Feed2, "0"))
            strm.WriteLine("M03")
            ' The roughing header has the same layout, but it always states one cut.
            strm3.WriteLine("%")
            strm3.WriteLine("(SLIDE INSIDE ROUGHING)")
            strm3.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & "  Rapid Move Z Height " & Format(RapidZ, "0.00") & ")")
            strm3.WriteLine("(Cut 1 Times  G01 MODE " & Format(ZFchange, "0.0") & " UP)")
            If G92 = 1 Then
                strm3.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                strm3.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))        '絶対値指定Z=
                strm3.WriteLine("G00X0Y0")
            End If
            strm3.WriteLine("S" + Format(Speed, "0"))
            strm3.WriteLine("F" + Format(Feed, "0"))
            strm3.WriteLine("M03")
            ' The check header reports CheckHeight in place of a cut count.
            strm2.WriteLine("%")
            strm2.WriteLine("(SLIDE INSIDE CHECK)")
            strm2.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & "  Rapid Move Z Height " & Format(RapidZ, "0.00") & ")")
            strm2.WriteLine("(Check Height " & Format(CheckHeight, "0.00") & "  G01 MODE " & Format(ZFchange, "0.0") & " UP)")
            If G92 = 1 Then
                strm2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                strm2.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))        '絶対値指定Z=
                strm2.WriteLine("G00X0Y0")
            End If

            strm2.WriteLine("S" + Format(Speed, "0"))
            strm2.WriteLine("F" + Format(Feed, "0"))
            strm2.WriteLine("M03")

            ' Di2 is the distance of the exit move once compensation is cancelled, perpendicular
            ' to the cut line. For example, CutR 5 gives an exit 10 mm away from the line.
            Di2 = CutR + 5
            ' Every one of the eight slots writes a section comment to all three files, even a
            ' slot that produces no motion.
            For ci = 1 To 8     'Ｎｏ
                strm.WriteLine("( -------- FINISH NO." & Format(ci, "0") & " -------- )")
                strm2.WriteLine("( -------- CHECK NO." & Format(ci, "0") & " -------- )")
                strm3.WriteLine("( -------- ROUGHING NO." & Format(ci, "0") & " -------- )")
                ' Motion is written only for slots whose Sstat value is 1.
                If Sstat(ci) = 1 Then
                    Tx = Sx(ci)
                    Ty = Sy(ci)
                    Tz = Sz(ci)
                    ' TL is half the slide length plus AddLen, so each end of the cut is extended
                    ' by AddLen. For example, Sl 40 with AddLen 2 gives TL 22, a 44 mm cut centred
                    ' on Tx/Ty.
                    TL = Sl(ci) / 2 + AddLen
                    TA = Sa(ci)
                    ' Tz2 is where the rapid descent stops, ZFchange above the cut depth Tz.
                    Tz2 = Tz + ZFchange

                    ' Point 1 is the approach start, offset by TA in both axes; point 2 is one end
                    ' of the line; point 3 is the other end; point 4 is the exit. Example for slot
                    ' 1 with Tx=Ty=0, TL=22, TA=3, Di2=10: P1 (19,-3), P2 (22,0), P3 (-22,0), P4
                    ' (-22,-10). The cut runs along Y=Ty toward -X and exits toward -Y.
                    If ci = 1 Or ci = 2 Then        '左下 時計廻り
                        MoveX(1) = Tx + TL - TA
                        MoveY(1) = Ty - TA
                        MoveX(2) = Tx + TL
                        MoveY(2) = Ty
                        MoveX(3) = Tx - TL
                        MoveY(3) = Ty
                        MoveX(4) = Tx - TL
                        MoveY(4) = Ty - Di2
                    ElseIf ci = 3 Or ci = 4 Then        '右下 時計廻り
                        MoveX(1) = Tx + TA
                        MoveY(1) = Ty + TL - TA
                        MoveX(2) = Tx
                        MoveY(2) = Ty + TL
                        MoveX(3) = Tx
                        MoveY(3) = Ty - TL
                        MoveX(4) = Tx + Di2
                        MoveY(4) = Ty - TL
                    ElseIf ci = 5 Or ci = 6 Then       '右上 時計廻り
                        MoveX(1) = Tx - TL + TA
                        MoveY(1) = Ty + TA
                        MoveX(2) = Tx - TL
                        MoveY(2) = Ty
                        MoveX(3) = Tx + TL
                        MoveY(3) = Ty
                        MoveX(4) = Tx + TL
                        MoveY(4) = Ty + Di2
                    Else                              '左上 時計廻り
                        MoveX(1) = Tx - TA
                        MoveY(1) = Ty - TL + TA
                        MoveX(2) = Tx
                        MoveY(2) = Ty - TL
                        MoveX(3) = Tx
                        MoveY(3) = Ty + TL
                        MoveX(4) = Tx - Di2
                        MoveY(4) = Ty + TL
                    End If

                    ' The same summary comment goes to all three files. L shows the entered length
                    ' and then the total extension, AddLen counted at both ends.
                    strm.WriteLine("( X " & Format(Tx, "0.000") & " Y " & Format(Ty, "0.000") & " Z " & Format(Tz, "0.000") & " L " & Format(Sl(ci), "0.0") & " + " & Format(AddLen * 2, "0.0") & " AP " & Format(TA, "0.0") & " )")
                    strm2.WriteLine("( X " & Format(Tx, "0.000") & " Y " & Format(Ty, "0.000") & " Z " & Format(Tz, "0.000") & " L " & Format(Sl(ci), "0.0") & " + " & Format(AddLen * 2, "0.0") & " AP " & Format(TA, "0.0") & " )")
                    strm3.WriteLine("( X " & Format(Tx, "0.000") & " Y " & Format(Ty, "0.000") & " Z " & Format(Tz, "0.000") & " L " & Format(Sl(ci), "0.0") & " + " & Format(AddLen * 2, "0.0") & " AP " & Format(TA, "0.0") & " )")
                    ' Finish block: rapid in XY to point 1, then rapid down to Tz2.
                    strm.WriteLine("G00X" & Format(MoveX(1), "0.000") & "Y" & Format(MoveY(1), "0.000"))    '移動
                    strm.WriteLine("Z" & Format(Tz2, "0.000"))         '移動
                    ' With a ZFchange of 0 or less the feed-down line is omitted, so the tool
                    ' stays at Tz2 (equal to Tz when ZFchange is 0).
                    If ZFchange > 0 Then
                        strm.WriteLine("G01Z" & Format(Tz, "0.000"))         '移動
                    End If
                    ' Each pass turns on G41 with offset D on the lead-in to point 2 at Feed2,
                    ' cuts to point 3, and cancels compensation on the exit to point 4. Between
                    ' passes the tool returns to point 1 at Feed3, and this return is skipped
                    ' after the last pass. Example: CutTime 3 gives three passes and two returns.
                    ' A CutTime below 1 writes no passes.
                    For n = 1 To CutTime
                        strm.WriteLine("G01G41X" & Format(MoveX(2), "0.000") + "Y" + Format(MoveY(2), "0.000") + "D" + Format(DNo, "0") + "F" + Format(Feed2, "0"))
                        strm.WriteLine("G01X" & Format(MoveX(3), "0.000") + "Y" + Format(MoveY(3), "0.000"))
                        strm.WriteLine("G40X" & Format(MoveX(4), "0.000") + "Y" + Format(MoveY(4), "0.000"))
                        If n < CutTime Then
                            strm.WriteLine("G01X" & Format(MoveX(1), "0.000") + "Y" + Format(MoveY(1), "0.000") + "F" + Format(Feed3, "0"))    '移動
                        End If
                    Next
                    strm.WriteLine("G00Z" + Format(RapidZ, "0.000"))

                    ' Roughing makes one pass and writes no F word, so the modal feed is the Feed
                    ' value from its header.
                    strm3.WriteLine("G00X" & Format(MoveX(1), "0.000") & "Y" & Format(MoveY(1), "0.000"))    '移動
                    strm3.WriteLine("Z" & Format(Tz2, "0.000"))         '移動
                    If ZFchange > 0 Then
                        strm3.WriteLine("G01Z" & Format(Tz, "0.000"))         '移動
                    End If
                    strm3.WriteLine("G01G41X" & Format(MoveX(2), "0.000") + "Y" + Format(MoveY(2), "0.000") + "D" + Format(DNo, "0"))
                    strm3.WriteLine("G01X" & Format(MoveX(3), "0.000") + "Y" + Format(MoveY(3), "0.000"))
                    strm3.WriteLine("G40X" & Format(MoveX(4), "0.000") + "Y" + Format(MoveY(4), "0.000"))
                    strm3.WriteLine("G00Z" + Format(RapidZ, "0.000"))
                    ' The check block approaches like the other two files, then stops optionally
                    ' (M01), restarts the spindle, and traces the same path at absolute Z
                    ' CheckHeight instead of the cut depth.
                    strm2.WriteLine("G00X" & Format(MoveX(1), "0.000") & "Y" & Format(MoveY(1), "0.000"))    '移動
                    strm2.WriteLine("Z" & Format(Tz2, "0.000"))         '移動
                    If ZFchange > 0 Then
                        strm2.WriteLine("G01Z" & Format(Tz, "0.000"))         '移動
                    End If
                    strm2.WriteLine("M01")
                    strm2.WriteLine("M03")
                    strm2.WriteLine("G00Z" + Format(CheckHeight, "0.000"))
                    strm2.WriteLine("G01G41X" & Format(MoveX(2), "0.000") + "Y" + Format(MoveY(2), "0.000") + "D" + Format(DNo, "0"))
                    strm2.WriteLine("G01X" & Format(MoveX(3), "0.000") + "Y" + Format(MoveY(3), "0.000"))
                    strm2.WriteLine("G40X" & Format(MoveX(4), "0.000") + "Y" + Format(MoveY(4), "0.000"))
                    strm2.WriteLine("G00Z" + Format(RapidZ, "0.000"))
                End If
            Next

            ' Footer: return to X0Y0 at the last Z (RapidZ), stop the spindle, end the program.
            ' Each file is closed before the completion message, so it is complete on disk when
            ' the message appears.
            strm.WriteLine("G00X0Y0")
            strm.WriteLine("M05")
            strm.WriteLine("M02")
            strm.WriteLine("%")
            strm.Close()
            strm3.WriteLine("G00X0Y0")
            strm3.WriteLine("M05")
            strm3.WriteLine("M02")
            strm3.WriteLine("%")
            strm3.Close()
            strm2.WriteLine("G00X0Y0")
            strm2.WriteLine("M05")
            strm2.WriteLine("M02")
            strm2.WriteLine("%")
            strm2.Close()
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As System.Exception
            ' Any failure is reported as a plain message. Files written up to that point stay on
            ' disk and are closed in Finally.
            MsgBox(ex.Message)
        Finally
            If strm IsNot Nothing Then strm.Close()
            If strm3 IsNot Nothing Then strm3.Close()
            If strm2 IsNot Nothing Then strm2.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The folder dialog starts from the current folder text; if the user cancels, the folder text
    ''' stays as it was.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Saves settings on every close, including one from CANCEL. The line order is 16 tool, file
    ''' and folder values, one G92 flag line, then slots 1 to 8 with x, y, z, L, A each: 57 lines in
    ''' all, matching the read order in Load.
    ''' </summary>
    Private Sub FormSlideU_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim strm As New StreamWriter(Curdr & "\SlideU.ini")
            strm.WriteLine(txtDia.Text)
            strm.WriteLine(txtFeed.Text)
            strm.WriteLine(txtDNo.Text)
            strm.WriteLine(txtSpeed.Text)
            strm.WriteLine(txtFeed2.Text)
            strm.WriteLine(txtSpeed2.Text)
            strm.WriteLine(txtFeed3.Text)
            strm.WriteLine(txtZrapid.Text)
            strm.WriteLine(txtAddLen.Text)
            strm.WriteLine(txtZFchange.Text)
            strm.WriteLine(txtCutTime.Text)
            strm.WriteLine(txtCheck.Text)
            strm.WriteLine(txtDir.Text)
            strm.WriteLine(txtFile.Text)
            strm.WriteLine(txtFile2.Text)
            strm.WriteLine(txtFile3.Text)
            ' The flag saved here comes from the radio button, not from the G92 field, so a change
            ' made on screen is kept even if no file was generated.
            If RdoBtnYes.Checked = True Then
                strm.WriteLine("1")
            Else
                strm.WriteLine("0")
            End If
            strm.WriteLine(TextS1x.Text)
            strm.WriteLine(TextS1y.Text)
            strm.WriteLine(TextS1z.Text)
            strm.WriteLine(TextS1L.Text)
            strm.WriteLine(TextS1A.Text)

            strm.WriteLine(TextS2x.Text)
            strm.WriteLine(TextS2y.Text)
            strm.WriteLine(TextS2z.Text)
            strm.WriteLine(TextS2L.Text)
            strm.WriteLine(TextS2A.Text)

            strm.WriteLine(TextS3x.Text)
            strm.WriteLine(TextS3y.Text)
            strm.WriteLine(TextS3z.Text)
            strm.WriteLine(TextS3L.Text)
            strm.WriteLine(TextS3A.Text)

            strm.WriteLine(TextS4x.Text)
            strm.WriteLine(TextS4y.Text)
            strm.WriteLine(TextS4z.Text)
            strm.WriteLine(TextS4L.Text)
            strm.WriteLine(TextS4A.Text)

            strm.WriteLine(TextS5x.Text)
            strm.WriteLine(TextS5y.Text)
            strm.WriteLine(TextS5z.Text)
            strm.WriteLine(TextS5L.Text)
            strm.WriteLine(TextS5A.Text)

            strm.WriteLine(TextS6x.Text)
            strm.WriteLine(TextS6y.Text)
            strm.WriteLine(TextS6z.Text)
            strm.WriteLine(TextS6L.Text)
            strm.WriteLine(TextS6A.Text)

            strm.WriteLine(TextS7x.Text)
            strm.WriteLine(TextS7y.Text)
            strm.WriteLine(TextS7z.Text)
            strm.WriteLine(TextS7L.Text)
            strm.WriteLine(TextS7A.Text)

            strm.WriteLine(TextS8x.Text)
            strm.WriteLine(TextS8y.Text)
            strm.WriteLine(TextS8z.Text)
            strm.WriteLine(TextS8L.Text)
            strm.WriteLine(TextS8A.Text)
            strm.Close()
        Catch ex As Exception
            If English = True Then
                MsgBox(Curdr & "SlideU.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "SlideU.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Curdr is set here and FormClosing also uses it to locate the settings file. If the file is
    ''' absent, every control keeps its designer value.
    ''' </summary>
    Private Sub FormSlideU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Curdr = Application.StartupPath
        Try
            If File.Exists(Curdr & "\SlideU.ini") = True Then
                ' At end of file ReadLine returns Nothing and the text box shows empty, so a
                ' shorter file leaves the later boxes blank.
                Using strm As New StreamReader(Curdr + "\SlideU.ini")
                txtDia.Text = strm.ReadLine()
                txtFeed.Text = strm.ReadLine()
                txtDNo.Text = strm.ReadLine()
                txtSpeed.Text = strm.ReadLine()
                txtFeed2.Text = strm.ReadLine()
                txtSpeed2.Text = strm.ReadLine()
                txtFeed3.Text = strm.ReadLine()
                txtZrapid.Text = strm.ReadLine()
                txtAddLen.Text = strm.ReadLine()
                txtZFchange.Text = strm.ReadLine()
                txtCutTime.Text = strm.ReadLine()
                txtCheck.Text = strm.ReadLine()
                txtDir.Text = strm.ReadLine()
                txtFile.Text = strm.ReadLine()
                txtFile2.Text = strm.ReadLine()
                txtFile3.Text = strm.ReadLine()
                ' The flag line is converted implicitly. Any numeric value other than 1 selects
                ' No; non-numeric text throws, and the Catch below skips all the slot lines after
                ' it.
                G92 = strm.ReadLine()
                If G92 = 1 Then               '1-YES 0-NO
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If

                TextS1x.Text = strm.ReadLine()
                TextS1y.Text = strm.ReadLine()
                TextS1z.Text = strm.ReadLine()
                TextS1L.Text = strm.ReadLine()
                TextS1A.Text = strm.ReadLine()

                TextS2x.Text = strm.ReadLine()
                TextS2y.Text = strm.ReadLine()
                TextS2z.Text = strm.ReadLine()
                TextS2L.Text = strm.ReadLine()
                TextS2A.Text = strm.ReadLine()

                TextS3x.Text = strm.ReadLine()
                TextS3y.Text = strm.ReadLine()
                TextS3z.Text = strm.ReadLine()
                TextS3L.Text = strm.ReadLine()
                TextS3A.Text = strm.ReadLine()

                TextS4x.Text = strm.ReadLine()
                TextS4y.Text = strm.ReadLine()
                TextS4z.Text = strm.ReadLine()
                TextS4L.Text = strm.ReadLine()
                TextS4A.Text = strm.ReadLine()

                TextS5x.Text = strm.ReadLine()
                TextS5y.Text = strm.ReadLine()
                TextS5z.Text = strm.ReadLine()
                TextS5L.Text = strm.ReadLine()
                TextS5A.Text = strm.ReadLine()

                TextS6x.Text = strm.ReadLine()
                TextS6y.Text = strm.ReadLine()
                TextS6z.Text = strm.ReadLine()
                TextS6L.Text = strm.ReadLine()
                TextS6A.Text = strm.ReadLine()

                TextS7x.Text = strm.ReadLine()
                TextS7y.Text = strm.ReadLine()
                TextS7z.Text = strm.ReadLine()
                TextS7L.Text = strm.ReadLine()
                TextS7A.Text = strm.ReadLine()

                TextS8x.Text = strm.ReadLine()
                TextS8y.Text = strm.ReadLine()
                TextS8z.Text = strm.ReadLine()
                TextS8L.Text = strm.ReadLine()
                TextS8A.Text = strm.ReadLine()

                strm.Close()
                End Using
            End If
        Catch ex As System.Exception
            ' A read error is only reported, and the form still opens with whatever was loaded
            ' before the error.
            If English = True Then
                MsgBox(Curdr & "\SlideU.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\SlideU.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        Finally
                ' Labels switch to English whether or not the settings file was found and
                ' read.
                If English = True Then   '英語の時は日本語から英語にする
                    Me.Text = "Slide  Inside"
                    Label1.Text = "Slide (Inside)"
                    Label43.Text = "When one of X,Y,Z,L(Length),AP(Approach Length) is blank, That data is skipped."
                    Label34.Text = "All same Z"
                    Label39.Text = "All same Length"
                    Label38.Text = "All same Approach"
                    Label19.Text = "Rapid move Z Height"
                    Label40.Text = "Expand Length for all data"
                    Label37.Text = "mm Above Changes."
                    ' This label matches the exit distance used in generation, Di2 = CutR + 5.
                    Label65.Text = "Cutter R + 5mm"
                    Label66.Text = "Finish Cutting Times"
                    Label67.Text = "Times"
                    Label68.Text = "Check Height"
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
    ''' Runs analysis() again so that FilePath reflects the current inputs. The finish file must
    ''' already exist, which means START must have been run. A return of 1 from ncplot1 blocks the
    ''' plot; otherwise the graph form is shown modally and then disposed.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Dim form11 As New FormGraphSlide
        If analysis() = False Then Exit Sub
        If System.IO.File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        If ncplot1(FilePath) = 1 Then
            If English = True Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        form11.ShowDialog()
        form11.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as the finish display, but for the check file FilePath2.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Dim form11 As New FormGraphSlide
        If analysis() = False Then Exit Sub
        If System.IO.File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Check file.", "Confirmation")
            Else
                MessageBox.Show("チェック ファイル名が存在しません。", "確認")
            End If

            Exit Sub
        End If
        If ncplot1(FilePath2) = 1 Then
            If English = True Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        form11.ShowDialog()
        form11.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as the finish display, but for the roughing file FilePath3.
    ''' </summary>
    Private Sub BtnDisp3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp3.Click
        Dim form11 As New FormGraphSlide
        If analysis() = False Then Exit Sub
        If System.IO.File.Exists(FilePath3) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If

            Exit Sub
        End If
        If ncplot1(FilePath3) = 1 Then
            If English = True Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If

            Exit Sub
        End If
        form11.ShowDialog()
        form11.Dispose()
    End Sub

    ''' <summary>
    ''' Clears only the 40 per-slot fields; tool, feed, folder and file settings are left unchanged.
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
    ''' Copies one length into all eight L fields after rejecting empty or negative input. Val reads
    ''' only a leading number, so text such as "abc" becomes 0, passes the check and is copied as
    ''' typed.
    ''' </summary>
    Private Sub btnLInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLInput.Click
        If txtLength.Text = "" Then
            If English = True Then
                MsgBox("There is no Length.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("入力する長さがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        If Val(txtLength.Text) < 0 Then
            If English = True Then
                MsgBox("Length is minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("長さがマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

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
