' Writes four G-code programs for side cutting, one block per recorded cut from 1 to Num: roughing
' to FilePath, a roughing check to FilePath3, finishing to FilePath2 and a finishing check to
' FilePath4. It runs only if analysis(1) returns True, and asks before overwriting any of the four
' files. Each program builds four XY path points per cut from XA, YA, WA, APA and the side letter
' in DirCA. Roughing steps down by Pitch to depth L1A, finishing cuts once at depth L2A and
' repeats the path Kaisu times. The check programs stop with M01 at depth so the operator can
' inspect.
Imports System.IO
Imports System.Math
Partial Public Class FormSokumenC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All four programs are written in one pass. The roughing check reuses j from the roughing
    ''' program and the finishing check reuses j from the finishing program, so the order of the
    ''' four blocks matters.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim b, a, i As Integer
        Dim g, r, j, k, WD As Double
        ' Indexes 1 to 4 hold the four path points of the current cut and index 0 is unused. A
        ' DirCA letter other than L, R, T or B sets no points, so that cut reuses the previous
        ' cut's points, or zeros for the first cut.
        Dim X(4), Y(4) As Double
        ' Starts as Nothing so the Catch block can tell whether any writer was opened.
        Dim SW As StreamWriter = Nothing

        Try
            ' A False result leaves every file untouched.
            If analysis(1) = False Then Exit Sub
            'TEXTファイルが既に存在する場合は上書き確認
            If File.Exists(FilePath) = True Or File.Exists(FilePath2) = True _
            Or File.Exists(FilePath3) = True Or File.Exists(FilePath4) = True Then
                ' English only picks the prompt language. Cancel exits before any writer is
                ' created.
                If English = True Then
                    If MessageBox.Show("Files are already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                End If
            End If

            'ゲンコー
            ' TEXTファイルに書き込む
            ' The StreamWriter truncates an existing file, which is why the overwrite prompt must
            ' come first.
            SW = New StreamWriter(FilePath)

            ' Every program starts and ends with a % line and uses the same comment header showing
            ' tool size, remainder and step.
            SW.WriteLine("%")
            SW.WriteLine("(SIDE CUT ROUGHING -TOOL CENTER)")
            SW.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & "  Z DOWN " & Format(Pitch, "0.00") & ")")
            SW.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE " & Format(ZFchange2, "0.00") & " UP)")
            ' With G92 = 1, the current position is declared as X0 Y0 at RapidZ. Otherwise the
            ' tool rises in absolute mode to RapidZ first and only then rapids to X0 Y0, so the XY
            ' move happens at clearance height.
            If G92 = 1 Then
                SW.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                SW.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                SW.WriteLine("G00X0Y0")
            End If
            ' S sets the spindle speed, F sets the default feed, and M03 starts the spindle before
            ' any cut.
            SW.WriteLine("S" & Format(Speed, "0"))
            SW.WriteLine("F" & Format(Feed, "0"))
            SW.WriteLine("M03")

            ' j is how far past the cut line the tool ends. Example: CutR 5 and Nokoshi 0.2 give j
            ' = 10.2.
            j = CutR + Nokoshi + 5  'Cutter Diameter / 2 + Nokoshi + 5

            ' With Num at 0, the program holds only the header and footer.
            For a = 1 To Num
                ' WD is half of WA, so points 2 and 3 lie WD on each side of the cut centre.
                WD = WA(a) / 2
                If DirCA(a) = "L" Or DirCA(a) = "R" Then
                    ' Example for L with XA 100, YA 50, WA 20, APA 3, CutR 5, Nokoshi 0.2: points
                    ' are (103,57), (105.2,60), (105.2,40), (110.2,40). The tool runs along Y at
                    ' XA + CutR + Nokoshi and then moves away in +X.
                    If DirCA(a) = "L" Then
                        X(1) = XA(a) + APA(a)       '01
                        X(2) = XA(a) + CutR + Nokoshi   '02
                        X(3) = X(2)               '03
                        X(4) = XA(a) + j            '04
                        Y(1) = YA(a) + WD - APA(a)      '01
                        Y(2) = YA(a) + WD               '02
                        Y(3) = YA(a) - WD               '03
                        Y(4) = Y(3)               '04
                    Else
                        X(1) = XA(a) - APA(a)       '11
                        X(2) = XA(a) - CutR - Nokoshi   '12
                        X(3) = X(2)               '13
                        X(4) = XA(a) - j            '14
                        Y(1) = YA(a) - WD + APA(a)      '11
                        Y(2) = YA(a) - WD               '12
                        Y(3) = YA(a) + WD               '13
                        Y(4) = Y(3)               '14
                    End If
                ElseIf DirCA(a) = "T" Or DirCA(a) = "B" Then
                    ' T and B swap the roles of X and Y. T keeps the tool on the -Y side and runs
                    ' in -X, while B mirrors it on the +Y side.
                    If DirCA(a) = "T" Then
                        Y(1) = YA(a) - APA(a)       '01
                        Y(2) = YA(a) - CutR - Nokoshi   '02
                        Y(3) = Y(2)               '03
                        Y(4) = YA(a) - j            '04
                        X(1) = XA(a) + WD - APA(a)      '01
                        X(2) = XA(a) + WD               '02
                        X(3) = XA(a) - WD               '03
                        X(4) = X(3)               '04
                    Else
                        Y(1) = YA(a) + APA(a)       '11
                        Y(2) = YA(a) + CutR + Nokoshi   '12
                        Y(3) = Y(2)               '13
                        Y(4) = YA(a) + j            '14
                        X(1) = XA(a) - WD + APA(a)      '11
                        X(2) = XA(a) - WD               '12
                        X(3) = XA(a) + WD               '13
                        X(4) = X(3)               '14
                    End If
                End If

                ' Zv and L1v are not local, so each cut overwrites them.
                Zv = ZA(a)
                L1v = L1A(a)

                ' g is the final depth and r is the first pass depth. Example: Zv 0, L1 7, Pitch 3
                ' gives passes at -3, -6 and -7.
                g = Zv - L1v
                r = Zv - Pitch
                ' When L1 is less than Pitch, the first and only pass goes straight to g. With L1
                ' at 0, that single pass is at Zv.
                If r < g Then r = g

                SW.WriteLine("(---- ROUGH NO." & Format(a, "0") & "  ----)")
                ' This comment line repeats the cut's raw inputs so each block in the program can
                ' be matched to its cut.
                SW.WriteLine("(" & DirCA(a) & " X" & Format(XA(a), "0.000") & " Y" & Format(YA(a), "0.000") & " Z" & Format(ZA(a), "0.000") & " W" & Format(WA(a), "0.000") & " AP " & Format(APA(a), "0.000") & " L1 " & Format(L1A(a), "0.000") & ")")

                ' The rapid to point 1 happens at RapidZ, which the header or the previous cut's
                ' retract leaves in place.
                SW.WriteLine("G00X" & Format(X(1), "0.000") & "Y" & Format(Y(1), "0.000"))
                ' When ZFchange2 is positive, the tool rapids only to ZFchange2 above Zv and feeds
                ' the rest of the way down.
                If ZFchange2 > 0 Then           'Z切込み時のZ方向のアソビがある場合　(A)
                    k = Zv + ZFchange2          'パス開始位置Z座標(赤)　(A)
                    SW.WriteLine("G00Z" & Format(k, "0.000"))   '奥側へZの方向に移動(F)　(A)
                    SW.WriteLine("G01Z" & Format(Zv, "0.000"))  'AP座標(青点)へ　(A)
                Else
                    SW.WriteLine("G00Z" & Format(Zv, "0.000"))  '奥側へZの方向に移動(F) (B)
                End If

                ' i marks the first pass. The first pass plunges straight down at point 1. Each
                ' later pass feeds from point 4 back to point 1 while moving to the new depth in
                ' one move.
                i = 0
                While g <= r
                    If i = 0 Then
                        SW.WriteLine("G01Z" & Format(r, "0.000"))
                        i = 1
                    Else
                        SW.WriteLine("G01X" & Format(X(1), "0.000") & "Y" & Format(Y(1), "0.000") & "Z" & Format(r, "0.000"))
                    End If

                    SW.WriteLine("G01X" & Format(X(2), "0.000") & "Y" & Format(Y(2), "0.000"))
                    SW.WriteLine("G01X" & Format(X(3), "0.000") & "Y" & Format(Y(3), "0.000"))
                    SW.WriteLine("G01X" & Format(X(4), "0.000") & "Y" & Format(Y(4), "0.000"))

                    ' A full Pitch step is taken while more than Pitch remains. Otherwise r snaps
                    ' to g. Example: L1 6, Pitch 3 gives -3, then -6 from the snap. After the pass
                    ' at exactly g, the r = g branch drops r below g and ends the loop.
                    If r - g > Pitch Then
                        r = r - Pitch
                    ElseIf r = g Then
                        r = r - Pitch
                    Else
                        r = g
                    End If
                End While

                ' The tool retracts to RapidZ after each cut so the next cut's XY rapid happens at
                ' clearance height.
                SW.WriteLine("G00Z" & Format(RapidZ, "0.000"))

            Next

            ' The tool returns to X0 Y0, M05 stops the spindle and M02 ends the program. Close
            ' flushes the file before the next writer replaces SW.
            SW.WriteLine("G00X0Y0")
            SW.WriteLine("M05")
            SW.WriteLine("M02")
            SW.WriteLine("%")
            SW.Close()


            'ゲンコー　アガリカクニン
            SW = New StreamWriter(FilePath3)

            ' The roughing check goes to FilePath3 with the same header and points as roughing.
            ' Its exit point still uses the roughing j.
            SW.WriteLine("%")
            SW.WriteLine("(SIDE CUT ROUGHING CHECK -TOOL CENTER)")
            SW.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & "  Z DOWN " & Format(Pitch, "0.00") & ")")
            SW.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE " & Format(ZFchange2, "0.00") & " UP)")
            If G92 = 1 Then
                SW.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                SW.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                SW.WriteLine("G00X0Y0")
            End If
            SW.WriteLine("S" & Format(Speed, "0"))
            SW.WriteLine("F" & Format(Feed, "0"))
            SW.WriteLine("M03")

            For a = 1 To Num
                WD = WA(a) / 2
                If DirCA(a) = "L" Or DirCA(a) = "R" Then
                    If DirCA(a) = "L" Then
                        X(1) = XA(a) + APA(a)       '01
                        X(2) = XA(a) + CutR + Nokoshi   '02
                        X(3) = X(2)               '03
                        X(4) = XA(a) + j            '04
                        Y(1) = YA(a) + WD - APA(a)      '01
                        Y(2) = YA(a) + WD               '02
                        Y(3) = YA(a) - WD               '03
                        Y(4) = Y(3)               '04
                    Else
                        X(1) = XA(a) - APA(a)       '11
                        X(2) = XA(a) - CutR - Nokoshi   '12
                        X(3) = X(2)               '13
                        X(4) = XA(a) - j            '14
                        Y(1) = YA(a) - WD + APA(a)      '11
                        Y(2) = YA(a) - WD               '12
                        Y(3) = YA(a) + WD               '13
                        Y(4) = Y(3)               '14
                    End If
                ElseIf DirCA(a) = "T" Or DirCA(a) = "B" Then
                    If DirCA(a) = "T" Then
                        Y(1) = YA(a) - APA(a)       '01
                        Y(2) = YA(a) - CutR - Nokoshi   '02
                        Y(3) = Y(2)               '03
                        Y(4) = YA(a) - j            '04
                        X(1) = XA(a) + WD - APA(a)      '01
                        X(2) = XA(a) + WD               '02
                        X(3) = XA(a) - WD               '03
                        X(4) = X(3)               '04
                    Else
                        Y(1) = YA(a) + APA(a)       '11
                        Y(2) = YA(a) + CutR + Nokoshi   '12
                        Y(3) = Y(2)               '13
                        Y(4) = YA(a) + j            '14
                        X(1) = XA(a) - WD + APA(a)      '11
                        X(2) = XA(a) - WD               '12
                        X(3) = XA(a) + WD               '13
                        X(4) = X(3)               '14
                    End If
                End If

                Zv = ZA(a)
                L1v = L1A(a)

                g = Zv - L1v
                r = Zv - Pitch
                If r < g Then r = g

                SW.WriteLine("(---- ROUGH CHECK NO." & Format(a, "0") & "  ----)")
                SW.WriteLine("(" & DirCA(a) & " X" & Format(XA(a), "0.000") & " Y" & Format(YA(a), "0.000") & " Z" & Format(ZA(a), "0.000") & " W" & Format(WA(a), "0.000") & " AP " & Format(APA(a), "0.000") & " L1 " & Format(L1A(a), "0.000") & ")")
                SW.WriteLine("G00X" & Format(X(1), "0.000") & "Y" & Format(Y(1), "0.000"))
                If ZFchange2 > 0 Then           'Z切込み時のZ方向のアソビがある場合　(A)
                    k = Zv + ZFchange2          'パス開始位置Z座標(赤)　(A)
                    SW.WriteLine("G00Z" & Format(k, "0.000"))   '奥側へZの方向に移動(F)　(A)
                    SW.WriteLine("G01Z" & Format(Zv, "0.000"))  'AP座標(青点)へ　(A)
                Else
                    SW.WriteLine("G00Z" & Format(Zv, "0.000"))  '奥側へZの方向に移動(F) (B)
                End If
                ' Only on the first cut, the tool stops at the first pass depth with M01 and
                ' restarts the spindle with M03 before going deeper.
                If a = 1 Then
                    SW.WriteLine("G01Z" & Format(r, "0.000"))
                    SW.WriteLine("M01")
                    SW.WriteLine("M03")
                End If
                ' The tool plunges straight at point 1 to the final roughing depth g and pauses
                ' for inspection on every cut.
                SW.WriteLine("G01Z" & Format(g, "0.000"))
                SW.WriteLine("M01")
                SW.WriteLine("M03")

                ' The tool comes back up to Zv and traces points 2 to 4 at that height, so the
                ' side path is checked above the rough floor.
                SW.WriteLine("G00Z" & Format(Zv, "0.000"))
                SW.WriteLine("G01X" & Format(X(2), "0.000") & "Y" & Format(Y(2), "0.000"))
                SW.WriteLine("G01X" & Format(X(3), "0.000") & "Y" & Format(Y(3), "0.000"))
                SW.WriteLine("G01X" & Format(X(4), "0.000") & "Y" & Format(Y(4), "0.000"))

                SW.WriteLine("G00Z" & Format(RapidZ, "0.000"))

            Next

            SW.WriteLine("G00X0Y0")
            SW.WriteLine("M05")
            SW.WriteLine("M02")
            SW.WriteLine("%")
            SW.Close()


            'ナゲレー
            SW = New StreamWriter(FilePath2)

            ' Finishing goes to FilePath2 and uses the second tool set: CutterD2, Nokoshi2,
            ' Speed2, Feed2 and ZFchange instead of ZFchange2.
            SW.WriteLine("%")
            SW.WriteLine("(SIDE CUT FINISH -TOOL CENTER)")
            SW.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & "  FINISH " & Format(Kaisu, "0") & " TIMES)")
            SW.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE " & Format(ZFchange, "0.00") & " UP)")
            If G92 = 1 Then
                SW.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                SW.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                SW.WriteLine("G00X0Y0")
            End If
            SW.WriteLine("S" & Format(Speed2, "0"))
            SW.WriteLine("F" & Format(Feed2, "0"))
            SW.WriteLine("M03")

            ' j is recomputed for the finishing tool. The finishing check below relies on this
            ' value.
            j = CutR2 + Nokoshi2 + 5  'Cutter Diameter / 2 + Nokoshi2 + 5

            For a = 1 To Num
                WD = WA(a) / 2
                If DirCA(a) = "L" Or DirCA(a) = "R" Then
                    If DirCA(a) = "L" Then
                        X(1) = XA(a) + APA(a)       '01
                        X(2) = XA(a) + CutR2 + Nokoshi2 '02
                        X(3) = X(2)               '03
                        X(4) = XA(a) + j            '04
                        Y(1) = YA(a) + WD - APA(a)      '01
                        Y(2) = YA(a) + WD               '02
                        Y(3) = YA(a) - WD               '03
                        Y(4) = Y(3)               '04
                    Else
                        X(1) = XA(a) - APA(a)       '11
                        X(2) = XA(a) - CutR2 - Nokoshi2 '12
                        X(3) = X(2)               '13
                        X(4) = XA(a) - j            '14
                        Y(1) = YA(a) - WD + APA(a)      '11
                        Y(2) = YA(a) - WD               '12
                        Y(3) = YA(a) + WD               '13
                        Y(4) = Y(3)               '14
                    End If
                ElseIf DirCA(a) = "T" Or DirCA(a) = "B" Then
                    If DirCA(a) = "T" Then
                        Y(1) = YA(a) - APA(a)       '01
                        Y(2) = YA(a) - CutR2 - Nokoshi2 '02
                        Y(3) = Y(2)               '03
                        Y(4) = YA(a) - j            '04
                        X(1) = XA(a) + WD - APA(a)      '01
                        X(2) = XA(a) + WD               '02
                        X(3) = XA(a) - WD               '03
                        X(4) = X(3)               '04
                    Else
                        Y(1) = YA(a) + APA(a)       '11
                        Y(2) = YA(a) + CutR2 + Nokoshi2 '12
                        Y(3) = Y(2)               '13
                        Y(4) = YA(a) + j            '14
                        X(1) = XA(a) - WD + APA(a)      '11
                        X(2) = XA(a) - WD               '12
                        X(3) = XA(a) + WD               '13
                        X(4) = X(3)               '14
                    End If
                End If

                Zv = ZA(a)
                L2v = L2A(a)

                ' Finishing makes no Z steps. Every repetition runs at the single depth Zv - L2.
                r = Zv - L2v        'L2 - 終わり位置

                SW.WriteLine("(---- FINISH NO." & Format(a, "0") & "  ----)")
                SW.WriteLine("(" & DirCA(a) & " X" & Format(XA(a), "0.000") & " Y" & Format(YA(a), "0.000") & " Z" & Format(ZA(a), "0.000") & " W" & Format(WA(a), "0.000") & " AP " & Format(APA(a), "0.000") & " L2 " & Format(L2A(a), "0.000") & ")")

                SW.WriteLine("G00X" & Format(X(1), "0.000") & "Y" & Format(Y(1), "0.000"))
                ' Here the feed-in clearance is measured above the finish depth r, not above Zv as
                ' in roughing.
                If ZFchange > 0 Then
                    k = r + ZFchange
                    SW.WriteLine("G00Z" & Format(k, "0.000"))
                    SW.WriteLine("G01Z" & Format(r, "0.000"))
                Else

                    SW.WriteLine("G00Z" & Format(r, "0.000"))
                End If
                ' Each repetition traces points 2 to 4 at Feed2. Every repetition except the last
                ' feeds back to point 1 at Feed3. Example: Kaisu 3 gives three paths and two
                ' returns. With Kaisu 0 the tool only goes down and back up.
                For b = 1 To Kaisu

                    ' The F word on this line sets the feed back to Feed2 after a Feed3 return.
                    SW.WriteLine("G01X" & Format(X(2), "0.000") & "Y" & Format(Y(2), "0.000") & "F" & Format(Feed2, "0"))
                    SW.WriteLine("G01X" & Format(X(3), "0.000") & "Y" & Format(Y(3), "0.000"))
                    SW.WriteLine("G01X" & Format(X(4), "0.000") & "Y" & Format(Y(4), "0.000"))
                    If b < Kaisu Then
                        SW.WriteLine("G01X" & Format(X(1), "0.000") & "Y" & Format(Y(1), "0.000") & "F" & Format(Feed3, "0"))
                    End If
                Next
                ' The retract happens once per cut, after all repetitions.
                SW.WriteLine("G00Z" & Format(RapidZ, "0.000"))

            Next

            SW.WriteLine("G00X0Y0")
            SW.WriteLine("M05")
            SW.WriteLine("M02")
            SW.WriteLine("%")
            SW.Close()

            'ナゲレー　アガリカクニン
            SW = New StreamWriter(FilePath4)

            ' The finishing check goes to FilePath4 and uses the finishing j and tool values.
            SW.WriteLine("%")
            SW.WriteLine("(SIDE CUT FINISH CHECK -TOOL CENTER)")
            SW.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & "  FINISH " & Format(Kaisu, "0") & " TIMES)")
            SW.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE " & Format(ZFchange, "0.00") & " UP)")
            If G92 = 1 Then
                SW.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                SW.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                SW.WriteLine("G00X0Y0")
            End If
            SW.WriteLine("S" & Format(Speed2, "0"))
            SW.WriteLine("F" & Format(Feed2, "0"))
            SW.WriteLine("M03")

            For a = 1 To Num
                WD = WA(a) / 2
                If DirCA(a) = "L" Or DirCA(a) = "R" Then
                    If DirCA(a) = "L" Then
                        X(1) = XA(a) + APA(a)       '01
                        X(2) = XA(a) + CutR2 + Nokoshi2 '02
                        X(3) = X(2)               '03
                        X(4) = XA(a) + j            '04
                        Y(1) = YA(a) + WD - APA(a)      '01
                        Y(2) = YA(a) + WD               '02
                        Y(3) = YA(a) - WD               '03
                        Y(4) = Y(3)               '04
                    Else
                        X(1) = XA(a) - APA(a)       '11
                        X(2) = XA(a) - CutR2 - Nokoshi2 '12
                        X(3) = X(2)               '13
                        X(4) = XA(a) - j            '14
                        Y(1) = YA(a) - WD + APA(a)      '11
                        Y(2) = YA(a) - WD               '12
                        Y(3) = YA(a) + WD               '13
                        Y(4) = Y(3)               '14
                    End If
                ElseIf DirCA(a) = "T" Or DirCA(a) = "B" Then
                    If DirCA(a) = "T" Then
                        Y(1) = YA(a) - APA(a)       '01
                        Y(2) = YA(a) - CutR2 - Nokoshi2 '02
                        Y(3) = Y(2)               '03
                        Y(4) = YA(a) - j            '04
                        X(1) = XA(a) + WD - APA(a)      '01
                        X(2) = XA(a) + WD               '02
                        X(3) = XA(a) - WD               '03
                        X(4) = X(3)               '04
                    Else
                        Y(1) = YA(a) + APA(a)       '11
                        Y(2) = YA(a) + CutR2 + Nokoshi2 '12
                        Y(3) = Y(2)               '13
                        Y(4) = YA(a) + j            '14
                        X(1) = XA(a) - WD + APA(a)      '11
                        X(2) = XA(a) - WD               '12
                        X(3) = XA(a) + WD               '13
                        X(4) = X(3)               '14
                    End If
                End If

                Zv = ZA(a)
                L2v = L2A(a)

                ' r is computed the same way as in finishing, so the check stops at the real
                ' finish depth.
                r = Zv - L2v        'L2 - 終わり位置


                SW.WriteLine("(---- FINISH CHECK NO." & Format(a, "0") & "  ----)")
                SW.WriteLine("(" & DirCA(a) & " X" & Format(XA(a), "0.000") & " Y" & Format(YA(a), "0.000") & " Z" & Format(ZA(a), "0.000") & " W" & Format(WA(a), "0.000") & " AP " & Format(APA(a), "0.000") & " L2 " & Format(L2A(a), "0.000") & ")")
                SW.WriteLine("G00X" & Format(X(1), "0.000") & "Y" & Format(Y(1), "0.000"))
                If ZFchange > 0 Then
                    k = r + ZFchange
                    SW.WriteLine("G00Z" & Format(k, "0.000"))
                    SW.WriteLine("G01Z" & Format(r, "0.000"))
                Else
                    SW.WriteLine("G00Z" & Format(r, "0.000"))
                End If

                ' Every cut pauses with M01 at finish depth. The tool then rises to Zv and traces
                ' the side path there, without the Kaisu repeats or Feed3 returns.
                SW.WriteLine("M01")
                SW.WriteLine("M03")
                SW.WriteLine("G00Z" & Format(Zv, "0.000"))
                SW.WriteLine("G01X" & Format(X(2), "0.000") & "Y" & Format(Y(2), "0.000"))
                SW.WriteLine("G01X" & Format(X(3), "0.000") & "Y" & Format(Y(3), "0.000"))
                SW.WriteLine("G01X" & Format(X(4), "0.000") & "Y" & Format(Y(4), "0.000"))
                SW.WriteLine("G00Z" & Format(RapidZ, "0.000"))

            Next

            SW.WriteLine("G00X0Y0")
            SW.WriteLine("M05")
            SW.WriteLine("M02")
            SW.WriteLine("%")
            SW.Close()


            ' This message appears only after all four writers have closed without error.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As System.Exception
            ' The writer open at the failure is closed. The inner Catch ignores any error from
            ' Close so that the original exception message is the one shown. Files finished before
            ' the failure stay on disk.
            Try
                If SW IsNot Nothing Then SW.Close()
            Catch
            End Try
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
