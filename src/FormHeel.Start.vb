' Writes four CNC programs in G-code from the entry arrays: roughing to FilePath, a roughing check
' to FilePath3, finishing to FilePath2 and a finishing check to FilePath4, in that order. Each
' program has the same header, then a block for each entry 1 to Num, then a footer. For each
' entry, the direction letter and the sizes give a six-point XY path held in ed (X) and ee (Y);
' the same geometry code is repeated in every program. Roughing steps down by Pitch to Z minus L1.
' Finishing cuts once at Z minus L2 and repeats Kaisu times. The check programs add M01 stops at
' the cutting depths.
Option Strict Off
Option Explicit On
Partial Public Class FormHeel
	Inherits System.Windows.Forms.Form
	
	Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
		' i walks the entries and i2 counts finishing passes. tempi marks whether the first
		' roughing layer of the current entry has been written.
		Dim i2, i, tempi As Integer
        Dim tz, ml As Double
        ' Only indexes 1 to 6 are used. Point 1 is the approach start. Cutter compensation starts
        ' on the move to point 2. Points 3 and 4 are the two ends of the face, point 5 backs out,
        ' and compensation is cancelled on the move to point 6.
        Dim ed(6) As Double
        Dim ee(6) As Double
        Dim ma As Double
        Dim zb As Double
        Dim nm As Double

        Try

            '入力チェック
            If analysis(1) = False Then Return

            ' One confirmation covers all four outputs. If any of them exists, Cancel leaves every
            ' file untouched.
            If System.IO.File.Exists(FilePath) Or System.IO.File.Exists(FilePath2) Or System.IO.File.Exists(FilePath3) Or System.IO.File.Exists(FilePath4) Then
                If English = True Then
                    If MessageBox.Show("Files are already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then

                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then

                        Exit Sub
                    End If
                End If

            End If

            ' The StreamWriter path constructor creates the file or replaces its contents.
            Dim outf As New System.IO.StreamWriter(FilePath)

            ' The "%" lines mark the start and end of the program text; the parenthesised lines
            ' are NC comments that record the tool and height settings.
            outf.WriteLine("%")
            outf.WriteLine("(HEEL GUIDE ROUGHING -OFFSET)")
            outf.WriteLine("(TOOL " + Format(CutterD, "0.00") + " PAI  D" + Format(DNo, "0") + "  Z DOWN " + Format(Pitch, "0.00") + ")")
            outf.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + "  APPROACH " + Format(APrch, "0.00") + "  G01 MODE " + Format(ZFchange2, "0.00") + " UP)")
            ' When G92 is 1, the current position is declared as X0 Y0 at RapidZ. Otherwise the
            ' program moves in absolute mode to RapidZ first, then to the origin, so XY travel
            ' happens at the safe height.
            If G92 = 1 Then
                outf.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                outf.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                outf.WriteLine("G00X0Y0")
            End If
            outf.WriteLine("S" + Format(Speed, "0"))
            outf.WriteLine("F" + Format(Feed, "0"))
            outf.WriteLine("M03")

            ' ma is the overrun past the far end of the face, used for the exit point 6. For
            ' example, CutR 3 gives ma 8.
            ma = CutR + 5

            For i = 1 To Num


                '端面座標計算
                nm = W1A(i) / 2
                ' Worked example for "L" with X=10, Y=20, W1=6, W2=4, APrch=5 and ma=8: nm=3, so
                ' ed is 14,14,10,10,14,14 and ee is 18,23,23,17,17,25. "R" mirrors the signs about
                ' X and Y.
                If DirCA(i) = "L" Or DirCA(i) = "R" Then
                    ed(3) = XA(i)
                    ed(4) = XA(i)
                    If DirCA(i) = "L" Then
                        ed(2) = XA(i) + W2A(i)
                        ee(3) = YA(i) + nm
                        ee(4) = YA(i) - nm
                        ee(1) = ee(3) - APrch
                        ee(6) = ee(4) + ma
                    Else
                        ed(2) = XA(i) - W2A(i)
                        ee(3) = YA(i) - nm
                        ee(4) = YA(i) + nm
                        ee(1) = ee(3) + APrch
                        ee(6) = ee(4) - ma
                    End If
                    ed(1) = ed(2)
                    ed(5) = ed(2)
                    ed(6) = ed(2)
                    ee(2) = ee(3)
                    ee(5) = ee(4)

                ElseIf DirCA(i) = "T" Or DirCA(i) = "B" Then
                    ee(3) = YA(i)
                    ee(4) = YA(i)
                    If DirCA(i) = "T" Then
                        ee(2) = YA(i) - W2A(i)
                        ed(3) = XA(i) + nm
                        ed(4) = XA(i) - nm
                        ed(1) = ed(3) - APrch
                        ed(6) = ed(4) + ma
                    Else
                        ee(2) = YA(i) + W2A(i)
                        ed(3) = XA(i) - nm
                        ed(4) = XA(i) + nm
                        ed(1) = ed(3) + APrch
                        ed(6) = ed(4) - ma
                    End If
                    ee(1) = ee(2)
                    ee(5) = ee(2)
                    ee(6) = ee(2)
                    ed(2) = ed(3)
                    ed(5) = ed(4)
                Else
                    If English = True Then
                        MessageBox.Show("Direction is not R(Right),L(Left),T(Top),B(Bottom).", "Error!")
                    Else
                        MessageBox.Show("方向が R(Right),L(Left),T(Top),B(Bottom) ではありません。", "エラー！")
                    End If
                    Exit Sub
                End If
                ' Zv, L1v and L2v are class-level members, not locals, so each entry's values
                ' overwrite them.
                Zv = ZA(i)
                L1v = L1A(i)
                ' zb is the final depth and tz is the first layer, clamped so it never goes below
                ' zb. For example, Z=0, L1=2.5 and Pitch=1 give zb=-2.5 and tz=-1; with L1=0, tz
                ' is clamped to zb=0 and one layer is cut at Z.
                zb = Zv - L1v
                tz = Zv - Pitch
                If tz < zb Then
                    tz = zb
                End If
                outf.WriteLine("(----  NO " + Format(i, "0") + "  ----)")
                outf.WriteLine("(" + DirCA(i) + " X " + Format(XA(i), "0.000") + " Y " + Format(YA(i), "0.000") + " Z " + Format(ZA(i), "0.000") + " W1 " + Format(W1A(i), "0.000") + " W2 " + Format(W2A(i), "0.000") + " L1 " + Format(L1A(i), "0.000") + ")")

                ' The XY move to point 1 happens at RapidZ, which was set by the header or by the
                ' previous entry's retract.
                outf.WriteLine("G00X" + Format(ed(1), "0.000") + "Y" + Format(ee(1), "0.000"))
                ' A positive ZFchange2 stops the rapid descent that far above Z and feeds the rest
                ' of the way down. Zero or a negative value rapids straight to Z.
                If ZFchange2 > 0 Then
                    ml = Zv + ZFchange2
                    outf.WriteLine("G00Z" + Format(ml, "0.000"))
                    outf.WriteLine("G01Z" + Format(Zv, "0.000"))
                Else
                    outf.WriteLine("G00Z" + Format(Zv, "0.000"))
                End If

                tempi = 0
                ' Each pass of this loop cuts one layer along points 2 to 6 at depth tz.
                Do While zb <= tz
                    ' On the first layer the tool is already at point 1, so it only feeds down.
                    ' Later layers return to point 1 and descend in the same feed move.
                    If tempi = 0 Then
                        outf.WriteLine("G01Z" + Format(tz, "0.000"))
                        tempi = 1
                    Else
                        outf.WriteLine("G01X" + Format(ed(1), "0.000") + "Y" + Format(ee(1), "0.000") + "Z" + Format(tz, "0.000"))
                    End If

                    ' G41 turns on left cutter compensation using offset number DNo, and G40 on
                    ' the move to point 6 cancels it. Each layer is therefore a complete
                    ' compensated pass.
                    outf.WriteLine("G01G41X" + Format(ed(2), "0.000") + "Y" + Format(ee(2), "0.000") + "D" + Format(DNo, "0"))
                    outf.WriteLine("G01X" + Format(ed(3), "0.000") + "Y" + Format(ee(3), "0.000"))
                    outf.WriteLine("G01X" + Format(ed(4), "0.000") + "Y" + Format(ee(4), "0.000"))
                    outf.WriteLine("G01X" + Format(ed(5), "0.000") + "Y" + Format(ee(5), "0.000"))
                    outf.WriteLine("G01G40X" + Format(ed(6), "0.000") + "Y" + Format(ee(6), "0.000"))

                    ' Step rule: if more than Pitch remains, drop by Pitch. If the layer just cut
                    ' was at zb, drop below zb so the loop ends. Otherwise the next layer is
                    ' clamped to zb. Continuing the example: -1, -2, -2.5, then -3.5 ends the
                    ' loop. Pitch must be greater than zero for the tz = zb case to end the loop.
                    If tz - zb > Pitch Then
                        tz = tz - Pitch
                    ElseIf tz = zb Then
                        tz = tz - Pitch
                    Else
                        tz = zb
                    End If

                Loop

                ' Each entry ends by retracting to RapidZ so that the next XY move to point 1 is
                ' at the safe height.
                outf.WriteLine("G00Z" + Format(RapidZ, "0.000"))


            Next
            ' The footer returns to the origin, stops the spindle with M05 and ends the program
            ' with M02.
            outf.WriteLine("G00X0Y0")
            outf.WriteLine("M05")
            outf.WriteLine("M02")
            outf.WriteLine("%")

            outf.Close()


            ' The roughing check program uses the same header and points as roughing, but it
            ' probes depths instead of cutting layers.
            outf = New System.IO.StreamWriter(FilePath3)
            outf.WriteLine("%")
            outf.WriteLine("(HEEL GUIDE ROUGHING CHECK -OFFSET)")
            outf.WriteLine("(TOOL " + Format(CutterD, "0.00") + " PAI  D" + Format(DNo, "0") + "  Z DOWN " + Format(Pitch, "0.00") + ")")
            outf.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + "  APPROACH " + Format(APrch, "0.00") + "  G01 MODE " + Format(ZFchange2, "0.00") + " UP)")
            If G92 = 1 Then
                outf.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                outf.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                outf.WriteLine("G00X0Y0")
            End If
            outf.WriteLine("S" + Format(Speed, "0"))
            outf.WriteLine("F" + Format(Feed, "0"))
            outf.WriteLine("M03")

            ' ma has the same value as before; it is recomputed because the finishing program
            ' changes it.
            ma = CutR + 5

            For i = 1 To Num


                '端面座標計算
                nm = W1A(i) / 2
                If DirCA(i) = "L" Or DirCA(i) = "R" Then
                    ed(3) = XA(i)
                    ed(4) = XA(i)
                    If DirCA(i) = "L" Then
                        ed(2) = XA(i) + W2A(i)
                        ee(3) = YA(i) + nm
                        ee(4) = YA(i) - nm
                        ee(1) = ee(3) - APrch
                        ee(6) = ee(4) + ma
                    Else
                        ed(2) = XA(i) - W2A(i)
                        ee(3) = YA(i) - nm
                        ee(4) = YA(i) + nm
                        ee(1) = ee(3) + APrch
                        ee(6) = ee(4) - ma
                    End If
                    ed(1) = ed(2)
                    ed(5) = ed(2)
                    ed(6) = ed(2)
                    ee(2) = ee(3)
                    ee(5) = ee(4)

                ElseIf DirCA(i) = "T" Or DirCA(i) = "B" Then
                    ee(3) = YA(i)
                    ee(4) = YA(i)
                    If DirCA(i) = "T" Then
                        ee(2) = YA(i) - W2A(i)
                        ed(3) = XA(i) + nm
                        ed(4) = XA(i) - nm
                        ed(1) = ed(3) - APrch
                        ed(6) = ed(4) + ma
                    Else
                        ee(2) = YA(i) + W2A(i)
                        ed(3) = XA(i) - nm
                        ed(4) = XA(i) + nm
                        ed(1) = ed(3) + APrch
                        ed(6) = ed(4) - ma
                    End If
                    ee(1) = ee(2)
                    ee(5) = ee(2)
                    ee(6) = ee(2)
                    ed(2) = ed(3)
                    ed(5) = ed(4)
                End If
                Zv = ZA(i)
                L1v = L1A(i)
                zb = Zv - L1v
                tz = Zv - Pitch
                ' tz is only used by the first entry's extra stop below.
                If tz < zb Then
                    tz = zb
                End If
                outf.WriteLine("(---- CHECK NO " + Format(i, "0") + "  ----)")
                outf.WriteLine("(" + DirCA(i) + " X " + Format(XA(i), "0.000") + " Y " + Format(YA(i), "0.000") + " Z " + Format(ZA(i), "0.000") + " W1 " + Format(W1A(i), "0.000") + " W2 " + Format(W2A(i), "0.000") + " L1 " + Format(L1A(i), "0.000") + ")")
                outf.WriteLine("G00X" + Format(ed(1), "0.000") + "Y" + Format(ee(1), "0.000"))
                If ZFchange2 > 0 Then
                    ml = Zv + ZFchange2
                    outf.WriteLine("G00Z" + Format(ml, "0.000"))
                    outf.WriteLine("G01Z" + Format(Zv, "0.000"))
                Else
                    outf.WriteLine("G00Z" + Format(Zv, "0.000"))
                End If

                ' Only the first entry gets a stop at the first layer depth. M01 is an optional
                ' stop, and M03 restarts the spindle afterwards.
                If i = 1 Then
                    outf.WriteLine("G01Z" + Format(tz, "0.000"))
                    outf.WriteLine("M01")
                    outf.WriteLine("M03")
                End If

                ' Every entry feeds straight down to the final depth zb and stops there, so the
                ' depth can be checked.
                outf.WriteLine("G01Z" + Format(zb, "0.000"))
                outf.WriteLine("M01")
                outf.WriteLine("M03")

                ' After the depth stop, the tool rises to Z and traces the compensated contour
                ' once at that level, which shows the XY path without cutting deeper.
                outf.WriteLine("G00Z" + Format(Zv, "0.000"))

                outf.WriteLine("G01G41X" + Format(ed(2), "0.000") + "Y" + Format(ee(2), "0.000") + "D" + Format(DNo, "0"))
                outf.WriteLine("G01X" + Format(ed(3), "0.000") + "Y" + Format(ee(3), "0.000"))
                outf.WriteLine("G01X" + Format(ed(4), "0.000") + "Y" + Format(ee(4), "0.000"))
                outf.WriteLine("G01X" + Format(ed(5), "0.000") + "Y" + Format(ee(5), "0.000"))
                outf.WriteLine("G01G40X" + Format(ed(6), "0.000") + "Y" + Format(ee(6), "0.000"))

                outf.WriteLine("G00Z" + Format(RapidZ, "0.000"))


            Next
            outf.WriteLine("G00X0Y0")
            outf.WriteLine("M05")
            outf.WriteLine("M02")
            outf.WriteLine("%")

            outf.Close()

            ' The finishing program uses the second tool's set of values: CutterD2, DNo2, Speed2,
            ' Feed2 and ZFchange.
            Dim outf3 As New System.IO.StreamWriter(FilePath2)

            outf3.WriteLine("%")
            outf3.WriteLine("(HEEL GUIDE FINISH -OFFSET)")
            outf3.WriteLine("(TOOL " + Format(CutterD2, "0.00") + " PAI  D" + Format(DNo2, "0") + "  FINISH " + Format(Kaisu, "0") + " TIMES)")
            outf3.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + "  APPROACH " + Format(APrch, "0.00") + "  G01 MODE " + Format(ZFchange, "0.00") + " UP)")
            If G92 = 1 Then
                outf3.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                outf3.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                outf3.WriteLine("G00X0Y0")
            End If
            outf3.WriteLine("S" + Format(Speed2, "0"))
            outf3.WriteLine("F" + Format(Feed2, "0"))
            outf3.WriteLine("M03")

            ' ma now uses CutR2. The finishing check program reuses this value without recomputing
            ' it.
            ma = CutR2 + 5

            For i = 1 To Num

                '端面座標計算
                nm = W1A(i) / 2
                If DirCA(i) = "L" Or DirCA(i) = "R" Then
                    ed(3) = XA(i)
                    ed(4) = XA(i)
                    If DirCA(i) = "L" Then
                        ed(2) = XA(i) + W2A(i)
                        ee(3) = YA(i) + nm
                        ee(4) = YA(i) - nm
                        ee(1) = ee(3) - APrch
                        ee(6) = ee(4) + ma
                    Else
                        ed(2) = XA(i) - W2A(i)
                        ee(3) = YA(i) - nm
                        ee(4) = YA(i) + nm
                        ee(1) = ee(3) + APrch
                        ee(6) = ee(4) - ma
                    End If
                    ed(1) = ed(2)
                    ed(5) = ed(2)
                    ed(6) = ed(2)
                    ee(2) = ee(3)
                    ee(5) = ee(4)

                ElseIf DirCA(i) = "T" Or DirCA(i) = "B" Then
                    ee(3) = YA(i)
                    ee(4) = YA(i)
                    If DirCA(i) = "T" Then
                        ee(2) = YA(i) - W2A(i)
                        ed(3) = XA(i) + nm
                        ed(4) = XA(i) - nm
                        ed(1) = ed(3) - APrch
                        ed(6) = ed(4) + ma
                    Else
                        ee(2) = YA(i) + W2A(i)
                        ed(3) = XA(i) - nm
                        ed(4) = XA(i) + nm
                        ed(1) = ed(3) + APrch
                        ed(6) = ed(4) - ma
                    End If
                    ee(1) = ee(2)
                    ee(5) = ee(2)
                    ee(6) = ee(2)
                    ed(2) = ed(3)
                    ed(5) = ed(4)
                End If
                Zv = ZA(i)
                L2v = L2A(i)

                ' Finishing works at the full depth in one level: zb = Z minus L2, with no
                ' stepping.
                zb = Zv - L2v
                outf3.WriteLine("(---- NO " + Format(i, "0") + "  ----)")
                outf3.WriteLine("(" + DirCA(i) + " X " + Format(XA(i), "0.000") + " Y " + Format(YA(i), "0.000") + " Z " + Format(ZA(i), "0.000") + " W1 " + Format(W1A(i), "0.000") + " W2 " + Format(W2A(i), "0.000") + " L2 " + Format(L2A(i), "0.000") + ")")

                'XY全体を一通り仕上げを◎回する
                outf3.WriteLine("G00X" + Format(ed(1), "0.000") + "Y" + Format(ee(1), "0.000"))
                ' Unlike roughing, the slow-approach height here is measured from the final depth
                ' zb, not from Z. For example, zb=-3 and ZFchange=2 give a rapid to -1, then a
                ' feed to -3.
                If ZFchange > 0 Then
                    ml = zb + ZFchange
                    outf3.WriteLine("G00Z" + Format(ml, "0.000"))
                    outf3.WriteLine("G01Z" + Format(zb, "0.000"))
                Else
                    outf3.WriteLine("G00Z" + Format(zb, "0.000"))
                End If

                ' Kaisu sets how many times the same contour is repeated at zb. If Kaisu is below
                ' 1, no contour is written for the entry, only the approach and the retract.
                For i2 = 1 To Kaisu


                    ' Feed2 is restated on each pass because the return move between passes
                    ' switches to Feed3.
                    outf3.WriteLine("G01G41X" + Format(ed(2), "0.000") + "Y" + Format(ee(2), "0.000") + "D" + Format(DNo2, "0") + "F" + Format(Feed2, "0"))
                    outf3.WriteLine("G01X" + Format(ed(3), "0.000") + "Y" + Format(ee(3), "0.000"))
                    outf3.WriteLine("G01X" + Format(ed(4), "0.000") + "Y" + Format(ee(4), "0.000"))
                    outf3.WriteLine("G01X" + Format(ed(5), "0.000") + "Y" + Format(ee(5), "0.000"))
                    outf3.WriteLine("G01G40X" + Format(ed(6), "0.000") + "Y" + Format(ee(6), "0.000"))


                    ' Between passes the tool feeds back to point 1 at Feed3. After the last pass
                    ' it stays at point 6 and retracts.
                    If i2 < Kaisu Then
                        outf3.WriteLine("G01X" + Format(ed(1), "0.000") + "Y" + Format(ee(1), "0.000") + "F" + Format(Feed3, "0"))
                    End If

                Next

                outf3.WriteLine("G00Z" + Format(RapidZ, "0.000"))

            Next
            outf3.WriteLine("G00X0Y0")
            outf3.WriteLine("M05")
            outf3.WriteLine("M02")
            outf3.WriteLine("%")

            outf3.Close()



            '仕上げチェック
            outf3 = New System.IO.StreamWriter(FilePath4)

            outf3.WriteLine("%")
            outf3.WriteLine("(HEEL GUIDE FINISH CHECK -OFFSET)")
            outf3.WriteLine("(TOOL " + Format(CutterD2, "0.00") + " PAI  D" + Format(DNo2, "0") + "  FINISH " + Format(Kaisu, "0") + " TIMES)")
            outf3.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + "  APPROACH " + Format(APrch, "0.00") + "  G01 MODE " + Format(ZFchange, "0.00") + " UP)")
            If G92 = 1 Then
                outf3.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                outf3.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                outf3.WriteLine("G00X0Y0")
            End If
            outf3.WriteLine("S" + Format(Speed2, "0"))
            outf3.WriteLine("F" + Format(Feed2, "0"))
            outf3.WriteLine("M03")

            ' No entry validation or ma recomputation is needed here. The direction letters were
            ' checked during roughing, and ma still holds the CutR2 value.
            For i = 1 To Num

                '端面座標計算
                nm = W1A(i) / 2
                If DirCA(i) = "L" Or DirCA(i) = "R" Then
                    ed(3) = XA(i)
                    ed(4) = XA(i)
                    If DirCA(i) = "L" Then
                        ed(2) = XA(i) + W2A(i)
                        ee(3) = YA(i) + nm
                        ee(4) = YA(i) - nm
                        ee(1) = ee(3) - APrch
                        ee(6) = ee(4) + ma
                    Else
                        ed(2) = XA(i) - W2A(i)
                        ee(3) = YA(i) - nm
                        ee(4) = YA(i) + nm
                        ee(1) = ee(3) + APrch
                        ee(6) = ee(4) - ma
                    End If
                    ed(1) = ed(2)
                    ed(5) = ed(2)
                    ed(6) = ed(2)
                    ee(2) = ee(3)
                    ee(5) = ee(4)

                ElseIf DirCA(i) = "T" Or DirCA(i) = "B" Then
                    ee(3) = YA(i)
                    ee(4) = YA(i)
                    If DirCA(i) = "T" Then
                        ee(2) = YA(i) - W2A(i)
                        ed(3) = XA(i) + nm
                        ed(4) = XA(i) - nm
                        ed(1) = ed(3) - APrch
                        ed(6) = ed(4) + ma
                    Else
                        ee(2) = YA(i) + W2A(i)
                        ed(3) = XA(i) - nm
                        ed(4) = XA(i) + nm
                        ed(1) = ed(3) + APrch
                        ed(6) = ed(4) - ma
                    End If
                    ee(1) = ee(2)
                    ee(5) = ee(2)
                    ee(6) = ee(2)
                    ed(2) = ed(3)
                    ed(5) = ed(4)
                End If
                Zv = ZA(i)
                L2v = L2A(i)

                zb = Zv - L2v
                outf3.WriteLine("(---- CHECK NO " + Format(i, "0") + "  ----)")
                outf3.WriteLine("(" + DirCA(i) + " X " + Format(XA(i), "0.000") + " Y " + Format(YA(i), "0.000") + " Z " + Format(ZA(i), "0.000") + " W1 " + Format(W1A(i), "0.000") + " W2 " + Format(W2A(i), "0.000") + " L2 " + Format(L2A(i), "0.000") + ")")

                outf3.WriteLine("G00X" + Format(ed(1), "0.000") + "Y" + Format(ee(1), "0.000"))
                If ZFchange > 0 Then
                    ml = zb + ZFchange
                    outf3.WriteLine("G00Z" + Format(ml, "0.000"))
                    outf3.WriteLine("G01Z" + Format(zb, "0.000"))
                Else
                    outf3.WriteLine("G00Z" + Format(zb, "0.000"))
                End If
                ' Every entry stops at the finishing depth for inspection, with M03 restarting the
                ' spindle afterwards.
                outf3.WriteLine("M01")
                outf3.WriteLine("M03")

                ' As in the roughing check, the contour is traced once at Z height rather than at
                ' the finishing depth.
                outf3.WriteLine("G00Z" + Format(Zv, "0.000"))
                outf3.WriteLine("G01G41X" + Format(ed(2), "0.000") + "Y" + Format(ee(2), "0.000") + "D" + Format(DNo2, "0"))
                outf3.WriteLine("G01X" + Format(ed(3), "0.000") + "Y" + Format(ee(3), "0.000"))
                outf3.WriteLine("G01X" + Format(ed(4), "0.000") + "Y" + Format(ee(4), "0.000"))
                outf3.WriteLine("G01X" + Format(ed(5), "0.000") + "Y" + Format(ee(5), "0.000"))
                outf3.WriteLine("G01G40X" + Format(ed(6), "0.000") + "Y" + Format(ee(6), "0.000"))


                outf3.WriteLine("G00Z" + Format(RapidZ, "0.000"))



            Next
            outf3.WriteLine("G00X0Y0")
            outf3.WriteLine("M05")
            outf3.WriteLine("M02")
            outf3.WriteLine("%")

            outf3.Close()


            ' The completion message appears only after all four files have been written and
            ' closed.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As System.Exception

            ' Any exception, such as a path that cannot be opened, ends the handler and shows only
            ' its message. Files already closed before the error stay on disk.
            MsgBox(ex.Message)


        End Try

	End Sub
	
End Class
