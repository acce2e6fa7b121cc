' Generates four tool-centre G-code programs for a list of heel-guide pockets: a roughing program,
' a roughing check, a finishing program and a finishing check. The click handler first runs
' analysis(1) and asks before overwriting any existing output. It then walks entries 1 to Num four
' times, once per file. On each pass it turns the entry's direction code, position and widths into
' six contour points XP/YP. Roughing steps down in Pitch increments to depth L1A. Finishing cuts
' only at depth L2A, repeated Kaisu times. The check programs stop the machine with M01 at depth,
' then trace the same contour at the top height Zv.
Imports System.Math
Imports UserMath

Partial Public Class FormHeelC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the files in a fixed order: FilePath, then FilePath3, then FilePath2, then FilePath4.
    ''' Any exception, such as an I/O failure or an index past the ends of the per-entry arrays,
    ''' lands in the Catch. The Catch shows the message and ends the handler, so files already
    ''' written stay on disk.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim I, J, K As Integer
        ' VB sizes these arrays 0 to 6; only indexes 1 to 6 are used, one per contour point in
        ' cutting order.
        Dim XP(6), YP(6) As Double
        Try
            ' When analysis(1) returns False, nothing is checked or written.
            If analysis(1) = False Then
                Exit Sub
            End If
            ' Or evaluates all four File.Exists calls; one prompt covers every file, and Cancel
            ' leaves all four untouched.
            If IO.File.Exists(FilePath) = True Or _
               IO.File.Exists(FilePath2) = True Or _
               IO.File.Exists(FilePath3) = True Or _
               IO.File.Exists(FilePath4) = True Then
                If English = True Then
                    If MessageBox.Show("Files are already exist.  Over Write? ", _
                                       "Confirmation", MessageBoxButtons.OKCancel) = _
                                        Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", _
                                       "確認", MessageBoxButtons.OKCancel) = _
                                        Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If
            Dim ZR, P0, PY, W12 As Double
            Dim SW As System.IO.StreamWriter

            ' The StreamWriter path constructor truncates an existing file, so the overwrite
            ' prompt above is the only guard.
            SW = New System.IO.StreamWriter(FilePath)
            SW.WriteLine("%")
            SW.WriteLine("(HEEL GUIDE ROUGHING -TOOL CENTER)")
            ' Parenthesised lines are G-code comments, so these header values are for the operator
            ' and are not executed.
            SW.WriteLine("(TOOL " + Format(CutterD, "0.00") + " PAI  REMAINDER " + Format(Nokoshi, "0.00") + "  Z DOWN " + Format(Pitch, "0.00") + ")")
            SW.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + "  APPROACH " + Format(APrch, "0.00") + "  G01 MODE " + Format(ZFchange2, "0.00") + " UP)")
            ' With G92 = 1 the current machine position is declared as X0 Y0 Z RapidZ; otherwise
            ' absolute mode (G90) moves to RapidZ and then to the origin.
            If G92 = 1 Then
                SW.WriteLine("G90G92X0Y0" + "Z" + Format(RapidZ, "0.000"))
            Else
                SW.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                SW.WriteLine("G00X0Y0")
            End If
            ' Sets the spindle speed and feed rate and starts the spindle clockwise (M03) before
            ' any cutting move.
            SW.WriteLine("S" + Format(Speed, "0"))
            SW.WriteLine("F" + Format(Feed, "0"))
            SW.WriteLine("M03")

            Dim WT As Double
            ' Point 6 sits WT from the slot's side edge, which is 5 beyond point 5's inset of
            ' CutR+Nokoshi. The last move therefore backs the tool 5 along the exit side before it
            ' lifts.
            WT = CutR + Nokoshi + 5
            For I = 1 To Num
                W12 = W1A(I) / 2
                ' Example "L" with XA=0, YA=0, W1A=20, W2A=30, CutR=5, Nokoshi=0.5, APrch=2 gives
                ' P1(30,8), P2(30,4.5), P3(5.5,4.5), P4(5.5,-4.5), P5(30,-4.5), P6(30,0.5). The
                ' closed end is at XA, entry is W2A away on the +X side, and the width W1A is
                ' centred on YA.
                Select Case DirCA(I)
                    Case "L"
                        XP(1) = XA(I) + W2A(I)
                        YP(1) = YA(I) + W12 - APrch
                        XP(2) = XP(1)
                        YP(2) = YA(I) + W12 - CutR - Nokoshi
                        XP(3) = XA(I) + CutR + Nokoshi
                        YP(3) = YP(2)
                        XP(4) = XP(3)
                        YP(4) = YA(I) - W12 + CutR + Nokoshi
                        XP(5) = XP(2)
                        YP(5) = YP(4)
                        XP(6) = XP(2)
                        YP(6) = YA(I) - W12 + WT
                    ' Mirror of "L" in both axes: the entry lies at XA-W2A, the closed end at XA
                    ' is approached from -X, and the contour runs from the low-Y side to the
                    ' high-Y side.
                    Case "R"
                        XP(1) = XA(I) - W2A(I)
                        YP(1) = YA(I) - W12 + APrch
                        XP(2) = XP(1)
                        YP(2) = YA(I) - W12 + CutR + Nokoshi
                        XP(3) = XA(I) - CutR - Nokoshi
                        YP(3) = YP(2)
                        XP(4) = XP(3)
                        YP(4) = YA(I) + W12 - CutR - Nokoshi
                        XP(5) = XP(2)
                        YP(5) = YP(4)
                        XP(6) = XP(2)
                        YP(6) = YA(I) + W12 - WT
                    ' Same shape as "L" with the axes swapped: width W1A is centred on XA, entry
                    ' is at YA-W2A, and the closed end at YA is approached from -Y.
                    Case "T"
                        XP(1) = XA(I) + W12 - APrch
                        YP(1) = YA(I) - W2A(I)
                        XP(2) = XA(I) + W12 - CutR - Nokoshi
                        YP(2) = YP(1)
                        XP(3) = XP(2)
                        YP(3) = YA(I) - CutR - Nokoshi
                        XP(4) = XA(I) - W12 + CutR + Nokoshi
                        YP(4) = YP(3)
                        XP(5) = XP(4)
                        YP(5) = YP(2)
                        XP(6) = XA(I) - W12 + WT
                        YP(6) = YP(2)
                    ' Mirror of "T": entry at YA+W2A, the closed end at YA is approached from +Y,
                    ' and the contour runs from low X to high X.
                    Case "B"
                        XP(1) = XA(I) - W12 + APrch
                        YP(1) = YA(I) + W2A(I)
                        XP(2) = XA(I) - W12 + CutR + Nokoshi
                        YP(2) = YP(1)
                        XP(3) = XP(2)
                        YP(3) = YA(I) + CutR + Nokoshi
                        XP(4) = XA(I) + W12 - CutR - Nokoshi
                        YP(4) = YP(3)
                        XP(5) = XP(4)
                        YP(5) = YP(2)
                        XP(6) = XA(I) + W12 - WT
                        YP(6) = YP(2)
                    ' Any other code stops all remaining generation at this entry. Output already
                    ' written stays as is.
                    Case Else
                        If English = True Then
                            MessageBox.Show("Direction is not R(Right),L(Left),T(Top),B(Bottom).", _
                                            "Error!")
                        Else
                            MessageBox.Show("方向が R(Right),L(Left),T(Top),B(Bottom) ではありません。", _
                                            "エラー！")
                        End If
                        Exit Sub
                End Select

                ' Zv and L1v are not declared in this method, so these assignments change state
                ' outside it; afterwards they hold the last entry's values.
                Zv = ZA(I)
                L1v = L1A(I)
                ' ZR is the bottom of the roughing cut, L1A below the entry's top height ZA.
                ZR = Zv - L1v
                PY = Zv - Pitch
                ' The first pass never goes below the bottom, so an L1A smaller than Pitch gives a
                ' single pass at ZR.
                If PY < ZR Then
                    PY = ZR
                End If

                SW.WriteLine("(----  NO " + Format(I, "0") + "  ----)")
                SW.WriteLine("(" + DirCA(I) + " X " + Format(XA(I), "0.000") + " Y " + Format(YA(I), "0.000") + " Z " + Format(ZA(I), "0.000") + " W1 " + Format(W1A(I), "0.000") + " W2 " + Format(W2A(I), "0.000") + " L1 " + Format(L1A(I), "0.000") + ")")

                ' The previous line left the tool at RapidZ, so this XY rapid to the entry point
                ' happens clear of the work.
                SW.WriteLine("G00X" + Format(XP(1), "0.000") + "Y" + Format(YP(1), "0.000"))
                ' A positive ZFchange2 stops the rapid that far above Zv and feeds the rest of the
                ' way down. Zero or negative rapids straight to Zv.
                If ZFchange2 > 0 Then
                    P0 = Zv + ZFchange2
                    SW.WriteLine("G00Z" + Format(P0, "0.000"))
                    SW.WriteLine("G01Z" + Format(Zv, "0.000"))
                Else
                    SW.WriteLine("G00Z" + Format(Zv, "0.000"))
                End If

                K = 0
                ' Example: Zv=0, L1A=5, Pitch=2 gives ZR=-5 and passes at -2, -4 and -5. After the
                ' -5 pass PY equals ZR, drops to -7, and the loop ends.
                Do While ZR <= PY
                    ' The first pass plunges vertically at P1. Later passes feed from P6 back to
                    ' P1 while descending to the new depth in the same move.
                    If K = 0 Then
                        SW.WriteLine("G01Z" + Format(PY, "0.000"))
                        K = 1
                    Else
                        SW.WriteLine("G01X" + Format(XP(1), "0.000") + "Y" + Format(YP(1), "0.000") + "Z" + Format(PY, "0.000"))
                    End If
                    ' P2 to P6 trace the U-shaped contour at the current depth: in along one side,
                    ' across the closed end, back out, then clear by 5.
                    SW.WriteLine("G01X" + Format(XP(2), "0.000") + "Y" + Format(YP(2), "0.000"))
                    SW.WriteLine("G01X" + Format(XP(3), "0.000") + "Y" + Format(YP(3), "0.000"))
                    SW.WriteLine("G01X" + Format(XP(4), "0.000") + "Y" + Format(YP(4), "0.000"))
                    SW.WriteLine("G01X" + Format(XP(5), "0.000") + "Y" + Format(YP(5), "0.000"))
                    SW.WriteLine("G01X" + Format(XP(6), "0.000") + "Y" + Format(YP(6), "0.000"))
                    ' If more than one Pitch remains, step a full Pitch. If the bottom pass was
                    ' just cut, push PY below ZR to end the loop. Otherwise the next pass lands
                    ' exactly on ZR.
                    If PY - ZR > Pitch Then
                        PY = PY - Pitch
                    ElseIf PY = ZR Then
                        PY = PY - Pitch
                    Else
                        PY = ZR
                    End If
                Loop

                ' Retracting to RapidZ after every entry keeps the next entry's XY rapid above the
                ' work.
                SW.WriteLine("G00Z" + Format(RapidZ, "0.000"))

            Next I

            ' Returns to the origin, stops the spindle (M05), ends the program (M02) and closes
            ' the tape block with %.
            SW.WriteLine("G00X0Y0")
            SW.WriteLine("M05")
            SW.WriteLine("M02")
            SW.WriteLine("%")
            SW.Close()

            ' The roughing check uses the same header, geometry and WT as the roughing program. It
            ' replaces the stepped cutting with stops at depth.
            SW = New System.IO.StreamWriter(FilePath3)
            SW.WriteLine("%")
            SW.WriteLine("(HEEL GUIDE ROUGHING CHECK -TOOL CENTER)")
            SW.WriteLine("(TOOL " + Format(CutterD, "0.00") + " PAI  REMAINDER " + Format(Nokoshi, "0.00") + "  Z DOWN " + Format(Pitch, "0.00") + ")")
            SW.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + "  APPROACH " + Format(APrch, "0.00") + "  G01 MODE " + Format(ZFchange2, "0.00") + " UP)")
            If G92 = 1 Then
                SW.WriteLine("G90G92X0Y0" + "Z" + Format(RapidZ, "0.000"))
            Else
                SW.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                SW.WriteLine("G00X0Y0")
            End If
            SW.WriteLine("S" + Format(Speed, "0"))
            SW.WriteLine("F" + Format(Feed, "0"))
            SW.WriteLine("M03")

            ' The points are recomputed rather than kept, because XP/YP held only the last entry
            ' after the first loop.
            For I = 1 To Num
                W12 = W1A(I) / 2
                Select Case DirCA(I)
                    Case "L"
                        XP(1) = XA(I) + W2A(I)
                        YP(1) = YA(I) + W12 - APrch
                        XP(2) = XP(1)
                        YP(2) = YA(I) + W12 - CutR - Nokoshi
                        XP(3) = XA(I) + CutR + Nokoshi
                        YP(3) = YP(2)
                        XP(4) = XP(3)
                        YP(4) = YA(I) - W12 + CutR + Nokoshi
                        XP(5) = XP(2)
                        YP(5) = YP(4)
                        XP(6) = XP(2)
                        YP(6) = YA(I) - W12 + WT
                    Case "R"
                        XP(1) = XA(I) - W2A(I)
                        YP(1) = YA(I) - W12 + APrch
                        XP(2) = XP(1)
                        YP(2) = YA(I) - W12 + CutR + Nokoshi
                        XP(3) = XA(I) - CutR - Nokoshi
                        YP(3) = YP(2)
                        XP(4) = XP(3)
                        YP(4) = YA(I) + W12 - CutR - Nokoshi
                        XP(5) = XP(2)
                        YP(5) = YP(4)
                        XP(6) = XP(2)
                        YP(6) = YA(I) + W12 - WT
                    Case "T"
                        XP(1) = XA(I) + W12 - APrch
                        YP(1) = YA(I) - W2A(I)
                        XP(2) = XA(I) + W12 - CutR - Nokoshi
                        YP(2) = YP(1)
                        XP(3) = XP(2)
                        YP(3) = YA(I) - CutR - Nokoshi
                        XP(4) = XA(I) - W12 + CutR + Nokoshi
                        YP(4) = YP(3)
                        XP(5) = XP(4)
                        YP(5) = YP(2)
                        XP(6) = XA(I) - W12 + WT
                        YP(6) = YP(2)
                    Case "B"
                        XP(1) = XA(I) - W12 + APrch
                        YP(1) = YA(I) + W2A(I)
                        XP(2) = XA(I) - W12 + CutR + Nokoshi
                        YP(2) = YP(1)
                        XP(3) = XP(2)
                        YP(3) = YA(I) + CutR + Nokoshi
                        XP(4) = XA(I) + W12 - CutR - Nokoshi
                        YP(4) = YP(3)
                        XP(5) = XP(4)
                        YP(5) = YP(2)
                        XP(6) = XA(I) + W12 - WT
                        YP(6) = YP(2)
                    Case Else
                        If English = True Then
                            MessageBox.Show("Direction is not R(Right),L(Left),T(Top),B(Bottom).", _
                                            "Error!")
                        Else
                            MessageBox.Show("方向が R(Right),L(Left),T(Top),B(Bottom) ではありません。", _
                                            "エラー！")
                        End If
                        Exit Sub
                End Select

                Zv = ZA(I)
                L1v = L1A(I)
                ZR = Zv - L1v
                PY = Zv - Pitch
                If PY < ZR Then
                    PY = ZR
                End If

                ' "CHECK NO" labels each entry block so the operator can match it to the roughing
                ' program.
                SW.WriteLine("(---- CHECK NO " + Format(I, "0") + "  ----)")
                SW.WriteLine("(" + DirCA(I) + " X " + Format(XA(I), "0.000") + " Y " + Format(YA(I), "0.000") + " Z " + Format(ZA(I), "0.000") + " W1 " + Format(W1A(I), "0.000") + " W2 " + Format(W2A(I), "0.000") + " L1 " + Format(L1A(I), "0.000") + ")")

                SW.WriteLine("G00X" + Format(XP(1), "0.000") + "Y" + Format(YP(1), "0.000"))
                If ZFchange2 > 0 Then
                    P0 = Zv + ZFchange2
                    SW.WriteLine("G00Z" + Format(P0, "0.000"))
                    SW.WriteLine("G01Z" + Format(Zv, "0.000"))
                Else
                    SW.WriteLine("G00Z" + Format(Zv, "0.000"))
                End If

                ' Only the first entry also stops at the first pass depth PY, so the setup can be
                ' checked at one step before going to full depth.
                If I = 1 Then
                    SW.WriteLine("G01Z" + Format(PY, "0.000"))
                    SW.WriteLine("M01")
                    SW.WriteLine("M03")
                End If

                ' Every entry feeds to full roughing depth ZR, then M01 (optional stop) pauses for
                ' inspection. M03 restarts the spindle in case it was stopped during the pause.
                SW.WriteLine("G01Z" + Format(ZR, "0.000"))
                SW.WriteLine("M01")
                SW.WriteLine("M03")
                ' The contour is traced at the top height Zv, not at depth, so its path can be
                ' compared against the work without cutting.
                SW.WriteLine("G00Z" + Format(Zv, "0.000"))
                SW.WriteLine("G01X" + Format(XP(2), "0.000") + "Y" + Format(YP(2), "0.000"))
                SW.WriteLine("G01X" + Format(XP(3), "0.000") + "Y" + Format(YP(3), "0.000"))
                SW.WriteLine("G01X" + Format(XP(4), "0.000") + "Y" + Format(YP(4), "0.000"))
                SW.WriteLine("G01X" + Format(XP(5), "0.000") + "Y" + Format(YP(5), "0.000"))
                SW.WriteLine("G01X" + Format(XP(6), "0.000") + "Y" + Format(YP(6), "0.000"))
                SW.WriteLine("G00Z" + Format(RapidZ, "0.000"))

            Next I

            SW.WriteLine("G00X0Y0")
            SW.WriteLine("M05")
            SW.WriteLine("M02")
            SW.WriteLine("%")
            SW.Close()

            Dim SW2 As System.IO.StreamWriter

            ' The finishing program uses the second tool's values (CutterD2, Nokoshi2, Speed2,
            ' Feed2) and ZFchange instead of ZFchange2.
            SW2 = New System.IO.StreamWriter(FilePath2)
            SW2.WriteLine("%")
            SW2.WriteLine("(HEEL GUIDE FINISH -TOOL CENTER)")
            SW2.WriteLine("(TOOL " + Format(CutterD2, "0.00") + " PAI  REMAINDER " + Format(Nokoshi2, "0.00") + "  FINISH " + Format(Kaisu, "0") + " TIMES)")
            SW2.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + "  APPROACH " + Format(APrch, "0.00") + "  G01 MODE " + Format(ZFchange, "0.00") + " UP)")
            If G92 = 1 Then
                SW2.WriteLine("G90G92X0Y0" + "Z" + Format(RapidZ, "0.000"))
            Else
                SW2.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                SW2.WriteLine("G00X0Y0")
            End If
            SW2.WriteLine("S" + Format(Speed2, "0"))
            SW2.WriteLine("F" + Format(Feed2, "0"))
            SW2.WriteLine("M03")

            ' WT is recomputed for the finishing tool. The finish check below reuses this value,
            ' so it must stay after this line.
            WT = CutR2 + Nokoshi2 + 5
            For I = 1 To Num
                ' The contour points follow the same rules as roughing, with CutR2 and Nokoshi2
                ' setting the tool-centre inset.
                W12 = W1A(I) / 2
                Select Case DirCA(I)
                    Case "L"
                        XP(1) = XA(I) + W2A(I)
                        YP(1) = YA(I) + W12 - APrch
                        XP(2) = XP(1)
                        YP(2) = YA(I) + W12 - CutR2 - Nokoshi2
                        XP(3) = XA(I) + CutR2 + Nokoshi2
                        YP(3) = YP(2)
                        XP(4) = XP(3)
                        YP(4) = YA(I) - W12 + CutR2 + Nokoshi2
                        XP(5) = XP(2)
                        YP(5) = YP(4)
                        XP(6) = XP(2)
                        YP(6) = YA(I) - W12 + WT
                    Case "R"
                        XP(1) = XA(I) - W2A(I)
                        YP(1) = YA(I) - W12 + APrch
                        XP(2) = XP(1)
                        YP(2) = YA(I) - W12 + CutR2 + Nokoshi2
                        XP(3) = XA(I) - CutR2 - Nokoshi2
                        YP(3) = YP(2)
                        XP(4) = XP(3)
                        YP(4) = YA(I) + W12 - CutR2 - Nokoshi2
                        XP(5) = XP(2)
                        YP(5) = YP(4)
                        XP(6) = XP(2)
                        YP(6) = YA(I) + W12 - WT
                    Case "T"
                        XP(1) = XA(I) + W12 - APrch
                        YP(1) = YA(I) - W2A(I)
                        XP(2) = XA(I) + W12 - CutR2 - Nokoshi2
                        YP(2) = YP(1)
                        XP(3) = XP(2)
                        YP(3) = YA(I) - CutR2 - Nokoshi2
                        XP(4) = XA(I) - W12 + CutR2 + Nokoshi2
                        YP(4) = YP(3)
                        XP(5) = XP(4)
                        YP(5) = YP(2)
                        XP(6) = XA(I) - W12 + WT
                        YP(6) = YP(2)
                    Case "B"
                        XP(1) = XA(I) - W12 + APrch
                        YP(1) = YA(I) + W2A(I)
                        XP(2) = XA(I) - W12 + CutR2 + Nokoshi2
                        YP(2) = YP(1)
                        XP(3) = XP(2)
                        YP(3) = YA(I) + CutR2 + Nokoshi2
                        XP(4) = XA(I) + W12 - CutR2 - Nokoshi2
                        YP(4) = YP(3)
                        XP(5) = XP(4)
                        YP(5) = YP(2)
                        XP(6) = XA(I) + W12 - WT
                        YP(6) = YP(2)
                    Case Else
                        If English = True Then
                            MessageBox.Show("Direction is not R(Right),L(Left),T(Top),B(Bottom).", _
                                            "Error!")
                        Else
                            MessageBox.Show("方向が R(Right),L(Left),T(Top),B(Bottom) ではありません。", _
                                            "エラー！")
                        End If
                        Exit Sub
                End Select

                Zv = ZA(I)
                L2v = L2A(I)
                ' ZR is the finishing depth, L2A below ZA. Finishing has no Z stepping and goes
                ' straight to this depth.
                ZR = Zv - L2v

                SW2.WriteLine("(---- NO " + Format(I, "0") + "  ----)")
                SW2.WriteLine("(" + DirCA(I) + " X " + Format(XA(I), "0.000") + " Y " + Format(YA(I), "0.000") + " Z " + Format(ZA(I), "0.000") + " W1 " + Format(W1A(I), "0.000") + " W2 " + Format(W2A(I), "0.000") + " L2 " + Format(L2A(I), "0.000") + ")")

                SW2.WriteLine("G00X" + Format(XP(1), "0.000") + "Y" + Format(YP(1), "0.000"))
                ' The approach targets ZR, not Zv: a positive ZFchange rapids to ZFchange above
                ' the final depth and feeds the rest.
                If ZFchange > 0 Then
                    P0 = ZR + ZFchange
                    SW2.WriteLine("G00Z" + Format(P0, "0.000"))
                    SW2.WriteLine("G01Z" + Format(ZR, "0.000"))
                Else
                    SW2.WriteLine("G00Z" + Format(ZR, "0.000"))
                End If

                ' The contour is cut Kaisu times at one depth. A Kaisu of 0 or less writes no
                ' cutting moves, only the approach and the retract.
                For J = 1 To Kaisu
                    ' Restating F with Feed2 restores the cutting feed after the Feed3 return move
                    ' of the previous repeat.
                    SW2.WriteLine("G01X" + Format(XP(2), "0.000") + "Y" + Format(YP(2), "0.000") + "F" + Format(Feed2, "0"))
                    SW2.WriteLine("G01X" + Format(XP(3), "0.000") + "Y" + Format(YP(3), "0.000"))
                    SW2.WriteLine("G01X" + Format(XP(4), "0.000") + "Y" + Format(YP(4), "0.000"))
                    SW2.WriteLine("G01X" + Format(XP(5), "0.000") + "Y" + Format(YP(5), "0.000"))
                    SW2.WriteLine("G01X" + Format(XP(6), "0.000") + "Y" + Format(YP(6), "0.000"))
                    ' Between repeats the tool goes back to P1 at Feed3. The last repeat skips
                    ' this and ends at P6 before the retract.
                    If J < Kaisu Then
                        SW2.WriteLine("G01X" + Format(XP(1), "0.000") + "Y" + Format(YP(1), "0.000") + "F" + Format(Feed3, "0"))
                    End If
                Next J

                ' Retracting to RapidZ after every entry keeps the next entry's XY rapid above the
                ' work.
                SW2.WriteLine("G00Z" + Format(RapidZ, "0.000"))

            Next I

            SW2.WriteLine("G00X0Y0")
            SW2.WriteLine("M05")
            SW2.WriteLine("M02")
            SW2.WriteLine("%")
            SW2.Close()

            ' The finishing check reuses the finishing header, speed, feed and the WT set for
            ' CutR2 and Nokoshi2.
            SW2 = New System.IO.StreamWriter(FilePath4)
            SW2.WriteLine("%")
            SW2.WriteLine("(HEEL GUIDE FINISH CHECK -TOOL CENTER)")
            SW2.WriteLine("(TOOL " + Format(CutterD2, "0.00") + " PAI  REMAINDER " + Format(Nokoshi2, "0.00") + "  FINISH " + Format(Kaisu, "0") + " TIMES)")
            SW2.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + "  APPROACH " + Format(APrch, "0.00") + "  G01 MODE " + Format(ZFchange, "0.00") + " UP)")
            If G92 = 1 Then
                SW2.WriteLine("G90G92X0Y0" + "Z" + Format(RapidZ, "0.000"))
            Else
                SW2.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                SW2.WriteLine("G00X0Y0")
            End If
            SW2.WriteLine("S" + Format(Speed2, "0"))
            SW2.WriteLine("F" + Format(Feed2, "0"))
            SW2.WriteLine("M03")

            ' The points are recomputed with the finishing tool's inset so the traced path matches
            ' the finishing contour.
            For I = 1 To Num
                W12 = W1A(I) / 2
                Select Case DirCA(I)
                    Case "L"
                        XP(1) = XA(I) + W2A(I)
                        YP(1) = YA(I) + W12 - APrch
                        XP(2) = XP(1)
                        YP(2) = YA(I) + W12 - CutR2 - Nokoshi2
                        XP(3) = XA(I) + CutR2 + Nokoshi2
                        YP(3) = YP(2)
                        XP(4) = XP(3)
                        YP(4) = YA(I) - W12 + CutR2 + Nokoshi2
                        XP(5) = XP(2)
                        YP(5) = YP(4)
                        XP(6) = XP(2)
                        YP(6) = YA(I) - W12 + WT
                    Case "R"
                        XP(1) = XA(I) - W2A(I)
                        YP(1) = YA(I) - W12 + APrch
                        XP(2) = XP(1)
                        YP(2) = YA(I) - W12 + CutR2 + Nokoshi2
                        XP(3) = XA(I) - CutR2 - Nokoshi2
                        YP(3) = YP(2)
                        XP(4) = XP(3)
                        YP(4) = YA(I) + W12 - CutR2 - Nokoshi2
                        XP(5) = XP(2)
                        YP(5) = YP(4)
                        XP(6) = XP(2)
                        YP(6) = YA(I) + W12 - WT
                    Case "T"
                        XP(1) = XA(I) + W12 - APrch
                        YP(1) = YA(I) - W2A(I)
                        XP(2) = XA(I) + W12 - CutR2 - Nokoshi2
                        YP(2) = YP(1)
                        XP(3) = XP(2)
                        YP(3) = YA(I) - CutR2 - Nokoshi2
                        XP(4) = XA(I) - W12 + CutR2 + Nokoshi2
                        YP(4) = YP(3)
                        XP(5) = XP(4)
                        YP(5) = YP(2)
                        XP(6) = XA(I) - W12 + WT
                        YP(6) = YP(2)
                    Case "B"
                        XP(1) = XA(I) - W12 + APrch
                        YP(1) = YA(I) + W2A(I)
                        XP(2) = XA(I) - W12 + CutR2 + Nokoshi2
                        YP(2) = YP(1)
                        XP(3) = XP(2)
                        YP(3) = YA(I) + CutR2 + Nokoshi2
                        XP(4) = XA(I) + W12 - CutR2 - Nokoshi2
                        YP(4) = YP(3)
                        XP(5) = XP(4)
                        YP(5) = YP(2)
                        XP(6) = XA(I) + W12 - WT
                        YP(6) = YP(2)
                    Case Else
                        If English = True Then
                            MessageBox.Show("Direction is not R(Right),L(Left),T(Top),B(Bottom).", _
                                            "Error!")
                        Else
                            MessageBox.Show("方向が R(Right),L(Left),T(Top),B(Bottom) ではありません。", _
                                            "エラー！")
                        End If
                        Exit Sub
                End Select

                Zv = ZA(I)
                L2v = L2A(I)
                ZR = Zv - L2v

                SW2.WriteLine("(---- CHECK NO " + Format(I, "0") + "  ----)")
                SW2.WriteLine("(" + DirCA(I) + " X " + Format(XA(I), "0.000") + " Y " + Format(YA(I), "0.000") + " Z " + Format(ZA(I), "0.000") + " W1 " + Format(W1A(I), "0.000") + " W2 " + Format(W2A(I), "0.000") + " L2 " + Format(L2A(I), "0.000") + ")")

                SW2.WriteLine("G00X" + Format(XP(1), "0.000") + "Y" + Format(YP(1), "0.000"))
                If ZFchange > 0 Then
                    P0 = ZR + ZFchange
                    SW2.WriteLine("G00Z" + Format(P0, "0.000"))
                    SW2.WriteLine("G01Z" + Format(ZR, "0.000"))
                Else
                    SW2.WriteLine("G00Z" + Format(ZR, "0.000"))
                End If

                ' Every entry pauses with M01 at finishing depth ZR, and M03 restarts the spindle
                ' afterwards.
                SW2.WriteLine("M01")
                SW2.WriteLine("M03")
                ' The finishing contour is then traced at the top height Zv, without cutting.
                SW2.WriteLine("G00Z" + Format(Zv, "0.000"))
                SW2.WriteLine("G01X" + Format(XP(2), "0.000") + "Y" + Format(YP(2), "0.000"))
                SW2.WriteLine("G01X" + Format(XP(3), "0.000") + "Y" + Format(YP(3), "0.000"))
                SW2.WriteLine("G01X" + Format(XP(4), "0.000") + "Y" + Format(YP(4), "0.000"))
                SW2.WriteLine("G01X" + Format(XP(5), "0.000") + "Y" + Format(YP(5), "0.000"))
                SW2.WriteLine("G01X" + Format(XP(6), "0.000") + "Y" + Format(YP(6), "0.000"))

                ' Retracting to RapidZ after every entry keeps the next entry's XY rapid above the
                ' work.
                SW2.WriteLine("G00Z" + Format(RapidZ, "0.000"))

            Next I

            ' Returns to the origin, stops the spindle, ends the program and closes the tape
            ' block.
            SW2.WriteLine("G00X0Y0")
            SW2.WriteLine("M05")
            SW2.WriteLine("M02")
            SW2.WriteLine("%")
            SW2.Close()

            ' The completion message shows only after all four files were written and closed.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Shows the exception text; Exit Sub here ends the handler the same way falling
            ' through would.
            MsgBox(ex.Message)
            Exit Sub
        End Try

    End Sub

End Class
