' Turns the feature arrays held by the class into four NC programs, written as text files: a
' roughing program, a finishing program, and a check program for each. A single click handler does
' all of the work. It calls analysis(1) and asks once before overwriting any of the four paths.
' For each program it writes a header, walks features 1 to Num working out four XY points per
' feature from the feature's direction letter, and writes a closing block. The roughing pair uses
' CutR, DNo, Speed, Feed, Pitch, L1A and ZFchange2, and the finishing pair uses CutR2, DNo2,
' Speed2, Feed2, Feed3, Kaisu, L2A and ZFchange.
Imports System.IO

Partial Public Class FormSokumen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' XP and YP are reused by every feature in all four programs, and index 0 is never used. Point
    ''' 1 is the approach point, points 2 and 3 are the ends of the cut, and point 4 is the exit
    ''' point after compensation is cancelled.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim i, j, k As Integer
        Dim XP(4), YP(4) As Double
        Dim RAD As Double
        Dim ZF As Double
        Dim sw As StreamWriter = Nothing

        Try
            ' When analysis(1) returns False, the handler returns at once, so no file is written
            ' and this method shows no message.
            If analysis(1) = False Then Exit Sub
            ' A single prompt covers all four paths, so one OK overwrites every existing output.
            ' Cancel ends the run before any file is opened.
            If System.IO.File.Exists(FilePath) = True Or System.IO.File.Exists(FilePath2) = True Or _
                System.IO.File.Exists(FilePath3) = True Or System.IO.File.Exists(FilePath4) = True Then
                If English = True Then
                    If MessageBox.Show("Files are already exist.  Over Write? ", "Confirmation", _
                        MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？" _
                        , "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                End If
            End If

            '荒
            ' Files are written in the order roughing, roughing check, finishing, finishing check.
            ' An exception partway through shows its message and ends the run, and any files
            ' already finished stay as written.
            sw = New StreamWriter(FilePath)
            ' The % lines open and close the program text, following the usual NC tape convention.
            sw.WriteLine("%")
            sw.WriteLine("(SIDE CUT ROUGHING -OFFSET)")
            sw.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & "  Z DOWN " _
                & Format(Pitch, "0.00") & ")")
            sw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") _
                & "  G01 MODE " & Format(ZFchange2, "0.00") & " UP)")
            ' With G92 = 1, the current position is declared to be X0 Y0 Z RapidZ in absolute
            ' mode. Otherwise the tool makes an absolute rapid to RapidZ and then to X0 Y0.
            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If
            sw.WriteLine("S" & Format(Speed, "0"))
            sw.WriteLine("F" & Format(Feed, "0"))
            ' The spindle speed and the modal feed are set before M03 starts the spindle, so the
            ' first G01 already has a feed in force.
            sw.WriteLine("M03")

            ' The exit point lies 5.0 beyond CutR from the cut line, outside the XA(i) or YA(i)
            ' line that is being cut.
            Dim CutR5 As Double = CutR + 5.0

            ' Arrays are read from index 1. If Num is zero or less, only the header and the
            ' closing block are written.
            For i = 1 To Num
                RAD = WA(i) / 2.0
                ' For "L", the cut runs along X = XA(i) from YA(i)+RAD down to YA(i)-RAD. The
                ' approach sits APA(i) away in both X and Y from the first end. Example: XA=10,
                ' YA=0, WA=20, APA=3, CutR=4 gives start (13,7), cut from (10,10) to (10,-10), and
                ' exit (19,-10).
                If DirCA(i) = "L" Or DirCA(i) = "R" Then
                    XP(2) = XA(i)
                    XP(3) = XA(i)
                    If DirCA(i) = "L" Then
                        XP(1) = XA(i) + APA(i)
                        XP(4) = XA(i) + CutR5

                        YP(1) = YA(i) + RAD - APA(i)
                        YP(2) = YA(i) + RAD
                        YP(3) = YA(i) - RAD
                        YP(4) = YP(3)
                    Else
                        ' "R" mirrors "L". The approach and exit are on the minus-X side, and the
                        ' cut runs from YA(i)-RAD up to YA(i)+RAD.
                        XP(1) = XA(i) - APA(i)
                        XP(4) = XA(i) - CutR5

                        YP(1) = YA(i) - RAD + APA(i)
                        YP(2) = YA(i) - RAD
                        YP(3) = YA(i) + RAD
                        YP(4) = YP(3)
                    End If
                End If
                ' "T" and "B" swap the roles of X and Y. The cut runs along Y = YA(i), with "T"
                ' approaching and leaving on the minus-Y side and "B" on the plus-Y side.
                If DirCA(i) = "T" Or DirCA(i) = "B" Then
                    YP(2) = YA(i)
                    YP(3) = YA(i)
                    If DirCA(i) = "T" Then
                        YP(1) = YA(i) - APA(i)
                        YP(4) = YA(i) - CutR5
                        XP(1) = XA(i) + RAD - APA(i)
                        XP(2) = XA(i) + RAD
                        XP(3) = XA(i) - RAD
                        XP(4) = XP(3)
                    Else
                        YP(1) = YA(i) + APA(i)
                        YP(4) = YA(i) + CutR5

                        XP(1) = XA(i) - RAD + APA(i)
                        XP(2) = XA(i) - RAD
                        XP(3) = XA(i) + RAD
                        XP(4) = XP(3)
                    End If
                End If

                ' Zv and L1v are not declared in this method, so these assignments change state
                ' held outside it. They keep the last feature's values after the loop.
                Zv = ZA(i)
                L1v = L1A(i)
                ZF = Zv - L1v
                ' The first depth is one Pitch below Zv, clamped to the floor ZF. If L1v is
                ' smaller than Pitch, there is only a single pass, made at ZF.
                Dim Z1 As Double = Zv - Pitch
                If Z1 < ZF Then Z1 = ZF

                sw.WriteLine("(---- ROUGH NO." _
                    & Format(i, "0") & "  ----)")
                sw.WriteLine("(" & DirCA(i) & " X" & Format(XA(i), "0.000") _
                    & " Y" & Format(YA(i), "0.000") _
                    & " Z" & Format(ZA(i), "0.000") _
                    & " W" & Format(WA(i), "0.000") _
                    & " AP " & Format(APA(i), "0.000") & " L1 " _
                    & Format(L1A(i), "0.000") & ")")
                ' The XY move to the approach point happens at RapidZ, before any descent, so the
                ' tool comes down clear of the cut line.
                sw.WriteLine("G00X" & Format(XP(1), "0.000") & "Y" _
                    & Format(YP(1), "0.000"))
                ' When ZFchange2 is positive, the rapid stops ZFchange2 above Zv and the last part
                ' of the descent is made at feed. When it is zero or negative, the rapid goes
                ' straight to Zv.
                If ZFchange2 > 0 Then
                    Dim Zp As Double = Zv + ZFchange2
                    sw.WriteLine("G00Z" & Format(Zp, "0.000"))
                    sw.WriteLine("G01Z" & Format(Zv, "0.000"))
                Else
                    sw.WriteLine("G00Z" & Format(Zv, "0.000"))
                End If
                ' j marks the first depth pass, the only pass where the tool is still sitting at
                ' the approach point.
                j = 0

                ' Example: Zv=0, L1v=5, Pitch=2 gives ZF=-5. Passes are made at -2, -4 and -5.
                ' After the -5 pass, Z1 equals ZF and drops to -7, which ends the loop.
                While ZF <= Z1
                    If j = 0 Then
                        sw.WriteLine("G01Z" & Format(Z1, "0.000"))
                        j = 1
                    Else
                        ' After a pass, the tool is at the exit point. This single feed move
                        ' brings it back to the approach point while it descends to the next
                        ' depth.
                        sw.WriteLine("G01X" & Format(XP(1), "0.000") _
                            & "Y" & Format(YP(1), "0.000") _
                            & "Z" & Format(Z1, "0.000"))
                    End If
                    ' G41 switches on left cutter compensation on the move onto the cut line,
                    ' using offset number DNo.
                    sw.WriteLine("G01G41X" & Format(XP(2), "0.000") & "Y" & Format(YP(2), "0.000") & "D" & Format(DNo, "0"))
                    sw.WriteLine("G01X" & Format(XP(3), "0.000") & "Y" & Format(YP(3), "0.000"))
                    ' G40 cancels compensation on the move to the exit point, so compensation is
                    ' on only for this one move and the cut before it.
                    sw.WriteLine("G01G40X" & Format(XP(4), "0.000") & "Y" & Format(YP(4), "0.000"))
                    If Z1 - ZF > Pitch Then
                        Z1 = Z1 - Pitch
                    ElseIf Z1 = ZF Then
                        Z1 = Z1 - Pitch '上で抜けるため
                    Else
                        Z1 = ZF
                    End If
                End While
                ' The tool retracts to RapidZ after each feature, so the next XY rapid happens at
                ' safe height.
                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next
            ' Closing block: return to X0 Y0, stop the spindle (M05), and end the program (M02).
            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()
            '----------------Check ROUGH--------------------------------
            sw = New StreamWriter(FilePath3)
            sw.WriteLine("%")
            sw.WriteLine("(SIDE CUT ROUGHING CHECK -OFFSET)")
            sw.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & "  Z DOWN " _
                & Format(Pitch, "0.00") & ")")
            sw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") _
                & "  G01 MODE " & Format(ZFchange2, "0.00") & " UP)")
            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If
            sw.WriteLine("S" & Format(Speed, "0"))
            sw.WriteLine("F" & Format(Feed, "0"))
            sw.WriteLine("M03")
            For i = 1 To Num
                RAD = WA(i) / 2.0
                If DirCA(i) = "L" Or DirCA(i) = "R" Then
                    XP(2) = XA(i)
                    XP(3) = XA(i)
                    If DirCA(i) = "L" Then
                        XP(1) = XA(i) + APA(i)
                        XP(4) = XA(i) + CutR5

                        YP(1) = YA(i) + RAD - APA(i)
                        YP(2) = YA(i) + RAD
                        YP(3) = YA(i) - RAD
                        YP(4) = YP(3)
                    Else
                        XP(1) = XA(i) - APA(i)
                        XP(4) = XA(i) - CutR5

                        YP(1) = YA(i) - RAD + APA(i)
                        YP(2) = YA(i) - RAD
                        YP(3) = YA(i) + RAD
                        YP(4) = YP(3)
                    End If
                End If
                If DirCA(i) = "T" Or DirCA(i) = "B" Then
                    YP(2) = YA(i)
                    YP(3) = YA(i)
                    If DirCA(i) = "T" Then
                        YP(1) = YA(i) - APA(i)
                        YP(4) = YA(i) - CutR5

                        XP(1) = XA(i) + RAD - APA(i)
                        XP(2) = XA(i) + RAD
                        XP(3) = XA(i) - RAD
                        XP(4) = XP(3)
                    Else
                        YP(1) = YA(i) + APA(i)
                        YP(4) = YA(i) + CutR5

                        XP(1) = XA(i) - RAD + APA(i)
                        XP(2) = XA(i) - RAD
                        XP(3) = XA(i) + RAD
                        XP(4) = XP(3)
                    End If
                End If
                Zv = ZA(i)
                L1v = L1A(i)
                ZF = Zv - L1v
                Dim Z1 As Double = Zv - Pitch
                If Z1 < ZF Then Z1 = ZF
                sw.WriteLine("(---- ROUGH CHECK NO." _
                    & Format(i, "0") & "  ----)")
                sw.WriteLine("(" & DirCA(i) & " X" & Format(XA(i), "0.000") _
                    & " Y" & Format(YA(i), "0.000") _
                    & " Z" & Format(ZA(i), "0.000") _
                    & " W" & Format(WA(i), "0.000") _
                    & " AP " & Format(APA(i), "0.000") & " L1 " _
                    & Format(L1A(i), "0.000") & ")")
                sw.WriteLine("G00X" & Format(XP(1), "0.000") & "Y" _
                    & Format(YP(1), "0.000"))
                If ZFchange2 > 0 Then
                    Dim Zp As Double = Zv + ZFchange2
                    sw.WriteLine("G00Z" & Format(Zp, "0.000"))
                    sw.WriteLine("G01Z" & Format(Zv, "0.000"))
                Else
                    sw.WriteLine("G00Z" & Format(Zv, "0.000"))
                End If
                ' Only the first feature also stops at the first step depth Z1, before going on to
                ' that feature's floor.
                If i = 1 Then
                    sw.WriteLine("G01Z" & Format(Z1, "0.000"))
                    sw.WriteLine("M01")
                    sw.WriteLine("M03")
                End If
                ' Feeding to the floor ZF and then M01 gives an optional stop at the full depth of
                ' each feature. M03 is commanded again before moving on.
                sw.WriteLine("G01Z" & Format(ZF, "0.000"))
                sw.WriteLine("M01")
                sw.WriteLine("M03")
                ' The contour is traced once at Zv, not at depth, after a rapid back up from ZF.
                sw.WriteLine("G00Z" & Format(Zv, "0.000"))
                sw.WriteLine("G01G41X" & Format(XP(2), "0.000") & "Y" & Format(YP(2), "0.000") & "D" & Format(DNo, "0"))
                sw.WriteLine("G01X" & Format(XP(3), "0.000") & "Y" & Format(YP(3), "0.000"))
                sw.WriteLine("G01G40X" & Format(XP(4), "0.000") & "Y" & Format(YP(4), "0.000"))
                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next
            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()

            '-----------------------------finish---------------------------
            sw = New StreamWriter(FilePath2)
            sw.WriteLine("%")
            sw.WriteLine("(SIDE CUT FINISH -OFFSET)")
            sw.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  D" & Format(DNo2, "0") & "  FINISH " _
                & Format(Kaisu, "0") & " TIMES)")
            sw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") _
                & "  G01 MODE " & Format(ZFchange, "0.00") & " UP)")
            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If
            sw.WriteLine("S" & Format(Speed2, "0"))
            sw.WriteLine("F" & Format(Feed2, "0"))
            sw.WriteLine("M03")

            ' Finishing exit points use CutR2 plus 5.0, following the same rule as CutR5 for
            ' roughing.
            Dim CutR6 As Double = CutR2 + 5.0

            For i = 1 To Num
                RAD = WA(i) / 2.0
                If DirCA(i) = "L" Or DirCA(i) = "R" Then
                    XP(2) = XA(i)
                    XP(3) = XA(i)
                    If DirCA(i) = "L" Then
                        XP(1) = XA(i) + APA(i)
                        XP(4) = XA(i) + CutR6

                        YP(1) = YA(i) + RAD - APA(i)
                        YP(2) = YA(i) + RAD
                        YP(3) = YA(i) - RAD
                        YP(4) = YP(3)
                    Else
                        XP(1) = XA(i) - APA(i)
                        XP(4) = XA(i) - CutR6

                        YP(1) = YA(i) - RAD + APA(i)
                        YP(2) = YA(i) - RAD
                        YP(3) = YA(i) + RAD
                        YP(4) = YP(3)
                    End If
                End If
                If DirCA(i) = "T" Or DirCA(i) = "B" Then
                    YP(2) = YA(i)
                    YP(3) = YA(i)
                    If DirCA(i) = "T" Then
                        YP(1) = YA(i) - APA(i)
                        YP(4) = YA(i) - CutR6

                        XP(1) = XA(i) + RAD - APA(i)
                        XP(2) = XA(i) + RAD
                        XP(3) = XA(i) - RAD
                        XP(4) = XP(3)
                    Else
                        YP(1) = YA(i) + APA(i)
                        YP(4) = YA(i) + CutR6

                        XP(1) = XA(i) - RAD + APA(i)
                        XP(2) = XA(i) - RAD
                        XP(3) = XA(i) + RAD
                        XP(4) = XP(3)
                    End If
                End If

                Zv = ZA(i)
                L2v = L2A(i)
                ' Finishing cuts at a single depth, the floor Zv - L2v, with no Pitch stepping.
                ZF = Zv - L2v
                sw.WriteLine("(---- FINISH NO." _
                    & Format(i, "0") & "  ----)")
                sw.WriteLine("(" & DirCA(i) & " X" & Format(XA(i), "0.000") _
                    & " Y" & Format(YA(i), "0.000") _
                    & " Z" & Format(ZA(i), "0.000") _
                    & " W" & Format(WA(i), "0.000") _
                    & " AP " & Format(APA(i), "0.000") & " L2 " _
                    & Format(L2A(i), "0.000") & ")")
                sw.WriteLine("G00X" & Format(XP(1), "0.000") & "Y" _
                    & Format(YP(1), "0.000"))
                ' Unlike roughing, the approach is measured from the floor ZF, not from Zv. The
                ' optional feed portion is the last ZFchange above ZF.
                If ZFchange > 0 Then
                    Dim Zp As Double = ZF + ZFchange
                    sw.WriteLine("G00Z" & Format(Zp, "0.000"))
                    sw.WriteLine("G01Z" & Format(ZF, "0.000"))
                Else
                    sw.WriteLine("G00Z" & Format(ZF, "0.000"))
                End If
                ' Kaisu passes follow the same contour at the same depth. If Kaisu is zero or
                ' less, the loop writes nothing, leaving only the descent and the retract.
                For k = 1 To Kaisu
                    ' Feed2 is written on every compensated entry, because the return move below
                    ' leaves Feed3 modal.
                    sw.WriteLine("G01G41X" & Format(XP(2), "0.000") & "Y" & Format(YP(2), "0.000") & "D" & Format(DNo2, "0") & "F" & Format(Feed2, "0"))
                    sw.WriteLine("G01X" & Format(XP(3), "0.000") & "Y" & Format(YP(3), "0.000"))
                    sw.WriteLine("G01G40X" & Format(XP(4), "0.000") & "Y" & Format(YP(4), "0.000"))
                    ' Every pass except the last returns from the exit point to the approach point
                    ' at Feed3. The last pass leaves the tool at the exit point for the retract.
                    If k < Kaisu Then
                        sw.WriteLine("G01X" & Format(XP(1), "0.000") & "Y" & Format(YP(1), "0.000") & "F" & Format(Feed3, "0"))
                    End If
                Next
                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next
            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()

            '-----------------Check Finish---------------------------
            sw = New StreamWriter(FilePath4)
            sw.WriteLine("%")
            sw.WriteLine("(SIDE CUT FINISH CHECK -OFFSET)")
            sw.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  D" & Format(DNo2, "0") & "  FINISH " _
                & Format(Kaisu, "0") & " TIMES)")
            sw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") _
                & "  G01 MODE " & Format(ZFchange, "0.00") & " UP)")
            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If
            sw.WriteLine("S" & Format(Speed2, "0"))
            sw.WriteLine("F" & Format(Feed2, "0"))
            sw.WriteLine("M03")
            For i = 1 To Num
                RAD = WA(i) / 2.0
                If DirCA(i) = "L" Or DirCA(i) = "R" Then
                    XP(2) = XA(i)
                    XP(3) = XA(i)
                    If DirCA(i) = "L" Then
                        XP(1) = XA(i) + APA(i)
                        XP(4) = XA(i) + CutR6

                        YP(1) = YA(i) + RAD - APA(i)
                        YP(2) = YA(i) + RAD
                        YP(3) = YA(i) - RAD
                        YP(4) = YP(3)
                    Else
                        XP(1) = XA(i) - APA(i)
                        XP(4) = XA(i) - CutR6

                        YP(1) = YA(i) - RAD + APA(i)
                        YP(2) = YA(i) - RAD
                        YP(3) = YA(i) + RAD
                        YP(4) = YP(3)
                    End If
                End If
                If DirCA(i) = "T" Or DirCA(i) = "B" Then
                    YP(2) = YA(i)
                    YP(3) = YA(i)
                    If DirCA(i) = "T" Then
                        YP(1) = YA(i) - APA(i)
                        YP(4) = YA(i) - CutR6

                        XP(1) = XA(i) + RAD - APA(i)
                        XP(2) = XA(i) + RAD
                        XP(3) = XA(i) - RAD
                        XP(4) = XP(3)
                    Else
                        YP(1) = YA(i) + APA(i)
                        YP(4) = YA(i) + CutR6

                        XP(1) = XA(i) - RAD + APA(i)
                        XP(2) = XA(i) - RAD
                        XP(3) = XA(i) + RAD
                        XP(4) = XP(3)
                    End If
                End If
                Zv = ZA(i)
                L2v = L2A(i)
                ZF = Zv - L2v
                sw.WriteLine("(---- FINISH CHECK NO." _
                    & Format(i, "0") & "  ----)")
                sw.WriteLine("(" & DirCA(i) & " X" & Format(XA(i), "0.000") _
                    & " Y" & Format(YA(i), "0.000") _
                    & " Z" & Format(ZA(i), "0.000") _
                    & " W" & Format(WA(i), "0.000") _
                    & " AP " & Format(APA(i), "0.000") & " L2 " _
                    & Format(L2A(i), "0.000") & ")")
                sw.WriteLine("G00X" & Format(XP(1), "0.000") & "Y" _
                    & Format(YP(1), "0.000"))
                If ZFchange > 0 Then
                    Dim Zp As Double = ZF + ZFchange
                    sw.WriteLine("G00Z" & Format(Zp, "0.000"))
                    sw.WriteLine("G01Z" & Format(ZF, "0.000"))
                Else
                    sw.WriteLine("G00Z" & Format(ZF, "0.000"))
                End If
                ' The optional stop comes at ZF, the finishing depth. M03 is commanded again
                ' before the rapid up to Zv.
                sw.WriteLine("M01")
                sw.WriteLine("M03")
                sw.WriteLine("G00Z" & Format(Zv, "0.000"))
                sw.WriteLine("G01G41X" & Format(XP(2), "0.000") & "Y" & Format(YP(2), "0.000") & "D" & Format(DNo2, "0"))
                sw.WriteLine("G01X" & Format(XP(3), "0.000") & "Y" & Format(YP(3), "0.000"))
                sw.WriteLine("G01G40X" & Format(XP(4), "0.000") & "Y" & Format(YP(4), "0.000"))
                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next
            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()

            ' This message appears only when all four files have been closed without an exception.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' The writer is closed so the open file is released. Any error from Close is discarded
            ' so that the original exception's message is the one shown, and the partly written
            ' file stays on disk.
            If sw IsNot Nothing Then
                Try
                    sw.Close()
                Catch
                End Try
            End If
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
