' Turns a list of cut entries (the parallel arrays AngA, XA, YA, ZA, W1A, W2A, W3A, APA, L1A, L2A,
' indexed 1 to Num) into four NC programs: roughing, roughing check, finishing and finishing
' check. For each entry the same four corner points P1 to P4 are built, passed through
' Rot3DP/gorot and offset by bxy, then emitted as G00/G01 moves. The entries go through the
' transform once per program. The roughing pair uses CutR, Nokoshi, Speed, Feed and ZFchange2, and
' the finishing pair uses CutR2, Nokoshi2, Speed2, Feed2, Feed3, Kaisu and ZFchange. Form state
' such as FilePath, RapidZ and G92 must already be set, and Analysis(1) must succeed before
' anything is written.
Partial Public Class FormNanameC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes all four programs in a fixed order: roughing, roughing check, finishing, finishing
    ''' check. The check programs reuse the j value left by the program before them, so that order
    ''' matters.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim i As Integer
        Dim k As Integer
        Dim n As Integer
        Dim j As Double
        Dim xp(4) As Double
        Dim yp(4) As Double
        Dim Z0 As Double
        Dim Z1 As Double
        Dim Z2 As Double
        Dim rc(6) As Integer
        Dim ag(6) As Double
        Dim P1(3) As Double
        Dim P2(3) As Double
        Dim P3(3) As Double
        Dim P4(3) As Double

        Try

            ' Nothing is written unless Analysis(1) returns True.
            If Not Analysis(1) Then Exit Sub

            ' One OK/Cancel prompt covers all four outputs: if any one of the files exists, Cancel
            ' aborts the whole run and OK overwrites every one.
            If IO.File.Exists(FilePath) Or IO.File.Exists(FilePath2) Or IO.File.Exists(FilePath3) Or IO.File.Exists(FilePath4) Then
                If English Then
                    If MessageBox.Show("Files are already exist.  Over Write? ", "Confirmation", _
                                       MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", _
                                       MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                End If
            End If

            ' rc is set once here and passed unchanged to every Rot3DP call in all four loops;
            ' only ag(1) changes per entry.
            rc(1) = 1 : rc(2) = 0

            'ROUGH CUT ROUGHING
            Dim swR As New IO.StreamWriter(FilePath)
            swR.WriteLine("%")
            swR.WriteLine("(DIAGONAL CUT ROUGHING -TOOL CENTER)")
            swR.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & "  Z DOWN " & Format(Pitch, "0.00") & ")")
            swR.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE " & Format(ZFchange2, "0.00") & " UP)")
            ' When G92 = 1 the current position is declared as X0 Y0 at Z RapidZ. Otherwise the
            ' program assumes absolute zero is already set and rapids to RapidZ, then to X0 Y0.
            If G92 = 1 Then
                swR.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swR.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swR.WriteLine("G00X0Y0")
            End If
            swR.WriteLine("S" & Format(Speed, "0"))
            swR.WriteLine("F" & Format(Feed, "0"))
            swR.WriteLine("M03")

            ' j sets how far below YA+W3A the last point P4 lies. It is the tool radius plus the
            ' remainder plus 5.
            j = CutR + Nokoshi + 5

            For k = 1 To Num

                ' bxy must hold this entry's XA, YA and 0 before Rot3DP is called, because the
                ' transformed points are later offset by bxy.
                ag(1) = AngA(k)
                bxy(1) = XA(k)
                bxy(2) = YA(k)
                bxy(3) = 0
                Call Rot3DP(rc, ag)

                ' The path is P1 (entry point, inset by APA in X and Y) to P2 (X at W2, Y pulled
                ' back by radius plus remainder) to P3 (same Y, X at W1) to P4 (X at W1, Y pulled
                ' back by j). Example before gorot: XA=10, YA=20, W1=30, W2=5, W3=8, AP=2, CutR=3,
                ' Nokoshi=0.5 gives j=8.5, P1=(13,26), P2=(15,24.5), P3=(40,24.5), P4=(40,19.5).
                P1(1) = XA(k) + W2A(k) - APA(k)
                P1(2) = YA(k) + W3A(k) - APA(k)
                P2(1) = XA(k) + W2A(k)
                P2(2) = YA(k) + W3A(k) - CutR - Nokoshi
                P3(1) = XA(k) + W1A(k)
                P3(2) = P2(2)
                P4(1) = XA(k) + W1A(k)
                P4(2) = YA(k) + W3A(k) - j

                ' gorot is applied to each point array in place; only elements 1 and 2 of the
                ' result are used below, added to bxy.
                gorot(P1)
                gorot(P2)
                gorot(P3)
                gorot(P4)

                xp(1) = bxy(1) + P1(1)
                yp(1) = bxy(2) + P1(2)

                xp(2) = bxy(1) + P2(1)
                yp(2) = bxy(2) + P2(2)

                xp(3) = bxy(1) + P3(1)
                yp(3) = bxy(2) + P3(2)

                xp(4) = bxy(1) + P4(1)
                yp(4) = bxy(2) + P4(2)

                ' Z1 is the final depth and Z2 the first pass depth, clamped so a Pitch larger
                ' than L1 still gives one pass at Z1.
                Zv = ZA(k)
                L1v = L1A(k)
                Z1 = Zv - L1v
                Z2 = Zv - Pitch
                If Z2 < Z1 Then Z2 = Z1

                swR.WriteLine("(---- ROUGH NO." & Format(k, "0") & "  ----)")
                swR.WriteLine("(ANG " & Format(AngA(k), "0.000") & " X" & Format(XA(k), "0.000") & " Y" & Format(YA(k), "0.000") & " Z" & Format(ZA(k), "0.000") & " W1 " & Format(W1A(k), "0.000") & " W2 " & Format(W2A(k), "0.000") & " W3 " & Format(W3A(k), "0.000") & " AP " & Format(APA(k), "0.000") & " L1 " & Format(L1A(k), "0.000") & ")")

                ' The tool rapids over P1 first. With ZFchange2 > 0 it rapids to ZFchange2 above
                ' the top and feeds the rest of the way; otherwise it rapids straight to the top
                ' Zv.
                swR.WriteLine("G00X" & Format(xp(1), "0.000") & "Y" & Format(yp(1), "0.000"))
                If ZFchange2 > 0 Then
                    Z0 = Zv + ZFchange2
                    swR.WriteLine("G00Z" & Format(Z0, "0.000"))
                    swR.WriteLine("G01Z" & Format(Zv, "0.000"))
                Else
                    swR.WriteLine("G00Z" & Format(Zv, "0.000"))
                End If


                ' Each loop pass cuts one layer at Z2. Example: Zv=0, L1=2.5, Pitch=1 gives
                ' Z1=-2.5 and passes at -1, -2 and -2.5; after the -2.5 pass Z2 drops to -3.5 and
                ' the loop ends. With L1=0 there is a single pass at Zv.
                n = 0
                Do Until Z1 > Z2
                    ' On the first layer the tool is already over P1, so it only plunges. Later
                    ' layers feed back from P4 to P1 while descending in the same move.
                    If n = 0 Then
                        swR.WriteLine("G01Z" & Format(Z2, "0.000"))
                        n = 1
                    Else
                        swR.WriteLine("G01X" & Format(xp(1), "0.000") & "Y" & Format(yp(1), "0.000") & "Z" & Format(Z2, "0.000"))

                    End If
                    swR.WriteLine("G01X" & Format(xp(2), "0.000") & "Y" & Format(yp(2), "0.000"))
                    swR.WriteLine("G01X" & Format(xp(3), "0.000") & "Y" & Format(yp(3), "0.000"))
                    swR.WriteLine("G01X" & Format(xp(4), "0.000") & "Y" & Format(yp(4), "0.000"))
                    ' Full Pitch steps are taken while more than Pitch remains, then one partial
                    ' step lands exactly on Z1. Once Z2 equals Z1, stepping past it makes Z1 > Z2
                    ' and ends the loop.
                    If (Z2 - Z1) > Pitch Then
                        Z2 = Z2 - Pitch
                    ElseIf Z2 = Z1 Then
                        Z2 = Z2 - Pitch
                    Else
                        Z2 = Z1
                    End If
                Loop

                ' Every entry ends with a rapid up to RapidZ, so the next entry's G00 over P1
                ' happens at clearance height.
                swR.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next

            ' The trailer returns to X0 Y0, stops the spindle (M05) and ends the program (M02).
            swR.WriteLine("G00X0Y0")
            swR.WriteLine("M05")
            swR.WriteLine("M02")
            swR.WriteLine("%")
            swR.Close()

            'ROUGH CUT CHECK
            Dim swR2 As New IO.StreamWriter(FilePath3)
            ' The check program computes the same roughing geometry. It pauses at depths and
            ' traces the outline at the top height instead of cutting layers.
            swR2.WriteLine("%")
            swR2.WriteLine("(DIAGONAL ROUGHING CHECK -TOOL CENTER)")
            swR2.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & "  Z DOWN " & Format(Pitch, "0.00") & ")")
            swR2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE " & Format(ZFchange2, "0.00") & " UP)")

            If G92 = 1 Then
                swR2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swR2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swR2.WriteLine("G00X0Y0")
            End If

            swR2.WriteLine("S" & Format(Speed, "0"))
            swR2.WriteLine("F" & Format(Feed, "0"))
            swR2.WriteLine("M03")

            ' j is not recomputed here; it still holds the roughing value from the first loop.
            For k = 1 To Num

                ag(1) = AngA(k)
                bxy(1) = XA(k)
                bxy(2) = YA(k)
                bxy(3) = 0
                Call Rot3DP(rc, ag)

                P1(1) = XA(k) + W2A(k) - APA(k)
                P1(2) = YA(k) + W3A(k) - APA(k)
                P2(1) = XA(k) + W2A(k)
                P2(2) = YA(k) + W3A(k) - CutR - Nokoshi
                P3(1) = XA(k) + W1A(k)
                P3(2) = P2(2)
                P4(1) = XA(k) + W1A(k)
                P4(2) = YA(k) + W3A(k) - j

                gorot(P1)
                gorot(P2)
                gorot(P3)
                gorot(P4)

                xp(1) = bxy(1) + P1(1)
                yp(1) = bxy(2) + P1(2)

                xp(2) = bxy(1) + P2(1)
                yp(2) = bxy(2) + P2(2)

                xp(3) = bxy(1) + P3(1)
                yp(3) = bxy(2) + P3(2)

                xp(4) = bxy(1) + P4(1)
                yp(4) = bxy(2) + P4(2)

                Zv = ZA(k)
                L1v = L1A(k)
                Z1 = Zv - L1v
                Z2 = Zv - Pitch
                If Z2 < Z1 Then Z2 = Z1

                swR2.WriteLine("(---- ROUGH CHECK NO." & Format(k, "0") & "  ----)")
                swR2.WriteLine("(ANG " & Format(AngA(k), "0.000") & " X" & Format(XA(k), "0.000") & " Y" & Format(YA(k), "0.000") & " Z" & Format(ZA(k), "0.000") & " W1 " & Format(W1A(k), "0.000") & " W2 " & Format(W2A(k), "0.000") & " W3 " & Format(W3A(k), "0.000") & " AP " & Format(APA(k), "0.000") & " L1 " & Format(L1A(k), "0.000") & ")")

                swR2.WriteLine("G00X" & Format(xp(1), "0.000") & "Y" & Format(yp(1), "0.000"))
                If ZFchange2 > 0 Then
                    Z0 = Zv + ZFchange2
                    swR2.WriteLine("G00Z" & Format(Z0, "0.000"))
                    swR2.WriteLine("G01Z" & Format(Zv, "0.000"))
                Else
                    swR2.WriteLine("G00Z" & Format(Zv, "0.000"))
                End If

                ' Only the first entry also pauses at the first-layer depth Z2, so the step depth
                ' can be checked once.
                If k = 1 Then
                    swR2.WriteLine("G01Z" & Format(Z2, "0.000"))
                    swR2.WriteLine("M01")
                    swR2.WriteLine("M03")
                End If

                ' Every entry pauses at the final depth Z1 over P1. M03 follows each M01 so the
                ' spindle-start command is given again before motion resumes.
                swR2.WriteLine("G01Z" & Format(Z1, "0.000"))
                swR2.WriteLine("M01")
                swR2.WriteLine("M03")
                ' After the depth check the tool rises to the top Zv and traces P2, P3, P4 there,
                ' showing the outline without cutting to depth.
                swR2.WriteLine("G00Z" & Format(Zv, "0.000"))

                swR2.WriteLine("G01X" & Format(xp(2), "0.000") & "Y" & Format(yp(2), "0.000"))
                swR2.WriteLine("G01X" & Format(xp(3), "0.000") & "Y" & Format(yp(3), "0.000"))
                swR2.WriteLine("G01X" & Format(xp(4), "0.000") & "Y" & Format(yp(4), "0.000"))

                swR2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next

            swR2.WriteLine("G00X0Y0")
            swR2.WriteLine("M05")
            swR2.WriteLine("M02")
            swR2.WriteLine("%")
            swR2.Close()

            '仕上げ削り

            Dim sw As New IO.StreamWriter(FilePath2)
            ' The finishing program uses the second tool set (CutterD2, Speed2, Feed2) and
            ' ZFchange for the approach.
            sw.WriteLine("%")
            sw.WriteLine("(DIAGONAL CUT FINISH -TOOL CENTER)")
            sw.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & "  FINISH " & Format(Kaisu, "0") & " TIMES)")
            sw.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE " & Format(ZFchange, "0.00") & " UP)")

            If G92 = 1 Then
                sw.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw.WriteLine("G00X0Y0")
            End If

            sw.WriteLine("S" & Format(Speed2, "0"))
            sw.WriteLine("F" & Format(Feed2, "0"))
            sw.WriteLine("M03")

            ' j is recomputed from CutR2 and Nokoshi2; the finishing check further down relies on
            ' this value.
            j = CutR2 + Nokoshi2 + 5
            For k = 1 To Num

                ag(1) = AngA(k)
                bxy(1) = XA(k)
                bxy(2) = YA(k)
                bxy(3) = 0
                Call Rot3DP(rc, ag)

                P1(1) = XA(k) + W2A(k) - APA(k)
                P1(2) = YA(k) + W3A(k) - APA(k)
                P2(1) = XA(k) + W2A(k)
                P2(2) = YA(k) + W3A(k) - CutR2 - Nokoshi2
                P3(1) = XA(k) + W1A(k)
                P3(2) = P2(2)
                P4(1) = XA(k) + W1A(k)
                P4(2) = YA(k) + W3A(k) - j

                gorot(P1)
                gorot(P2)
                gorot(P3)
                gorot(P4)

                xp(1) = bxy(1) + P1(1)
                yp(1) = bxy(2) + P1(2)

                xp(2) = bxy(1) + P2(1)
                yp(2) = bxy(2) + P2(2)

                xp(3) = bxy(1) + P3(1)
                yp(3) = bxy(2) + P3(2)

                xp(4) = bxy(1) + P4(1)
                yp(4) = bxy(2) + P4(2)

                Zv = ZA(k)
                L2v = L2A(k)
                ' Finishing goes straight to the full depth Z1 = Zv - L2A with no Pitch layers.
                Z1 = Zv - L2v

                sw.WriteLine("(---- FINISH NO." & Format(k, "0") & "  ----)")
                sw.WriteLine("(ANG " & Format(AngA(k), "0.000") & " X" & Format(XA(k), "0.000") & " Y" & Format(YA(k), "0.000") & " Z" & Format(ZA(k), "0.000") & " W1 " & Format(W1A(k), "0.000") & " W2 " & Format(W2A(k), "0.000") & " W3 " & Format(W3A(k), "0.000") & " AP " & Format(APA(k), "0.000") & " L2 " & Format(L2A(k), "0.000") & ")")

                sw.WriteLine("G00X" & Format(xp(1), "0.000") & "Y" & Format(yp(1), "0.000"))
                ' The approach targets Z1 directly, so the optional G00/G01 split happens ZFchange
                ' above the final depth rather than above the top.
                If ZFchange > 0 Then
                    Z0 = Z1 + ZFchange
                    sw.WriteLine("G00Z" & Format(Z0, "0.000"))
                    sw.WriteLine("G01Z" & Format(Z1, "0.000"))
                Else
                    sw.WriteLine("G00Z" & Format(Z1, "0.000"))
                End If
                ' The outline is traced Kaisu times at the same depth. Example: Kaisu=3 gives
                ' three traces and two returns to P1. Kaisu=0 emits no cutting moves, only the
                ' approach and the retract.
                For i = 1 To Kaisu
                    ' F is written on the first move of each trace because the return move below
                    ' switches the modal feed to Feed3.
                    sw.WriteLine("G01X" & Format(xp(2), "0.000") & "Y" & Format(yp(2), "0.000") & "F" & Format(Feed2, "0"))
                    sw.WriteLine("G01X" & Format(xp(3), "0.000") & "Y" & Format(yp(3), "0.000"))
                    sw.WriteLine("G01X" & Format(xp(4), "0.000") & "Y" & Format(yp(4), "0.000"))
                    If i < Kaisu Then
                        ' The return to P1 between traces uses Feed3. It is skipped after the last
                        ' trace so the retract follows straight from P4.
                        sw.WriteLine("G01X" & Format(xp(1), "0.000") & "Y" & Format(yp(1), "0.000") & "F" & Format(Feed3, "0"))
                    End If
                Next

                sw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next

            sw.WriteLine("G00X0Y0")
            sw.WriteLine("M05")
            sw.WriteLine("M02")
            sw.WriteLine("%")
            sw.Close()

            '仕上げ削りチェック

            Dim sw2 As New IO.StreamWriter(FilePath4)
            ' The finishing check mirrors the finishing geometry and the approach to Z1, then
            ' pauses and traces the outline at the top height.
            sw2.WriteLine("%")
            sw2.WriteLine("(DIAGONAL FINISH CHECK -TOOL CENTER)")
            sw2.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & "  FINISH " & Format(Kaisu, "0") & " TIMES)")
            sw2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE " & Format(ZFchange, "0.00") & " UP)")

            If G92 = 1 Then
                sw2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw2.WriteLine("G00X0Y0")
            End If

            sw2.WriteLine("S" & Format(Speed2, "0"))
            sw2.WriteLine("F" & Format(Feed2, "0"))
            sw2.WriteLine("M03")

            ' j here is the finishing value computed before the finishing loop.
            For k = 1 To Num

                ag(1) = AngA(k)
                bxy(1) = XA(k)
                bxy(2) = YA(k)
                bxy(3) = 0
                Call Rot3DP(rc, ag)

                P1(1) = XA(k) + W2A(k) - APA(k)
                P1(2) = YA(k) + W3A(k) - APA(k)
                P2(1) = XA(k) + W2A(k)
                P2(2) = YA(k) + W3A(k) - CutR2 - Nokoshi2
                P3(1) = XA(k) + W1A(k)
                P3(2) = P2(2)
                P4(1) = XA(k) + W1A(k)
                P4(2) = YA(k) + W3A(k) - j

                gorot(P1)
                gorot(P2)
                gorot(P3)
                gorot(P4)

                xp(1) = bxy(1) + P1(1)
                yp(1) = bxy(2) + P1(2)

                xp(2) = bxy(1) + P2(1)
                yp(2) = bxy(2) + P2(2)

                xp(3) = bxy(1) + P3(1)
                yp(3) = bxy(2) + P3(2)

                xp(4) = bxy(1) + P4(1)
                yp(4) = bxy(2) + P4(2)

                Zv = ZA(k)
                L2v = L2A(k)
                Z1 = Zv - L2v

                sw2.WriteLine("(---- FINISH CHECK NO." & Format(k, "0") & "  ----)")
                sw2.WriteLine("(ANG " & Format(AngA(k), "0.000") & " X" & Format(XA(k), "0.000") & " Y" & Format(YA(k), "0.000") & " Z" & Format(ZA(k), "0.000") & " W1 " & Format(W1A(k), "0.000") & " W2 " & Format(W2A(k), "0.000") & " W3 " & Format(W3A(k), "0.000") & " AP " & Format(APA(k), "0.000") & " L2 " & Format(L2A(k), "0.000") & ")")

                sw2.WriteLine("G00X" & Format(xp(1), "0.000") & "Y" & Format(yp(1), "0.000"))
                If ZFchange > 0 Then
                    Z0 = Z1 + ZFchange
                    sw2.WriteLine("G00Z" & Format(Z0, "0.000"))
                    sw2.WriteLine("G01Z" & Format(Z1, "0.000"))
                Else
                    sw2.WriteLine("G00Z" & Format(Z1, "0.000"))
                End If
                ' A single pause at the finish depth, then a rapid up to Zv so P2, P3, P4 are
                ' traced at the top.
                sw2.WriteLine("M01")
                sw2.WriteLine("M03")
                sw2.WriteLine("G00Z" & Format(Zv, "0.000"))
                sw2.WriteLine("G01X" & Format(xp(2), "0.000") & "Y" & Format(yp(2), "0.000"))
                sw2.WriteLine("G01X" & Format(xp(3), "0.000") & "Y" & Format(yp(3), "0.000"))
                sw2.WriteLine("G01X" & Format(xp(4), "0.000") & "Y" & Format(yp(4), "0.000"))

                sw2.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next

            sw2.WriteLine("G00X0Y0")
            sw2.WriteLine("M05")
            sw2.WriteLine("M02")
            sw2.WriteLine("%")
            sw2.Close()


            ' The completion message is reached only if all four files were written without an
            ' exception.
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If


        Catch ex As Exception
            ' Any failure in analysis, file creation or writing is reported here, and no later
            ' file in the sequence is written.
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        ' The dialog opens at the folder currently typed in txtDir. txtDir is replaced only when
        ' the user confirms with OK.
        FolderBrowserDialog1.SelectedPath = txtDir.Text

        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' Closes this form only.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub

End Class
