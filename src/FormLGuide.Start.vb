' Turns the guide entries prepared by analysis into four G-code programs: a stepped roughing
' program, a roughing check program, a finish program with repeated passes, and a finish check
' program. Each program is written in full and closed before the next one is opened, in the order
' roughing, roughing check, finish, finish check. Every program loops over entries 1 to Num. For
' each entry it builds the same five-point L-shaped contour from the entry's corner, direction and
' two leg lengths. The shared fields Zv, L1v and L2v and the local CH are overwritten entry by
' entry as scratch values.
Option Strict Off
Option Explicit On
Partial Public Class FormLGuide
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Runs the whole generation on one click. An unknown direction letter stops output in the file
	''' currently open, and files already closed stay as written.
	''' </summary>
	Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim i, j As Integer
        Dim CH As Double

        ' Only indexes 1 to 5 are used: 1 is the approach start, 2 is where cutter compensation
        ' turns on, 3 is the corner, 4 is the end of the second leg, and 5 is the exit point where
        ' compensation turns off.
        Dim XX(5), YY(5) As Double
		
        Try

            ' analysis(1) must succeed before anything is written, because it supplies Num and the
            ' XA, YA, ZA, W1A, W2A, L1A, L2A and DirCA values read below.
            If analysis(1) = False Then Exit Sub '解析

            ' Or evaluates all four checks, so one prompt covers every output file, and Cancel
            ' leaves all existing files untouched.
            If System.IO.File.Exists(FilePath) Or System.IO.File.Exists(FilePath2) Or System.IO.File.Exists(FilePath3) Or System.IO.File.Exists(FilePath4) Then
                If English Then
                    If MessageBox.Show("Files are already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                End If
            End If

            Dim Z0, Z1, Zn As Double


            ' Roughing program, written to FilePath, using the first tool's diameter, D register,
            ' speed and feed.
            Dim r1 As New System.IO.StreamWriter(FilePath)
            r1.WriteLine("%")
            r1.WriteLine("(L GUIDE ROUGHING -OFFSET)")
            r1.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & "  Z DOWN " & Format(Pitch, "0.00") & ")")
            r1.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  APPROACH " & Format(APrch, "0.00") & "  G01 MODE " & Format(ZFchange2, "0.00") & " UP)")
            ' With G92 = 1 the current tool position is declared as X0 Y0 at RapidZ. Otherwise the
            ' program rapids to RapidZ in absolute mode and then to X0 Y0.
            If G92 = 1 Then
                r1.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                r1.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                r1.WriteLine("G00X0Y0")
            End If
            r1.WriteLine("S" & Format(Speed, "0"))
            r1.WriteLine("F" & Format(Feed, "0"))
            r1.WriteLine("M03")

            ' The exit leg from point 4 to point 5 runs 5 past the tool radius. This clears the
            ' contour before G40 cancels compensation.
            CH = CutR + 5

            '---管制加工 ----------------------------------------
            For i = 1 To Num
                ' Point 3 is the entry's corner. The branches below differ only in which side the
                ' legs of length W1 and W2 lie on.
                XX(3) = XA(i)
                YY(3) = YA(i)
                ' Direction A, for example with XA=10, YA=20, W1=30, W2=15, APrch=5 and CutR=3 (so
                ' CH=8), gives the points (25,35), (10,35), (10,20), (40,20) and (40,28). The path
                ' comes in from the right along the upper leg, down to the corner, right along the
                ' lower leg, then up to exit.
                If CStr(DirCA(i)) = "A" Then
                    XX(2) = XX(3)
                    YY(2) = YY(3) + W2A(i)
                    XX(1) = XX(2) + APrch
                    YY(1) = YY(2)
                    XX(4) = XX(3) + W1A(i)
                    YY(4) = YY(3)
                    XX(5) = XX(4)
                    YY(5) = YY(4) + CH
                ElseIf CStr(DirCA(i)) = "B" Then
                    XX(2) = XX(3) - W1A(i)
                    YY(2) = YY(3)
                    XX(1) = XX(2)
                    YY(1) = YY(2) + APrch
                    XX(4) = XX(3)
                    YY(4) = YY(3) + W2A(i)
                    XX(5) = XX(4) - CH
                    YY(5) = YY(4)
                ElseIf CStr(DirCA(i)) = "C" Then
                    XX(2) = XX(3)
                    YY(2) = YY(3) - W2A(i)
                    XX(1) = XX(2) - APrch
                    YY(1) = YY(2)
                    XX(4) = XX(3) - W1A(i)
                    YY(4) = YY(3)
                    XX(5) = XX(4)
                    YY(5) = YY(4) - CH
                ElseIf CStr(DirCA(i)) = "D" Then
                    XX(2) = XX(3) + W1A(i)
                    YY(2) = YY(3)
                    XX(1) = XX(2)
                    YY(1) = YY(2) - APrch
                    XX(4) = XX(3)
                    YY(4) = YY(3) - W2A(i)
                    XX(5) = XX(4) + CH
                    YY(5) = YY(4)
                Else
                    If English Then
                        MessageBox.Show("Direction is not A(right up),B(left up),C(left down),D(right down).", "Error!")
                    Else
                        MessageBox.Show("方向が A(right up),B(left up),C(left down),D(right down) ではありません。", "エラー！")
                    End If
                    ' Only the file being written is closed here. Its program end codes are never
                    ' written.
                    r1.Close()
                    Exit Sub
                End If

                ' Zv is the entry's top Z, and L1v is the roughing depth below it.
                Zv = ZA(i)
                L1v = L1A(i)

                ' Z0 is the final floor depth, and Z1 is the first cutting level, one Pitch below
                ' the top.
                Z0 = Zv - L1v
                Z1 = Zv - Pitch

                ' When the depth is less than one Pitch, the single pass is made directly at the
                ' floor. For example, with L1=0 the only pass is at Zv.
                If Z1 < Z0 Then Z1 = Z0

                r1.WriteLine("(----  NO " & Format(i, "0") & "  ----)")
                r1.WriteLine("(" & CStr(DirCA(i)) & " X " & Format(XA(i), "0.000") & " Y " & Format(YA(i), "0.000") & " Z " & Format(ZA(i), "0.000") & " W1 " & Format(W1A(i), "0.000") & " W2 " & Format(W2A(i), "0.000") & " L1 " & Format(L1A(i), "0.000") & ")")

                ' The approach start point 1 is reached in XY at the previous safe height, before
                ' any Z move.
                r1.WriteLine("G00X" & Format(XX(1), "0.000") & "Y" & Format(YY(1), "0.000"))
                ' A positive ZFchange2 means a rapid to that distance above Zv, then a feed down
                ' to Zv. Zero or less rapids straight to Zv.
                If ZFchange2 > 0 Then
                    Zn = Zv + ZFchange2
                    r1.WriteLine("G00Z" & Format(Zn, "0.000"))
                    r1.WriteLine("G01Z" & Format(Zv, "0.000"))
                Else
                    r1.WriteLine("G00Z" & Format(Zv, "0.000"))
                End If

                ' j marks whether the first level has been cut. It chooses between a plain plunge
                ' and a return to point 1 combined with the next depth.
                j = 0
                ' Step-down trace with Zv=0, L1=5 and Pitch=2: Z0=-5, so the passes run at -2, -4
                ' and -5. After -5, Z1 equals Z0 and drops to -7, which ends the loop.
                Do While Z0 <= Z1
                    If j = 0 Then
                        r1.WriteLine("G01Z" & Format(Z1, "0.000"))
                        j = 1
                    Else
                        ' Later levels move back to point 1 and down to the new depth in one feed
                        ' move, since the tool was left at point 5.
                        r1.WriteLine("G01X" & Format(XX(1), "0.000") & "Y" & Format(YY(1), "0.000") & "Z" & Format(Z1, "0.000"))
                    End If

                    ' G41 turns on left-side cutter compensation with register DNo on the move
                    ' into point 2. The contour from 2 to 4 is therefore offset by the tool
                    ' radius.
                    r1.WriteLine("G01G41X" & Format(XX(2), "0.000") & "Y" & Format(YY(2), "0.000") & "D" & Format(DNo, "0"))
                    r1.WriteLine("G01X" & Format(XX(3), "0.000") & "Y" & Format(YY(3), "0.000"))
                    r1.WriteLine("G01X" & Format(XX(4), "0.000") & "Y" & Format(YY(4), "0.000"))
                    ' G40 is cancelled on the exit move, so point 5 itself is reached without
                    ' compensation.
                    r1.WriteLine("G01G40X" & Format(XX(5), "0.000") & "Y" & Format(YY(5), "0.000"))

                    ' A full Pitch is taken while more than one Pitch remains above the floor.
                    If (Z1 - Z0) > Pitch Then
                        Z1 = Z1 - Pitch
                    ElseIf Z1 = Z0 Then
                        Z1 = Z1 - Pitch
                    Else
                        ' A remainder smaller than Pitch gives one last pass exactly at the floor.
                        Z1 = Z0
                    End If

                Loop

                ' The program retracts to RapidZ after each entry, so the next XY rapid to point 1
                ' is made at the safe height.
                r1.WriteLine("G00Z" & Format(RapidZ, "0.000"))

            Next i

            ' Program end: return to the origin, stop the spindle (M05), and end the program
            ' (M02).
            r1.WriteLine("G00X0Y0")
            r1.WriteLine("M05")
            r1.WriteLine("M02")
            r1.WriteLine("%")
            r1.Close()

            ' Roughing check program, written to FilePath3, with the same header and geometry. It
            ' traces each contour only once, at the top height, with optional stops for
            ' inspection.
            r1 = New System.IO.StreamWriter(FilePath3)
            r1.WriteLine("%")
            r1.WriteLine("(L GUIDE ROUGHING CHECK -OFFSET)")
            r1.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & "  Z DOWN " & Format(Pitch, "0.00") & ")")
            r1.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  APPROACH " & Format(APrch, "0.00") & "  G01 MODE " & Format(ZFchange2, "0.00") & " UP)")
            If G92 = 1 Then
                r1.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                r1.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                r1.WriteLine("G00X0Y0")
            End If
            r1.WriteLine("S" & Format(Speed, "0"))
            r1.WriteLine("F" & Format(Feed, "0"))
            r1.WriteLine("M03")


            ' CH still holds CutR + 5 here, because it is reset for the finishing tool only after
            ' this file is closed.
            For i = 1 To Num

                XX(3) = XA(i)
                YY(3) = YA(i)
                If CStr(DirCA(i)) = "A" Then
                    XX(2) = XX(3)
                    YY(2) = YY(3) + W2A(i)
                    XX(1) = XX(2) + APrch
                    YY(1) = YY(2)
                    XX(4) = XX(3) + W1A(i)
                    YY(4) = YY(3)
                    XX(5) = XX(4)
                    YY(5) = YY(4) + CH
                ElseIf CStr(DirCA(i)) = "B" Then
                    XX(2) = XX(3) - W1A(i)
                    YY(2) = YY(3)
                    XX(1) = XX(2)
                    YY(1) = YY(2) + APrch
                    XX(4) = XX(3)
                    YY(4) = YY(3) + W2A(i)
                    XX(5) = XX(4) - CH
                    YY(5) = YY(4)
                ElseIf CStr(DirCA(i)) = "C" Then
                    XX(2) = XX(3)
                    YY(2) = YY(3) - W2A(i)
                    XX(1) = XX(2) - APrch
                    YY(1) = YY(2)
                    XX(4) = XX(3) - W1A(i)
                    YY(4) = YY(3)
                    XX(5) = XX(4)
                    YY(5) = YY(4) - CH
                ElseIf CStr(DirCA(i)) = "D" Then
                    XX(2) = XX(3) + W1A(i)
                    YY(2) = YY(3)
                    XX(1) = XX(2)
                    YY(1) = YY(2) - APrch
                    XX(4) = XX(3)
                    YY(4) = YY(3) - W2A(i)
                    XX(5) = XX(4) + CH
                    YY(5) = YY(4)
                Else
                    If English Then
                        MessageBox.Show("Direction is not A(right up),B(left up),C(left down),D(right down).", "Error!")
                    Else
                        MessageBox.Show("方向が A(right up),B(left up),C(left down),D(right down) ではありません。", "エラー！")
                    End If
                    r1.Close()
                    Exit Sub
                End If

                Zv = ZA(i)
                L1v = L1A(i)

                Z0 = Zv - L1v
                Z1 = Zv - Pitch

                If Z1 < Z0 Then Z1 = Z0

                r1.WriteLine("(---- CHECK NO " & Format(i, "0") & "  ----)")
                r1.WriteLine("(" & CStr(DirCA(i)) & " X " & Format(XA(i), "0.000") & " Y " & Format(YA(i), "0.000") & " Z " & Format(ZA(i), "0.000") & " W1 " & Format(W1A(i), "0.000") & " W2 " & Format(W2A(i), "0.000") & " L1 " & Format(L1A(i), "0.000") & ")")

                r1.WriteLine("G00X" & Format(XX(1), "0.000") & "Y" & Format(YY(1), "0.000"))
                If ZFchange2 > 0 Then
                    Zn = Zv + ZFchange2
                    r1.WriteLine("G00Z" & Format(Zn, "0.000"))
                    r1.WriteLine("G01Z" & Format(Zv, "0.000"))
                Else
                    r1.WriteLine("G00Z" & Format(Zv, "0.000"))
                End If

                ' Only for the first entry, the tool also feeds to the first roughing level and
                ' pauses. The pause is M01, an optional stop, and M03 restarts the spindle.
                If i = 1 Then
                    r1.WriteLine("G01Z" & Format(Z1, "0.000"))
                    r1.WriteLine("M01")
                    r1.WriteLine("M03")
                End If

                ' Each entry feeds down to the roughing floor Z0 and pauses there, so the depth
                ' can be checked.
                r1.WriteLine("G01Z" & Format(Z0, "0.000"))
                r1.WriteLine("M01")
                r1.WriteLine("M03")
                ' The tool rapids back up to Zv before the contour, so the check contour runs at
                ' the top height instead of at depth.
                r1.WriteLine("G00Z" & Format(Zv, "0.000"))

                r1.WriteLine("G01G41X" & Format(XX(2), "0.000") & "Y" & Format(YY(2), "0.000") & "D" & Format(DNo, "0"))
                r1.WriteLine("G01X" & Format(XX(3), "0.000") & "Y" & Format(YY(3), "0.000"))
                r1.WriteLine("G01X" & Format(XX(4), "0.000") & "Y" & Format(YY(4), "0.000"))
                r1.WriteLine("G01G40X" & Format(XX(5), "0.000") & "Y" & Format(YY(5), "0.000"))

                r1.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next i
            r1.WriteLine("G00X0Y0")
            r1.WriteLine("M05")
            r1.WriteLine("M02")
            r1.WriteLine("%")
            r1.Close()

            ' Finish program, written to FilePath2. It uses the second tool's diameter, D
            ' register, speed and feed, and makes Kaisu passes per entry.
            r1 = New System.IO.StreamWriter(FilePath2)
            r1.WriteLine("%")
            r1.WriteLine("(L GUIDE FINISH -OFFSET)")
            r1.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  D" & Format(DNo2, "0") & "  FINISH " & Format(Kaisu, "0") & " TIMES)")
            r1.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  APPROACH " & Format(APrch, "0.00") & "  G01 MODE " & Format(ZFchange, "0.00") & " UP)")
            If G92 = 1 Then
                r1.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                r1.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                r1.WriteLine("G00X0Y0")
            End If
            r1.WriteLine("S" & Format(Speed2, "0"))
            r1.WriteLine("F" & Format(Feed2, "0"))
            r1.WriteLine("M03")

            ' CH is recomputed from the finishing tool radius. It stays at this value for the
            ' finish check file as well.
            CH = CutR2 + 5

            '---仕上加工 ----------------------------------------
            For i = 1 To Num

                XX(3) = XA(i)
                YY(3) = YA(i)
                If CStr(DirCA(i)) = "A" Then
                    XX(2) = XX(3)
                    YY(2) = YY(3) + W2A(i)
                    XX(1) = XX(2) + APrch
                    YY(1) = YY(2)
                    XX(4) = XX(3) + W1A(i)
                    YY(4) = YY(3)
                    XX(5) = XX(4)
                    YY(5) = YY(4) + CH
                ElseIf CStr(DirCA(i)) = "B" Then
                    XX(2) = XX(3) - W1A(i)
                    YY(2) = YY(3)
                    XX(1) = XX(2)
                    YY(1) = YY(2) + APrch
                    XX(4) = XX(3)
                    YY(4) = YY(3) + W2A(i)
                    XX(5) = XX(4) - CH
                    YY(5) = YY(4)
                ElseIf CStr(DirCA(i)) = "C" Then
                    XX(2) = XX(3)
                    YY(2) = YY(3) - W2A(i)
                    XX(1) = XX(2) - APrch
                    YY(1) = YY(2)
                    XX(4) = XX(3) - W1A(i)
                    YY(4) = YY(3)
                    XX(5) = XX(4)
                    YY(5) = YY(4) - CH
                ElseIf CStr(DirCA(i)) = "D" Then
                    XX(2) = XX(3) + W1A(i)
                    YY(2) = YY(3)
                    XX(1) = XX(2)
                    YY(1) = YY(2) - APrch
                    XX(4) = XX(3)
                    YY(4) = YY(3) - W2A(i)
                    XX(5) = XX(4) + CH
                    YY(5) = YY(4)
                Else
                    If English Then
                        MessageBox.Show("Direction is not A(right up),B(left up),C(left down),D(right down).", "Error!")
                    Else
                        MessageBox.Show("方向が A(right up),B(left up),C(left down),D(right down) ではありません。", "エラー！")
                    End If
                    r1.Close()
                    Exit Sub
                End If

                ' Finishing works at one depth only: the floor Zv minus L2v, with no step-down.
                Zv = ZA(i)
                L2v = L2A(i)
                Z0 = Zv - L2v
                r1.WriteLine("(---- NO " & Format(i, "0") & "  ----)")
                r1.WriteLine("(" & CStr(DirCA(i)) & " X " & Format(XA(i), "0.000") & " Y " & Format(YA(i), "0.000") & " Z " & Format(ZA(i), "0.000") & " W1 " & Format(W1A(i), "0.000") & " W2 " & Format(W2A(i), "0.000") & " L2 " & Format(L2A(i), "0.000") & ")")
                r1.WriteLine("G00X" & Format(XX(1), "0.000") & "Y" & Format(YY(1), "0.000"))
                ' The slow approach here is measured from the floor Z0, not from Zv as in
                ' roughing. The feed therefore starts ZFchange above the finishing depth.
                If ZFchange > 0 Then
                    Zn = Z0 + ZFchange
                    r1.WriteLine("G00Z" & Format(Zn, "0.000"))
                    r1.WriteLine("G01Z" & Format(Z0, "0.000"))
                Else
                    r1.WriteLine("G00Z" & Format(Z0, "0.000"))
                End If

                ' With Kaisu of zero or less, no contour is cut for the entry, but the approach
                ' and retract are still written.
                For j = 1 To Kaisu
                    ' F Feed2 is restated on each compensated entry move, because the return move
                    ' below switches the modal feed to Feed3.
                    r1.WriteLine("G01G41X" & Format(XX(2), "0.000") & "Y" & Format(YY(2), "0.000") & "D" & Format(DNo2, "0") & "F" & Format(Feed2, "0"))
                    r1.WriteLine("G01X" & Format(XX(3), "0.000") & "Y" & Format(YY(3), "0.000"))
                    r1.WriteLine("G01X" & Format(XX(4), "0.000") & "Y" & Format(YY(4), "0.000"))
                    r1.WriteLine("G01G40X" & Format(XX(5), "0.000") & "Y" & Format(YY(5), "0.000"))

                    ' Between repeated passes the tool returns to point 1 at Feed3 and stays at
                    ' depth. No return is written after the last pass.
                    If j < Kaisu Then
                        r1.WriteLine("G01X" & Format(XX(1), "0.000") & "Y" & Format(YY(1), "0.000") & "F" & Format(Feed3, "0"))
                    End If

                Next j
                ' The tool retracts to RapidZ after the last pass, leaving it at safe height for
                ' the next entry.
                r1.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next i
            r1.WriteLine("G00X0Y0")
            r1.WriteLine("M05")
            r1.WriteLine("M02")
            r1.WriteLine("%")
            r1.Close()

            ' Finish check program, written to FilePath4. It traces each contour once at the top
            ' height with the finishing tool's register.
            r1 = New System.IO.StreamWriter(FilePath4)
            r1.WriteLine("%")
            r1.WriteLine("(L GUIDE FINISH CHECK -OFFSET)")
            r1.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  D" & Format(DNo2, "0") & "  FINISH " & Format(Kaisu, "0") & " TIMES)")
            r1.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  APPROACH " & Format(APrch, "0.00") & "  G01 MODE " & Format(ZFchange, "0.00") & " UP)")
            If G92 = 1 Then
                r1.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                r1.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                r1.WriteLine("G00X0Y0")
            End If
            r1.WriteLine("S" & Format(Speed2, "0"))
            r1.WriteLine("F" & Format(Feed2, "0"))
            r1.WriteLine("M03")


            ' The geometry here uses CH from the finishing tool radius, set before the finish
            ' program.
            For i = 1 To Num

                XX(3) = XA(i)
                YY(3) = YA(i)
                If CStr(DirCA(i)) = "A" Then
                    XX(2) = XX(3)
                    YY(2) = YY(3) + W2A(i)
                    XX(1) = XX(2) + APrch
                    YY(1) = YY(2)
                    XX(4) = XX(3) + W1A(i)
                    YY(4) = YY(3)
                    XX(5) = XX(4)
                    YY(5) = YY(4) + CH
                ElseIf CStr(DirCA(i)) = "B" Then
                    XX(2) = XX(3) - W1A(i)
                    YY(2) = YY(3)
                    XX(1) = XX(2)
                    YY(1) = YY(2) + APrch
                    XX(4) = XX(3)
                    YY(4) = YY(3) + W2A(i)
                    XX(5) = XX(4) - CH
                    YY(5) = YY(4)
                ElseIf CStr(DirCA(i)) = "C" Then
                    XX(2) = XX(3)
                    YY(2) = YY(3) - W2A(i)
                    XX(1) = XX(2) - APrch
                    YY(1) = YY(2)
                    XX(4) = XX(3) - W1A(i)
                    YY(4) = YY(3)
                    XX(5) = XX(4)
                    YY(5) = YY(4) - CH
                ElseIf CStr(DirCA(i)) = "D" Then
                    XX(2) = XX(3) + W1A(i)
                    YY(2) = YY(3)
                    XX(1) = XX(2)
                    YY(1) = YY(2) - APrch
                    XX(4) = XX(3)
                    YY(4) = YY(3) - W2A(i)
                    XX(5) = XX(4) + CH
                    YY(5) = YY(4)
                Else
                    If English Then
                        MessageBox.Show("Direction is not A(right up),B(left up),C(left down),D(right down).", "Error!")
                    Else
                        MessageBox.Show("方向が A(right up),B(left up),C(left down),D(right down) ではありません。", "エラー！")
                    End If
                    r1.Close()
                    Exit Sub
                End If

                Zv = ZA(i)
                L2v = L2A(i)
                Z0 = Zv - L2v
                r1.WriteLine("(---- CHECK NO " & Format(i, "0") & "  ----)")
                r1.WriteLine("(" & CStr(DirCA(i)) & " X " & Format(XA(i), "0.000") & " Y " & Format(YA(i), "0.000") & " Z " & Format(ZA(i), "0.000") & " W1 " & Format(W1A(i), "0.000") & " W2 " & Format(W2A(i), "0.000") & " L2 " & Format(L2A(i), "0.000") & ")")
                r1.WriteLine("G00X" & Format(XX(1), "0.000") & "Y" & Format(YY(1), "0.000"))
                If ZFchange > 0 Then
                    Zn = Z0 + ZFchange
                    r1.WriteLine("G00Z" & Format(Zn, "0.000"))
                    r1.WriteLine("G01Z" & Format(Z0, "0.000"))
                Else
                    r1.WriteLine("G00Z" & Format(Z0, "0.000"))
                End If

                ' The program pauses at the finishing depth so it can be inspected, then restarts
                ' the spindle.
                r1.WriteLine("M01")
                r1.WriteLine("M03")

                ' The tool rapids back to Zv before tracing, as in the roughing check.
                r1.WriteLine("G00Z" & Format(Zv, "0.000"))

                ' No F word is written on this line, so the contour runs at the Feed2 given in the
                ' header.
                r1.WriteLine("G01G41X" & Format(XX(2), "0.000") & "Y" & Format(YY(2), "0.000") & "D" & Format(DNo2, "0"))
                r1.WriteLine("G01X" & Format(XX(3), "0.000") & "Y" & Format(YY(3), "0.000"))
                r1.WriteLine("G01X" & Format(XX(4), "0.000") & "Y" & Format(YY(4), "0.000"))
                r1.WriteLine("G01G40X" & Format(XX(5), "0.000") & "Y" & Format(YY(5), "0.000"))

                r1.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next i
            r1.WriteLine("G00X0Y0")
            r1.WriteLine("M05")
            r1.WriteLine("M02")
            r1.WriteLine("%")
            r1.Close()
            ' The completion message appears only after all four files have been closed.
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Any I/O or conversion error ends generation at the point reached, and the message is
            ' shown to the user.
            MsgBox(ex.Message)
        End Try

	End Sub
	
End Class
