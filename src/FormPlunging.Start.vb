' Turns the edge list prepared by analysis(1) into four plunge-milling NC programs: roughing,
' roughing check, finishing and finishing check, written in that order to FilePath, FilePath3,
' FilePath2 and FilePath4. Every file has the same frame: a header that sets absolute mode,
' origin, spindle speed and feed, then one block per edge index 1 to Num, then a return to X0Y0, a
' spindle stop and the program end. For each edge, the direction letter in DirCA sets the start
' point. That point is offset from XA/YA by the tool radius plus remainder, and by half the width
' WA. A stepping variable Eda then walks the full width in Pitch or Pitch2 increments. Roughing
' and finishing plunge at each step, while the check files plunge once (offset by ZFchange) and
' otherwise only trace the steps at Zv. The class fields Wv, Zv, L1v and L2v are overwritten for
' each edge as working values.
Imports System.IO

Partial Public Class FormPlunging
    Inherits System.Windows.Forms.Form

    '受渡し出力ボタンクリック
    '*********************************************************************************
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        ' Any exception while writing, such as an unwritable path, goes to the Catch, which shows
        ' the message; files not yet started are then not written.
        Try
            '解析処理実行
            If analysis(1) = False Then Exit Sub

            '出力する場合MSGを表示する
            'プログラムファイル存在する場合は上書きメッセージ表示
            If File.Exists(FilePath) = True Or File.Exists(FilePath2) = True Or File.Exists(FilePath3) = True Or File.Exists(FilePath4) = True Then
                ' English selects the language of every message box in this handler.
                If English = True Then
                    If MessageBox.Show("Files are already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                End If
            End If

            'ファイル出力始まり
            '***********************************************************************
            '上面粗取加工ファイル
            '***********************************************************************
            Dim MySw As StreamWriter = New StreamWriter(FilePath)
            ' Text in parentheses is a G-code comment; these lines echo the tool, remainder,
            ' interval and rapid height for the operator.
            MySw.WriteLine("%")
            MySw.WriteLine("(PLUNGING ROUGHING -TOOL CENTER)")
            MySw.WriteLine("(TOOL " + Format(CutterD, "0.00") + " PAI  REMAINDER " + Format(Nokoshi, "0.00") + "  INTERVAL " + Format(Pitch, "0.00") + ")")
            MySw.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + ")")
            ' With G92 = 1 the current tool position is declared as X0 Y0 at Z RapidZ, so the
            ' program assumes it starts there; otherwise it goes to Z RapidZ first and only then
            ' to X0Y0, so the XY move happens at that height.
            If G92 = 1 Then
                MySw.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                MySw.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                MySw.WriteLine("G00X0Y0")
            End If
            ' S sets the spindle speed and F a modal feed before M03 starts the spindle.
            MySw.WriteLine("S" + Format(Speed, "0"))
            MySw.WriteLine("F" + Format(Feed, "0"))
            MySw.WriteLine("M03")

            Dim i As Integer
            Dim IsFirstStep As Integer
            Dim X1v As Double
            Dim Y1v As Double
            Dim Pv As Double
            ' One block per edge; i runs from 1 to Num, so the arrays are read as 1-based, and
            ' with Num below 1 only header and footer are written.
            For i = 1 To Num                  'データの数訂正要
                Wv = WA(i)                  'Wv（現在処理中の部分の幅）再代入
                ' Half the width, so that walking Eda from 0 to Wv spans the width centred on the
                ' edge's XA or YA.
                Dim kizami_ha As Double = Wv / 2 '刻み幅
                Dim Eda As Double = 0

                ' The letter picks the start point: the perpendicular coordinate sits CutR +
                ' Nokoshi off the edge point on the side the letter names, and the parallel one at
                ' plus or minus half the width. Example for L with XA=100, YA=50, CutR=5,
                ' Nokoshi=0.5, Wv=20: the start is X=105.5, Y=60, and the later steps move Y down
                ' toward 40.
                If DirCA(i) = "L" Then
                    X1v = XA(i) + CutR + Nokoshi
                    Y1v = YA(i) + kizami_ha
                ElseIf DirCA(i) = "R" Then
                    X1v = XA(i) - CutR - Nokoshi
                    Y1v = YA(i) - kizami_ha
                ElseIf DirCA(i) = "T" Then
                    Y1v = YA(i) - CutR - Nokoshi
                    X1v = XA(i) + kizami_ha
                ElseIf DirCA(i) = "B" Then
                    Y1v = YA(i) + CutR + Nokoshi
                    X1v = XA(i) - kizami_ha
                Else
                    ' Any other letter, lowercase included, stops the whole export here after a
                    ' message; files finished earlier stay as written.
                    If English = True Then
                        MessageBox.Show("Direction is not L(Left),R(Right),T(Top),B(Bottom).", "Error!")
                    Else
                        MessageBox.Show("方向が L(Left),R(Right),T(Top),B(Bottom) ではありません。", "エラー！")
                    End If
                    Exit Sub
                End If

                Zv = ZA(i)
                L1v = L1A(i)
                ' Z1 lies L1v below Zv; each plunge goes down to Z1 and back up to Zv.
                Dim Z1 As Double = Zv - L1v          '一刻みZ

                MySw.WriteLine("(---- ROUGH NO." + Format(i, "0") + "  ----)")
                MySw.WriteLine("(" + DirCA(i) + " X" + Format(XA(i), "0.000") + " Y" + Format(YA(i), "0.000") + " Z" + Format(ZA(i), "0.000") + " W" + Format(WA(i), "0.000") + " L1 " + Format(L1A(i), "0.000") + ")")
                ' Approach: rapid to the start XY at RapidZ, rapid down to 10 above Zv, then feed
                ' the last 10 to Zv.
                MySw.WriteLine("G00X" + Format(X1v, "0.000") + "Y" + Format(Y1v, "0.000"))
                MySw.WriteLine("G00Z" + Format(Zv + 10, "0.000"))
                MySw.WriteLine("G01Z" + Format(Zv, "0.000"))

                ' Reset for each edge so the first plunge is made at the start point itself, with
                ' no sideways move before it.
                IsFirstStep = 0

                ' Runs while Eda <= Wv; a width of zero gives a single plunge, and a negative
                ' width gives none.
                While Eda <= Wv

                    ' Later steps feed along the edge to the start minus or plus Eda; F Feed is
                    ' restated because the retract below leaves Feed3 modal.
                    If IsFirstStep = 1 Then
                        If DirCA(i) = "L" Then
                            Pv = Y1v - Eda
                            MySw.WriteLine("G01Y" + Format(Pv, "0.000") + "F" + Format(Feed, "0"))
                        ElseIf DirCA(i) = "R" Then
                            Pv = Y1v + Eda
                            MySw.WriteLine("G01Y" + Format(Pv, "0.000") + "F" + Format(Feed, "0"))
                        ElseIf DirCA(i) = "T" Then
                            Pv = X1v - Eda
                            MySw.WriteLine("G01X" + Format(Pv, "0.000") + "F" + Format(Feed, "0"))
                        ElseIf DirCA(i) = "B" Then
                            Pv = X1v + Eda
                            MySw.WriteLine("G01X" + Format(Pv, "0.000") + "F" + Format(Feed, "0"))
                        End If
                    Else
                        IsFirstStep = 1
                    End If

                    ' The plunge runs at Feed, which is modal from the header or from the edge
                    ' move, and the retract at Feed3.
                    MySw.WriteLine("G01Z" + Format(Z1, "0.000"))
                    MySw.WriteLine("G01Z" + Format(Zv, "0.000") + "F" + Format(Feed3, "0"))

                    ' Steps by a full Pitch while more than Pitch remains, otherwise clamps to Wv
                    ' so the last plunge lands exactly at the far end; once Eda equals Wv, adding
                    ' Pitch pushes it past Wv and ends the loop. Example Wv=10, Pitch=3: plunges
                    ' at 0, 3, 6, 9 and 10.
                    If Wv - Eda > Pitch Then
                        Eda = Eda + Pitch
                    ElseIf Wv = Eda Then
                        Eda = Eda + Pitch
                    Else
                        Eda = Wv
                    End If
                End While


                ' Back to RapidZ before the rapid move to the next edge's start.
                MySw.WriteLine("G00Z" + Format(RapidZ, "0.000"))

            Next

            ' Footer: back to X0Y0 at RapidZ, M05 stops the spindle, M02 ends the program, and %
            ' closes the tape.
            MySw.WriteLine("G00X0Y0")
            MySw.WriteLine("M05")
            MySw.WriteLine("M02")
            MySw.WriteLine("%")
            MySw.Close()

            '***********************************************************************
            '上面粗取加工チェックファイル
            '***********************************************************************
            MySw = New StreamWriter(FilePath3)
            MySw.WriteLine("%")
            MySw.WriteLine("(PLUNGING ROUGHING CHECK -TOOL CENTER)")
            MySw.WriteLine("(TOOL " + Format(CutterD, "0.00") + " PAI  REMAINDER " + Format(Nokoshi, "0.00") + "  INTERVAL " + Format(Pitch, "0.00") + ")")
            MySw.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + ")")
            If G92 = 1 Then
                MySw.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                MySw.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                MySw.WriteLine("G00X0Y0")
            End If
            MySw.WriteLine("S" + Format(Speed, "0"))
            MySw.WriteLine("F" + Format(Feed, "0"))
            MySw.WriteLine("M03")

            For i = 1 To Num                  'データの数訂正要
                Wv = WA(i)                  'Wv（現在処理中の部分の幅）再代入
                Dim kizami_ha As Double = Wv / 2 '刻み幅
                Dim Eda As Double = 0

                If DirCA(i) = "L" Then
                    X1v = XA(i) + CutR + Nokoshi
                    Y1v = YA(i) + kizami_ha
                ElseIf DirCA(i) = "R" Then
                    X1v = XA(i) - CutR - Nokoshi
                    Y1v = YA(i) - kizami_ha
                ElseIf DirCA(i) = "T" Then
                    Y1v = YA(i) - CutR - Nokoshi
                    X1v = XA(i) + kizami_ha
                ElseIf DirCA(i) = "B" Then
                    Y1v = YA(i) + CutR + Nokoshi
                    X1v = XA(i) - kizami_ha
                Else
                    If English = True Then
                        MessageBox.Show("Direction is not L(Left),R(Right),T(Top),B(Bottom).", "Error!")
                    Else
                        MessageBox.Show("方向が L(Left),R(Right),T(Top),B(Bottom) ではありません。", "エラー！")
                    End If
                    Exit Sub
                End If

                Zv = ZA(i)
                L1v = L1A(i)
                Dim Z1 As Double = Zv - L1v          '一刻みZ

                MySw.WriteLine("(---- ROUGH CHECK NO." + Format(i, "0") + "  ----)")
                MySw.WriteLine("(" + DirCA(i) + " X" + Format(XA(i), "0.000") + " Y" + Format(YA(i), "0.000") + " Z" + Format(ZA(i), "0.000") + " W" + Format(WA(i), "0.000") + " L1 " + Format(L1A(i), "0.000") + ")")
                MySw.WriteLine("G00X" + Format(X1v, "0.000") + "Y" + Format(Y1v, "0.000"))
                MySw.WriteLine("G00Z" + Format(Zv + 10, "0.000"))
                MySw.WriteLine("G01Z" + Format(Zv, "0.000"))

                IsFirstStep = 0

                While Eda <= Wv

                    ' After the test plunge, the remaining positions are only traced at Zv with no
                    ' Z move; no F is written, so they run at the Feed set by the return move.
                    If IsFirstStep = 1 Then
                        If DirCA(i) = "L" Then
                            Pv = Y1v - Eda
                            MySw.WriteLine("G01Y" + Format(Pv, "0.000"))
                        ElseIf DirCA(i) = "R" Then
                            Pv = Y1v + Eda
                            MySw.WriteLine("G01Y" + Format(Pv, "0.000"))
                        ElseIf DirCA(i) = "T" Then
                            Pv = X1v - Eda
                            MySw.WriteLine("G01X" + Format(Pv, "0.000"))
                        ElseIf DirCA(i) = "B" Then
                            Pv = X1v + Eda
                            MySw.WriteLine("G01X" + Format(Pv, "0.000"))
                        End If
                    Else
                        ' First step only: shift by ZFchange along the perpendicular axis (L to
                        ' +X, R to -X, T to -Y, B to +Y). For a positive ZFchange this is the same
                        ' side the CutR + Nokoshi offset went, so the test plunge is made further
                        ' out.
                        If DirCA(i) = "L" Then
                            Pv = X1v + ZFchange
                            MySw.WriteLine("G01X" + Format(Pv, "0.000"))
                        ElseIf DirCA(i) = "R" Then
                            Pv = X1v - ZFchange
                            MySw.WriteLine("G01X" + Format(Pv, "0.000"))
                        ElseIf DirCA(i) = "T" Then
                            Pv = Y1v - ZFchange
                            MySw.WriteLine("G01Y" + Format(Pv, "0.000"))
                        ElseIf DirCA(i) = "B" Then
                            Pv = Y1v + ZFchange
                            MySw.WriteLine("G01Y" + Format(Pv, "0.000"))
                        End If
                        MySw.WriteLine("G01Z" + Format(Z1, "0.000"))
                        ' M01 is an optional stop at the bottom of the test plunge; M03 is
                        ' reissued before the retract at Feed3.
                        MySw.WriteLine("M01")
                        MySw.WriteLine("M03")
                        MySw.WriteLine("G01Z" + Format(Zv, "0.000") + "F" + Format(Feed3, "0"))
                        ' Returns to the real start point at Feed, which also leaves Feed modal
                        ' for the trace moves.
                        MySw.WriteLine("G01X" + Format(X1v, "0.000") + "Y" + Format(Y1v, "0.000") + "F" + Format(Feed, "0"))
                        IsFirstStep = 1
                    End If

                    ' Same stepping as roughing, so the trace visits the same positions as the
                    ' roughing plunges.
                    If Wv - Eda > Pitch Then
                        Eda = Eda + Pitch
                    ElseIf Wv = Eda Then
                        Eda = Eda + Pitch
                    Else
                        Eda = Wv
                    End If
                End While


                MySw.WriteLine("G00Z" + Format(RapidZ, "0.000"))

            Next

            MySw.WriteLine("G00X0Y0")
            MySw.WriteLine("M05")
            MySw.WriteLine("M02")
            MySw.WriteLine("%")
            MySw.Close()

            '***********************************************************************
            '上面仕上加工ファイル
            '***********************************************************************
            Dim d As String
            ' d closes the rapid-height comment in both finish headers and records the mode: Way2
            ' = 1 selects two-way finishing, any other value one-way.
            If Way2 = 1 Then                    '2WAY指定時
                d = "  2 WAY )"
            Else
                d = "  1 WAY )"
            End If
            ' Finishing program: same structure as roughing, with the second set CutR2, Nokoshi2,
            ' Pitch2, Speed2, Feed2 and depth from L2A.
            Dim MySws As StreamWriter = New StreamWriter(FilePath2)
            MySws.WriteLine("%")
            MySws.WriteLine("(PLUNGING FINISH -TOOL CENTER)")
            MySws.WriteLine("(TOOL " + Format(CutterD2, "0.00") + " PAI  REMAINDER " + Format(Nokoshi2, "0.00") + "  INTERVAL " + Format(Pitch2, "0.00") + ")")
            MySws.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + d)
            If G92 = 1 Then
                MySws.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                MySws.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                MySws.WriteLine("G00X0Y0")
            End If
            ' Speed2 and Feed2 are used in both finish files; Feed3 is still used for one-way
            ' retracts.
            MySws.WriteLine("S" + Format(Speed2, "0"))
            MySws.WriteLine("F" + Format(Feed2, "0"))
            MySws.WriteLine("M03")

            For i = 1 To Num                  'データの数訂正要
                Wv = WA(i)                  'Wv（現在処理中の部分の幅）再代入
                Dim kizami_ha As Double = Wv / 2 '刻み幅
                Dim Eda As Double = 0

                If DirCA(i) = "L" Then
                    X1v = XA(i) + CutR2 + Nokoshi2
                    Y1v = YA(i) + kizami_ha
                ElseIf DirCA(i) = "R" Then
                    X1v = XA(i) - CutR2 - Nokoshi2
                    Y1v = YA(i) - kizami_ha
                ElseIf DirCA(i) = "T" Then
                    Y1v = YA(i) - CutR2 - Nokoshi2
                    X1v = XA(i) + kizami_ha
                ElseIf DirCA(i) = "B" Then
                    Y1v = YA(i) + CutR2 + Nokoshi2
                    X1v = XA(i) - kizami_ha
                Else
                    If English = True Then
                        MessageBox.Show("Direction is not L(Left),R(Right),T(Top),B(Bottom).", "Error!")
                    Else
                        MessageBox.Show("方向が L(Left),R(Right),T(Top),B(Bottom) ではありません。", "エラー！")
                    End If
                    Exit Sub
                End If

                Zv = ZA(i)
                L2v = L2A(i)         '仕上取り代L2
                Dim Z2 As Double = Zv - L2v          '一刻みZ

                MySws.WriteLine("(---- FINISH NO." + Format(i, "0") + "  ----)")
                MySws.WriteLine("(" + DirCA(i) + " X" + Format(XA(i), "0.000") + " Y" + Format(YA(i), "0.000") + " Z" + Format(ZA(i), "0.000") + " W" + Format(WA(i), "0.000") + " L2 " + Format(L2A(i), "0.000") + ")")
                MySws.WriteLine("G00X" + Format(X1v, "0.000") + "Y" + Format(Y1v, "0.000"))
                MySws.WriteLine("G00Z" + Format(Zv + 10, "0.000"))
                MySws.WriteLine("G01Z" + Format(Zv, "0.000"))

                IsFirstStep = 0
                ' shift alternates between +1 and -1 in two-way mode: +1 means the next Z move
                ' goes down to Z2, -1 means up to Zv.
                Dim shift As Integer = 1

                While Eda <= Wv

                    If IsFirstStep = 1 Then
                        If DirCA(i) = "L" Then
                            Pv = Y1v - Eda
                            ' In two-way mode no F is written in the edge block, so every move
                            ' runs at Feed2 from the header; in one-way mode F Feed2 is restated
                            ' because the retract leaves Feed3 modal.
                            If Way2 = 1 Then
                                MySws.WriteLine("G01Y" + Format(Pv, "0.000"))
                            Else
                                MySws.WriteLine("G01Y" + Format(Pv, "0.000") + "F" + Format(Feed2, "0"))
                            End If
                        ElseIf DirCA(i) = "R" Then
                            Pv = Y1v + Eda
                            If Way2 = 1 Then
                                MySws.WriteLine("G01Y" + Format(Pv, "0.000"))
                            Else
                                MySws.WriteLine("G01Y" + Format(Pv, "0.000") + "F" + Format(Feed2, "0"))
                            End If
                        ElseIf DirCA(i) = "T" Then
                            Pv = X1v - Eda
                            If Way2 = 1 Then
                                MySws.WriteLine("G01X" + Format(Pv, "0.000"))
                            Else
                                MySws.WriteLine("G01X" + Format(Pv, "0.000") + "F" + Format(Feed2, "0"))
                            End If
                        ElseIf DirCA(i) = "B" Then
                            Pv = X1v + Eda
                            If Way2 = 1 Then
                                MySws.WriteLine("G01X" + Format(Pv, "0.000"))
                            Else
                                MySws.WriteLine("G01X" + Format(Pv, "0.000") + "F" + Format(Feed2, "0"))
                            End If
                        End If
                    Else
                        IsFirstStep = 1
                    End If

                    ' Two-way: each step makes a single Z move, alternately down and up, so the
                    ' moves along the edge run alternately at Z2 and at Zv. Example Wv=4,
                    ' Pitch2=2: down at 0, along to 2 at Z2, up, along to 4 at Zv, down, then the
                    ' end check below brings it back up.
                    If Way2 = 1 Then        '2WAY指定場合
                        If shift > 0 Then
                            MySws.WriteLine("G01Z" + Format(Z2, "0.000"))
                        Else
                            MySws.WriteLine("G01Z" + Format(Zv, "0.000"))
                        End If
                        shift = shift * -1
                    Else                    '1WAY指定場合
                        MySws.WriteLine("G01Z" + Format(Z2, "0.000"))
                        MySws.WriteLine("G01Z" + Format(Zv, "0.000") + "F" + Format(Feed3, "0"))
                    End If

                    If Wv - Eda > Pitch2 Then
                        Eda = Eda + Pitch2
                    ElseIf Wv = Eda Then
                        Eda = Eda + Pitch2
                        ' Reached at the final position; shift at -1 means the last Z move left
                        ' the tool at Z2, so it is fed back to Zv before the rapid retract.
                        If (Way2 = 1 And shift < 0) Then    '2WAY指定場合始点終点一致
                            MySws.WriteLine("G01Z" + Format(Zv, "0.000"))
                        End If
                    Else
                        Eda = Wv
                    End If

                End While

                MySws.WriteLine("G00Z" + Format(RapidZ, "0.000"))

            Next

            MySws.WriteLine("G00X0Y0")
            MySws.WriteLine("M05")
            MySws.WriteLine("M02")
            MySws.WriteLine("%")
            MySws.Close()

            '***********************************************************************
            '上面仕上加工チェックファイル
            '***********************************************************************
            MySws = New StreamWriter(FilePath4)
            MySws.WriteLine("%")
            MySws.WriteLine("(PLUNGING FINISH CHECK -TOOL CENTER)")
            MySws.WriteLine("(TOOL " + Format(CutterD2, "0.00") + " PAI  REMAINDER " + Format(Nokoshi2, "0.00") + "  INTERVAL " + Format(Pitch2, "0.00") + ")")
            MySws.WriteLine("(RAPID MOVE Z HEIGHT " + Format(RapidZ, "0.00") + d)
            If G92 = 1 Then
                MySws.WriteLine("G90G92X0Y0Z" + Format(RapidZ, "0.000"))
            Else
                MySws.WriteLine("G90G00Z" + Format(RapidZ, "0.000"))
                MySws.WriteLine("G00X0Y0")
            End If
            MySws.WriteLine("S" + Format(Speed2, "0"))
            MySws.WriteLine("F" + Format(Feed2, "0"))
            MySws.WriteLine("M03")

            For i = 1 To Num                  'データの数訂正要
                Wv = WA(i)                  'Wv（現在処理中の部分の幅）再代入
                Dim kizami_ha As Double = Wv / 2 '刻み幅
                Dim Eda As Double = 0

                If DirCA(i) = "L" Then
                    X1v = XA(i) + CutR2 + Nokoshi2
                    Y1v = YA(i) + kizami_ha
                ElseIf DirCA(i) = "R" Then
                    X1v = XA(i) - CutR2 - Nokoshi2
                    Y1v = YA(i) - kizami_ha
                ElseIf DirCA(i) = "T" Then
                    Y1v = YA(i) - CutR2 - Nokoshi2
                    X1v = XA(i) + kizami_ha
                ElseIf DirCA(i) = "B" Then
                    Y1v = YA(i) + CutR2 + Nokoshi2
                    X1v = XA(i) - kizami_ha
                Else
                    If English = True Then
                        MessageBox.Show("Direction is not L(Left),R(Right),T(Top),B(Bottom).", "Error!")
                    Else
                        MessageBox.Show("方向が L(Left),R(Right),T(Top),B(Bottom) ではありません。", "エラー！")
                    End If
                    Exit Sub
                End If

                ' Xk and Yk start at the start point; in two-way mode one of them is moved by
                ' Pitch2 to mark where the test cut at Z2 ends.
                Dim Xk As Double = X1v
                Dim Yk As Double = Y1v
                Zv = ZA(i)
                L2v = L2A(i)         '仕上取り代L2
                Dim Z2 As Double = Zv - L2v          '一刻みZ

                MySws.WriteLine("(---- FINISH CHECK NO." + Format(i, "0") + "  ----)")
                MySws.WriteLine("(" + DirCA(i) + " X" + Format(XA(i), "0.000") + " Y" + Format(YA(i), "0.000") + " Z" + Format(ZA(i), "0.000") + " W" + Format(WA(i), "0.000") + " L2 " + Format(L2A(i), "0.000") + ")")
                MySws.WriteLine("G00X" + Format(X1v, "0.000") + "Y" + Format(Y1v, "0.000"))
                MySws.WriteLine("G00Z" + Format(Zv + 10, "0.000"))
                MySws.WriteLine("G01Z" + Format(Zv, "0.000"))

                IsFirstStep = 0

                While Eda <= Wv

                    If IsFirstStep = 1 Then
                        If DirCA(i) = "L" Then
                            Pv = Y1v - Eda
                            MySws.WriteLine("G01Y" + Format(Pv, "0.000"))
                        ElseIf DirCA(i) = "R" Then
                            Pv = Y1v + Eda
                            MySws.WriteLine("G01Y" + Format(Pv, "0.000"))
                        ElseIf DirCA(i) = "T" Then
                            Pv = X1v - Eda
                            MySws.WriteLine("G01X" + Format(Pv, "0.000"))
                        ElseIf DirCA(i) = "B" Then
                            Pv = X1v + Eda
                            MySws.WriteLine("G01X" + Format(Pv, "0.000"))
                        End If
                    Else
                        ' Same ZFchange shift as in the roughing check, with the start point
                        ' computed from CutR2 and Nokoshi2.
                        If DirCA(i) = "L" Then
                            Pv = X1v + ZFchange
                            MySws.WriteLine("G01X" + Format(Pv, "0.000"))
                        ElseIf DirCA(i) = "R" Then
                            Pv = X1v - ZFchange
                            MySws.WriteLine("G01X" + Format(Pv, "0.000"))
                        ElseIf DirCA(i) = "T" Then
                            Pv = Y1v - ZFchange
                            MySws.WriteLine("G01Y" + Format(Pv, "0.000"))
                        ElseIf DirCA(i) = "B" Then
                            Pv = Y1v + ZFchange
                            MySws.WriteLine("G01Y" + Format(Pv, "0.000"))
                        End If

                        ' Two-way test: plunge to Z2, feed one Pitch2 along the edge at that
                        ' depth, rise to Zv, then move back along the perpendicular axis to the
                        ' start line at Xk/Yk.
                        If Way2 = 1 Then            '2WAY指定場合
                            MySws.WriteLine("G01Z" + Format(Z2, "0.000"))
                            If DirCA(i) = "L" Then
                                Yk = Y1v - Pitch2
                                MySws.WriteLine("G01Y" + Format(Yk, "0.000"))
                            ElseIf DirCA(i) = "R" Then
                                Yk = Y1v + Pitch2
                                MySws.WriteLine("G01Y" + Format(Yk, "0.000"))
                            ElseIf DirCA(i) = "T" Then
                                Xk = X1v - Pitch2
                                MySws.WriteLine("G01X" + Format(Xk, "0.000"))
                            ElseIf DirCA(i) = "B" Then
                                Xk = X1v + Pitch2
                                MySws.WriteLine("G01X" + Format(Xk, "0.000"))
                            End If
                            MySws.WriteLine("G01Z" + Format(Zv, "0.000"))
                            MySws.WriteLine("G01X" + Format(Xk, "0.000") + "Y" + Format(Yk, "0.000"))
                            ' Eda is advanced here and again by the stepping below, so the trace
                            ' resumes one step further on. Example Wv=10, Pitch2=3: the test cut
                            ' ends at 3, and the trace continues at 6, 9 and 10.
                            Eda = Eda + Pitch2
                        Else                        '1WAY指定場合
                            ' The one-way test matches the roughing check: optional stop at Z2,
                            ' spindle restart, retract at Feed3, then return to the start at
                            ' Feed2.
                            MySws.WriteLine("G01Z" + Format(Z2, "0.000"))
                            MySws.WriteLine("M01")
                            MySws.WriteLine("M03")
                            MySws.WriteLine("G01Z" + Format(Zv, "0.000") + "F" + Format(Feed3, "0"))
                            MySws.WriteLine("G01X" + Format(X1v, "0.000") + "Y" + Format(Y1v, "0.000") + "F" + Format(Feed2, "0"))
                        End If
                        IsFirstStep = 1
                    End If

                    ' Stepping with Pitch2, clamped to Wv at the end in the same way as the
                    ' roughing loops.
                    If Wv - Eda > Pitch2 Then
                        Eda = Eda + Pitch2
                    ElseIf Wv = Eda Then
                        Eda = Eda + Pitch2
                    Else
                        Eda = Wv
                    End If

                End While

                MySws.WriteLine("G00Z" + Format(RapidZ, "0.000"))

            Next

            MySws.WriteLine("G00X0Y0")
            MySws.WriteLine("M05")
            MySws.WriteLine("M02")
            MySws.WriteLine("%")
            MySws.Close()

            ' Shown only after all four files have been written and closed.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception                    'データファイル書きエラー処理(2)
            ' The exception text is shown as it is, whatever the English setting.
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub

End Class
