' Writes four CNC programs as text files from a table of L-shaped guide corners: a roughing path,
' a roughing check path, a finishing path and a finishing check path. The click handler first
' passes input through analysis(1) and asks before overwriting. It then writes the files one after
' another, each with the same kind of header, per-corner block and trailer. For each corner, the
' direction letter picks the signs used to build five XY points offset from the corner by tool
' radius plus remainder. Depth comes from ZA with L1A or L2A. The form-level fields Zv, L1v and
' L2v are overwritten per corner.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars
Imports System.IO

Partial Public Class FormLGuideC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole generation on one click. Any exception raised along the way is caught at the
    ''' end and only its message is shown, so files closed before the failure stay on disk.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click

        ' xsave and ysave hold the current corner's five path points in indices 1 to 5. beginP is
        ' the final depth, begin2P the depth of the current roughing pass, addY the retreat
        ' distance past the corner, and Z0 the height where the rapid approach switches to a feed.
        Dim beginP, begin2P, xsave(5), ysave(5), addY, Z0 As Double
        Dim i, k As Integer

        Try
            ' A False result from analysis(1) stops the handler before any file is opened or
            ' checked.
            If analysis(1) = False Then Exit Sub

            ' One prompt covers all four outputs: if any of them exists, OK lets every file below
            ' be overwritten, because each StreamWriter is opened on its path in overwrite mode.
            ' Cancel leaves all files untouched.
            If File.Exists(FilePath) = True Or File.Exists(FilePath2) = True _
                Or File.Exists(FilePath3) = True Or File.Exists(FilePath4) = True Then

                ' English selects the message language here and in every other prompt of this
                ' handler.
                If English = True Then
                    If MessageBox.Show("Files are already exist.  Over Write? ", _
                                       "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", _
                                       "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If

            End If

            ' Roughing program. This variable is reused for the roughing check file once this one
            ' is closed.
            Dim sw As New StreamWriter(FilePath)


            ' The header comments record tool diameter, remainder stock, step-down pitch, rapid
            ' height, approach distance and feed-switch height, so the settings can be read in the
            ' program itself.
            sw.WriteLine("%")
            sw.WriteLine("(L GUIDE ROUGHING -TOOL CENTER)")
            sw.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI " & " REMAINDER " & Format(Nokoshi, "0.00") & "  Z DOWN " & _
                         Format(Pitch, "0.00") & ")")

            sw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  APPROACH " & Format(APrch, "0.00") & "  G01 MODE " & _
                         Format(ZFchange2, "0.00") & " UP)")

            ' With G92 = 1, the current position is declared as X0 Y0 at RapidZ, so the program
            ' starts from wherever the tool sits. Otherwise, absolute mode moves up to RapidZ
            ' first and then to X0 Y0, keeping the XY move at the rapid height.
            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If

            ' Spindle speed and feed are written as whole numbers, then M03 starts the spindle.
            sw.WriteLine("S" & Format(Speed, "0"))
            sw.WriteLine("F" & Format(Feed, "0"))
            sw.WriteLine("M03")

            ' Retreat distance past the corner on the last leg: tool radius plus remainder plus 5.
            ' For CutR 5 and Nokoshi 0.5 it is 10.5. The roughing check loop uses it too and does
            ' not recompute it.
            addY = CutR + Nokoshi + 5

            ' Corners are read from index 1 to Num, so every per-corner array must reach index Num
            ' or an exception ends the run.
            For i = 1 To Num

                ' Direction A adds both offsets. Example with XA 10, YA 20, CutR 5, Nokoshi 0.5,
                ' APrch 3, W1 12 and W2 15: the points are (13, 35), (15.5, 35), (15.5, 25.5),
                ' (22, 25.5) and (22, 30.5). The path enters at the W2 end, runs in X to the
                ' offset column, down in Y to the offset corner, out in X to W1, and back up by
                ' addY.
                If DirCA(i) = "A" Then
                    xsave(3) = XA(i) + CutR + Nokoshi
                    ysave(3) = YA(i) + CutR + Nokoshi
                    xsave(1) = XA(i) + APrch
                    ysave(1) = YA(i) + W2A(i)
                    xsave(2) = xsave(3)
                    ysave(2) = ysave(1)
                    xsave(4) = XA(i) + W1A(i)
                    ysave(4) = ysave(3)
                    xsave(5) = xsave(4)
                    ysave(5) = YA(i) + addY
                ElseIf DirCA(i) = "B" Then
                    xsave(3) = XA(i) - CutR - Nokoshi
                    ysave(3) = YA(i) + CutR + Nokoshi
                    xsave(1) = XA(i) - W1A(i)
                    ysave(1) = YA(i) + APrch
                    xsave(2) = xsave(1)
                    ysave(2) = ysave(3)
                    xsave(4) = xsave(3)
                    ysave(4) = YA(i) + W2A(i)
                    xsave(5) = XA(i) - addY
                    ysave(5) = ysave(4)
                ElseIf DirCA(i) = "C" Then
                    xsave(3) = XA(i) - CutR - Nokoshi
                    ysave(3) = YA(i) - CutR - Nokoshi
                    xsave(1) = XA(i) - APrch
                    ysave(1) = YA(i) - W2A(i)
                    xsave(2) = xsave(3)
                    ysave(2) = ysave(1)
                    xsave(4) = XA(i) - W1A(i)
                    ysave(4) = ysave(3)
                    xsave(5) = xsave(4)
                    ysave(5) = YA(i) - addY
                ElseIf DirCA(i) = "D" Then
                    xsave(3) = XA(i) + CutR + Nokoshi
                    ysave(3) = YA(i) - CutR - Nokoshi
                    xsave(1) = XA(i) + W1A(i)
                    ysave(1) = YA(i) - APrch
                    xsave(2) = xsave(1)
                    ysave(2) = ysave(3)
                    xsave(4) = xsave(3)
                    ysave(4) = YA(i) - W2A(i)
                    xsave(5) = XA(i) + addY
                    ysave(5) = ysave(4)
                Else
                    If English = True Then
                        MessageBox.Show("Direction is not A(right up),B(left up),C(left down),D(right down).", "Error!")
                    Else
                        MessageBox.Show("方向が A(right up),B(left up),C(left down),D(right down) ではありません。", "エラー！")
                    End If
                    sw.Close()
                    Exit Sub
                End If

                ' Zv and L1v are form-level fields, so after this handler they hold the last
                ' processed corner's values.
                Zv = ZA(i)
                L1v = L1A(i)

                ' beginP is the final depth ZA - L1A. begin2P is the first pass, one Pitch below
                ' the top, clamped so it never lies below the final depth.
                beginP = Zv - L1v
                begin2P = Zv - Pitch
                ' Example with Zv 0, L1 1 and Pitch 2: begin2P is -2, which is clamped to -1,
                ' giving a single pass at full depth.
                If begin2P < beginP Then
                    begin2P = beginP
                End If

                sw.WriteLine("(----  NO " & Format(i, "0") & "  ----)")
                sw.WriteLine("(" & DirCA(i) & " X " & Format(XA(i), "0.000") & " Y " & Format(YA(i), "0.000") & _
                             " Z " & Format(ZA(i), "0.000") & " W1 " & Format(W1A(i), "0.000") & _
                             " W2 " & Format(W2A(i), "0.000") & " L1 " & Format(L1A(i), "0.000") & ")")

                ' Rapid to point 1 first, so the Z descent below happens there.
                sw.WriteLine("G00X" & Format(xsave(1), "0.000") & "Y" & Format(ysave(1), "0.000"))
                ' With a positive ZFchange2, the tool rapids to that height above the top Zv and
                ' feeds the rest of the way down. Zero or negative rapids straight to Zv.
                If ZFchange2 > 0 Then
                    Z0 = Zv + ZFchange2
                    sw.WriteLine("G00Z" & Format(Z0, "0.000"))
                    sw.WriteLine("G01Z" & Format(Zv, "0.000"))
                Else
                    sw.WriteLine("G00Z" & Format(Zv, "0.000"))
                End If


                ' k marks the first pass. That pass only plunges in Z because the tool already
                ' sits at point 1; later passes move back to point 1 and drop in a single combined
                ' XYZ feed.
                k = 0
                ' Step-down trace for Zv 0, L1 5 and Pitch 2: passes are cut at -2, then -4 (the
                ' gap of 3 exceeds 2), then -5 (the remaining gap of 1 is clamped to beginP). The
                ' equal branch then moves begin2P to -7 and the loop ends. L1 4 gives passes at -2
                ' and -4.
                While beginP <= begin2P
                    If k = 0 Then
                        sw.WriteLine("G01Z" & Format(begin2P, "0.000"))
                        k = 1
                    Else
                        sw.WriteLine("G01X" & Format(xsave(1), "0.000") & "Y" & Format(ysave(1), "0.000") & "Z" & Format(begin2P, "0.000"))
                    End If
                    sw.WriteLine("G01X" & Format(xsave(2), "0.000") & "Y" & Format(ysave(2), "0.000"))
                    sw.WriteLine("G01X" & Format(xsave(3), "0.000") & "Y" & Format(ysave(3), "0.000"))
                    sw.WriteLine("G01X" & Format(xsave(4), "0.000") & "Y" & Format(ysave(4), "0.000"))
                    sw.WriteLine("G01X" & Format(xsave(5), "0.000") & "Y" & Format(ysave(5), "0.000"))

                    ' A remaining gap of Pitch or less is closed in one step by the last branch.
                    ' Once the pass at beginP has been cut, the equal branch steps past it so the
                    ' While condition fails.
                    If begin2P - beginP > Pitch Then
                        begin2P = begin2P - Pitch
                    ElseIf begin2P = beginP Then
                        begin2P = begin2P - Pitch
                    Else
                        begin2P = beginP
                    End If

                End While

                ' Retract to RapidZ before moving to the next corner.
                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next

            ' After all corners, return to X0 Y0 at the rapid height, stop the spindle with M05
            ' and end with M02.
            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")

            sw.Close()

            ' Roughing check program. It uses the same header and points, but pauses at depths
            ' with M01 and traces the outline at the top height instead of cutting at depth.
            sw = New StreamWriter(FilePath3)

            sw.WriteLine("%")
            sw.WriteLine("(L GUIDE ROUGHING CHECK -TOOL CENTER)")
            sw.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI " & " REMAINDER " & Format(Nokoshi, "0.00") & "  Z DOWN " & _
                         Format(Pitch, "0.00") & ")")

            sw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  APPROACH " & Format(APrch, "0.00") & "  G01 MODE " & _
                         Format(ZFchange2, "0.00") & " UP)")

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

                ' This point block repeats the roughing one and reuses its addY. A change to the
                ' geometry has to be made here, in the roughing block, and in both finishing
                ' blocks, which use CutR2 and Nokoshi2.
                If DirCA(i) = "A" Then
                    xsave(3) = XA(i) + CutR + Nokoshi
                    ysave(3) = YA(i) + CutR + Nokoshi
                    xsave(1) = XA(i) + APrch
                    ysave(1) = YA(i) + W2A(i)
                    xsave(2) = xsave(3)
                    ysave(2) = ysave(1)
                    xsave(4) = XA(i) + W1A(i)
                    ysave(4) = ysave(3)
                    xsave(5) = xsave(4)
                    ysave(5) = YA(i) + addY
                ElseIf DirCA(i) = "B" Then
                    xsave(3) = XA(i) - CutR - Nokoshi
                    ysave(3) = YA(i) + CutR + Nokoshi
                    xsave(1) = XA(i) - W1A(i)
                    ysave(1) = YA(i) + APrch
                    xsave(2) = xsave(1)
                    ysave(2) = ysave(3)
                    xsave(4) = xsave(3)
                    ysave(4) = YA(i) + W2A(i)
                    xsave(5) = XA(i) - addY
                    ysave(5) = ysave(4)
                ElseIf DirCA(i) = "C" Then
                    xsave(3) = XA(i) - CutR - Nokoshi
                    ysave(3) = YA(i) - CutR - Nokoshi
                    xsave(1) = XA(i) - APrch
                    ysave(1) = YA(i) - W2A(i)
                    xsave(2) = xsave(3)
                    ysave(2) = ysave(1)
                    xsave(4) = XA(i) - W1A(i)
                    ysave(4) = ysave(3)
                    xsave(5) = xsave(4)
                    ysave(5) = YA(i) - addY
                ElseIf DirCA(i) = "D" Then
                    xsave(3) = XA(i) + CutR + Nokoshi
                    ysave(3) = YA(i) - CutR - Nokoshi
                    xsave(1) = XA(i) + W1A(i)
                    ysave(1) = YA(i) - APrch
                    xsave(2) = xsave(1)
                    ysave(2) = ysave(3)
                    xsave(4) = xsave(3)
                    ysave(4) = YA(i) - W2A(i)
                    xsave(5) = XA(i) + addY
                    ysave(5) = ysave(4)
                Else
                    If English = True Then
                        MessageBox.Show("Direction is not A(right up),B(left up),C(left down),D(right down).", "Error!")
                    Else
                        MessageBox.Show("方向が A(right up),B(left up),C(left down),D(right down) ではありません。", "エラー！")
                    End If
                    sw.Close()
                    Exit Sub
                End If

                Zv = ZA(i)
                L1v = L1A(i)

                ' These are the same first-pass and final depths as in roughing, used here only as
                ' pause heights.
                beginP = Zv - L1v
                begin2P = Zv - Pitch
                If begin2P < beginP Then
                    begin2P = beginP
                End If

                sw.WriteLine("(---- CHECK NO " & Format(i, "0") & "  ----)")
                sw.WriteLine("(" & DirCA(i) & " X " & Format(XA(i), "0.000") & " Y " & Format(YA(i), "0.000") & _
                             " Z " & Format(ZA(i), "0.000") & " W1 " & Format(W1A(i), "0.000") & _
                             " W2 " & Format(W2A(i), "0.000") & " L1 " & Format(L1A(i), "0.000") & ")")

                sw.WriteLine("G00X" & Format(xsave(1), "0.000") & "Y" & Format(ysave(1), "0.000"))

                If ZFchange2 > 0 Then
                    Z0 = Zv + ZFchange2
                    sw.WriteLine("G00Z" & Format(Z0, "0.000"))
                    sw.WriteLine("G01Z" & Format(Zv, "0.000"))
                Else
                    sw.WriteLine("G00Z" & Format(Zv, "0.000"))
                End If

                ' Only the first corner also stops at the first-pass depth. M03 follows each M01
                ' to switch the spindle on again before motion resumes.
                If i = 1 Then
                    sw.WriteLine("G01Z" & Format(begin2P, "0.000"))
                    sw.WriteLine("M01")
                    sw.WriteLine("M03")
                End If

                ' Every corner stops at its final depth. The tool then rapids back to Zv and
                ' traces points 2 to 5 at the top height.
                sw.WriteLine("G01Z" & Format(beginP, "0.000"))
                sw.WriteLine("M01")
                sw.WriteLine("M03")
                sw.WriteLine("G00Z" & Format(Zv, "0.000"))
                sw.WriteLine("G01X" & Format(xsave(2), "0.000") & "Y" & Format(ysave(2), "0.000"))
                sw.WriteLine("G01X" & Format(xsave(3), "0.000") & "Y" & Format(ysave(3), "0.000"))
                sw.WriteLine("G01X" & Format(xsave(4), "0.000") & "Y" & Format(ysave(4), "0.000"))
                sw.WriteLine("G01X" & Format(xsave(5), "0.000") & "Y" & Format(ysave(5), "0.000"))
                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next

            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")

            sw.Close()


            ' The finishing program uses the second tool's diameter, remainder, speed and feed,
            ' and ZFchange instead of ZFchange2. The repetition count Kaisu is shown in the
            ' header.
            Dim sw2 As New StreamWriter(FilePath2)

            sw2.WriteLine("%")
            sw2.WriteLine("(L GUIDE FINISH -TOOL CENTER)")
            sw2.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI " & " REMAINDER " & Format(Nokoshi2, "0.00") & "  FINISH " & _
                          Format(Kaisu, "0") & " TIMES)")

            sw2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  APPROACH " & Format(APrch, "0.00") & "  G01 MODE " & _
                         Format(ZFchange, "0.00") & " UP)")
            If G92 = 1 Then
                sw2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw2.WriteLine("G00X0Y0")
            End If

            sw2.WriteLine("S" & Format(Speed2, "0"))
            sw2.WriteLine("F" & Format(Feed2, "0"))
            sw2.WriteLine("M03")

            ' addY is recomputed with the finishing radius and remainder, and it stays in force
            ' for the finishing check loop.
            addY = CutR2 + Nokoshi2 + 5

            For i = 1 To Num

                If DirCA(i) = "A" Then
                    xsave(3) = XA(i) + CutR2 + Nokoshi2
                    ysave(3) = YA(i) + CutR2 + Nokoshi2
                    xsave(1) = XA(i) + APrch
                    ysave(1) = YA(i) + W2A(i)
                    xsave(2) = xsave(3)
                    ysave(2) = ysave(1)
                    xsave(4) = XA(i) + W1A(i)
                    ysave(4) = ysave(3)
                    xsave(5) = xsave(4)
                    ysave(5) = YA(i) + addY
                ElseIf DirCA(i) = "B" Then
                    xsave(3) = XA(i) - CutR2 - Nokoshi2
                    ysave(3) = YA(i) + CutR2 + Nokoshi2
                    xsave(1) = XA(i) - W1A(i)
                    ysave(1) = YA(i) + APrch
                    xsave(2) = xsave(1)
                    ysave(2) = ysave(3)
                    xsave(4) = xsave(3)
                    ysave(4) = YA(i) + W2A(i)
                    xsave(5) = XA(i) - addY
                    ysave(5) = ysave(4)
                ElseIf DirCA(i) = "C" Then
                    xsave(3) = XA(i) - CutR2 - Nokoshi2
                    ysave(3) = YA(i) - CutR2 - Nokoshi2
                    xsave(1) = XA(i) - APrch
                    ysave(1) = YA(i) - W2A(i)
                    xsave(2) = xsave(3)
                    ysave(2) = ysave(1)
                    xsave(4) = XA(i) - W1A(i)
                    ysave(4) = ysave(3)
                    xsave(5) = xsave(4)
                    ysave(5) = YA(i) - addY
                ElseIf DirCA(i) = "D" Then
                    xsave(3) = XA(i) + CutR2 + Nokoshi2
                    ysave(3) = YA(i) - CutR2 - Nokoshi2
                    xsave(1) = XA(i) + W1A(i)
                    ysave(1) = YA(i) - APrch
                    xsave(2) = xsave(1)
                    ysave(2) = ysave(3)
                    xsave(4) = xsave(3)
                    ysave(4) = YA(i) - W2A(i)
                    xsave(5) = XA(i) + addY
                    ysave(5) = ysave(4)
                Else
                    If English = True Then
                        MessageBox.Show("Direction is not A(right up),B(left up),C(left down),D(right down).", "Error!")
                    Else
                        MessageBox.Show("方向が A(right up),B(left up),C(left down),D(right down) ではありません。", "エラー！")
                    End If
                    sw2.Close()
                    Exit Sub
                End If

                Zv = ZA(i)
                L2v = L2A(i)

                ' Finishing cuts only at the full depth ZA - L2A; there is no step-down.
                beginP = Zv - L2v

                sw2.WriteLine("(---- NO " & Format(i, "0") & "  ----)")
                sw2.WriteLine("(" & DirCA(i) & " X " & Format(XA(i), "0.000") & " Y " & Format(YA(i), "0.000") & _
                             " Z " & Format(ZA(i), "0.000") & " W1 " & Format(W1A(i), "0.000") & _
                             " W2 " & Format(W2A(i), "0.000") & " L2 " & Format(L2A(i), "0.000") & ")")

                sw2.WriteLine("G00X" & Format(xsave(1), "0.000") & "Y" & Format(ysave(1), "0.000"))
                ' Unlike roughing, the feed-switch height is measured from the final depth.
                ' Example with Zv 0, L2 5 and ZFchange 1: rapid to -4, then feed to -5.
                If ZFchange > 0 Then
                    Z0 = beginP + ZFchange
                    sw2.WriteLine("G00Z" & Format(Z0, "0.000"))
                    sw2.WriteLine("G01Z" & Format(beginP, "0.000"))
                Else
                    sw2.WriteLine("G00Z" & Format(beginP, "0.000"))
                End If

                ' Kaisu repeats the same profile at the same depth. A Kaisu of 0 or less writes no
                ' cutting moves for the corner, leaving only the approach and retract.
                For k = 1 To Kaisu

                    ' Each repetition restores Feed2 on its first cutting move, because the return
                    ' move below switches to Feed3.
                    sw2.WriteLine("G01X" & Format(xsave(2), "0.000") & "Y" & Format(ysave(2), "0.000") & "F" & Format(Feed2, "0"))
                    sw2.WriteLine("G01X" & Format(xsave(3), "0.000") & "Y" & Format(ysave(3), "0.000"))
                    sw2.WriteLine("G01X" & Format(xsave(4), "0.000") & "Y" & Format(ysave(4), "0.000"))
                    sw2.WriteLine("G01X" & Format(xsave(5), "0.000") & "Y" & Format(ysave(5), "0.000"))

                    ' Between repetitions the tool returns to point 1 at Feed3. After the last
                    ' repetition it stays at point 5 until the retract.
                    If k < Kaisu Then
                        sw2.WriteLine("G01X" & Format(xsave(1), "0.000") & "Y" & Format(ysave(1), "0.000") & "F" & Format(Feed3, "0"))
                    End If

                Next

                sw2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next

            sw2.WriteLine("G00X0Y0")
            sw2.WriteLine("M05")
            sw2.WriteLine("M02")
            sw2.WriteLine("%")

            sw2.Close()

            ' Finishing check program: for each corner it stops once at the finishing depth, then
            ' traces the outline at the top height.
            sw2 = New StreamWriter(FilePath4)

            sw2.WriteLine("%")
            sw2.WriteLine("(L GUIDE FINISH CHECK -TOOL CENTER)")
            sw2.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI " & " REMAINDER " & Format(Nokoshi2, "0.00") & "  FINISH " & _
                          Format(Kaisu, "0") & " TIMES)")

            sw2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  APPROACH " & Format(APrch, "0.00") & "  G01 MODE " & _
                         Format(ZFchange, "0.00") & " UP)")
            If G92 = 1 Then
                sw2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw2.WriteLine("G00X0Y0")
            End If

            sw2.WriteLine("S" & Format(Speed2, "0"))
            sw2.WriteLine("F" & Format(Feed2, "0"))
            sw2.WriteLine("M03")

            For i = 1 To Num

                If DirCA(i) = "A" Then
                    xsave(3) = XA(i) + CutR2 + Nokoshi2
                    ysave(3) = YA(i) + CutR2 + Nokoshi2
                    xsave(1) = XA(i) + APrch
                    ysave(1) = YA(i) + W2A(i)
                    xsave(2) = xsave(3)
                    ysave(2) = ysave(1)
                    xsave(4) = XA(i) + W1A(i)
                    ysave(4) = ysave(3)
                    xsave(5) = xsave(4)
                    ysave(5) = YA(i) + addY
                ElseIf DirCA(i) = "B" Then
                    xsave(3) = XA(i) - CutR2 - Nokoshi2
                    ysave(3) = YA(i) + CutR2 + Nokoshi2
                    xsave(1) = XA(i) - W1A(i)
                    ysave(1) = YA(i) + APrch
                    xsave(2) = xsave(1)
                    ysave(2) = ysave(3)
                    xsave(4) = xsave(3)
                    ysave(4) = YA(i) + W2A(i)
                    xsave(5) = XA(i) - addY
                    ysave(5) = ysave(4)
                ElseIf DirCA(i) = "C" Then
                    xsave(3) = XA(i) - CutR2 - Nokoshi2
                    ysave(3) = YA(i) - CutR2 - Nokoshi2
                    xsave(1) = XA(i) - APrch
                    ysave(1) = YA(i) - W2A(i)
                    xsave(2) = xsave(3)
                    ysave(2) = ysave(1)
                    xsave(4) = XA(i) - W1A(i)
                    ysave(4) = ysave(3)
                    xsave(5) = xsave(4)
                    ysave(5) = YA(i) - addY
                ElseIf DirCA(i) = "D" Then
                    xsave(3) = XA(i) + CutR2 + Nokoshi2
                    ysave(3) = YA(i) - CutR2 - Nokoshi2
                    xsave(1) = XA(i) + W1A(i)
                    ysave(1) = YA(i) - APrch
                    xsave(2) = xsave(1)
                    ysave(2) = ysave(3)
                    xsave(4) = xsave(3)
                    ysave(4) = YA(i) - W2A(i)
                    xsave(5) = XA(i) + addY
                    ysave(5) = ysave(4)
                Else
                    If English = True Then
                        MessageBox.Show("Direction is not A(right up),B(left up),C(left down),D(right down).", "Error!")
                    Else
                        MessageBox.Show("方向が A(right up),B(left up),C(left down),D(right down) ではありません。", "エラー！")
                    End If
                    sw2.Close()
                    Exit Sub
                End If

                Zv = ZA(i)
                L2v = L2A(i)

                beginP = Zv - L2v

                sw2.WriteLine("(---- CHECK NO " & Format(i, "0") & "  ----)")
                sw2.WriteLine("(" & DirCA(i) & " X " & Format(XA(i), "0.000") & " Y " & Format(YA(i), "0.000") & _
                             " Z " & Format(ZA(i), "0.000") & " W1 " & Format(W1A(i), "0.000") & _
                             " W2 " & Format(W2A(i), "0.000") & " L2 " & Format(L2A(i), "0.000") & ")")

                sw2.WriteLine("G00X" & Format(xsave(1), "0.000") & "Y" & Format(ysave(1), "0.000"))
                If ZFchange > 0 Then
                    Z0 = beginP + ZFchange
                    sw2.WriteLine("G00Z" & Format(Z0, "0.000"))
                    sw2.WriteLine("G01Z" & Format(beginP, "0.000"))
                Else
                    sw2.WriteLine("G00Z" & Format(beginP, "0.000"))
                End If

                ' M01 gives an optional stop at the final depth, and M03 switches the spindle on
                ' again before the tool rapids up to Zv.
                sw2.WriteLine("M01")
                sw2.WriteLine("M03")

                ' Points 2 to 5 are traced at Zv, the corner's top, not at the cutting depth.
                sw2.WriteLine("G00Z" & Format(Zv, "0.000"))
                sw2.WriteLine("G01X" & Format(xsave(2), "0.000") & "Y" & Format(ysave(2), "0.000"))
                sw2.WriteLine("G01X" & Format(xsave(3), "0.000") & "Y" & Format(ysave(3), "0.000"))
                sw2.WriteLine("G01X" & Format(xsave(4), "0.000") & "Y" & Format(ysave(4), "0.000"))
                sw2.WriteLine("G01X" & Format(xsave(5), "0.000") & "Y" & Format(ysave(5), "0.000"))


                sw2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next

            sw2.WriteLine("G00X0Y0")
            sw2.WriteLine("M05")
            sw2.WriteLine("M02")
            sw2.WriteLine("%")

            sw2.Close()


            ' The completion message appears only after all four files have been written and
            ' closed.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If
        Catch ex As Exception  'エラーが発生したときに実行
            ' Any exception, such as a file that cannot be opened or an array index past its
            ' bound, ends the run here with only its message shown. The handler neither retries
            ' nor reports which file was being written.
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
