' Builds four CNC G-code text files for Num diagonal cut entries when the execute button is
' clicked: a stepped-depth roughing program, a roughing check, a multi-pass finishing program and
' a finishing check. Each entry's angle, position and widths from the shared arrays AngA, XA, YA,
' W1A, W2A, W3A and APA become four XY points (approach, contour start, contour end, exit). The
' points go through rot3dp and gorot and are then written as a G41/G40 cutter-compensated contour.
' Analysis(1) must return True before anything is written. The shared fields bxy, Zv, L1v and L2v
' are overwritten for every entry of every file.
Imports System.IO

Partial Public Class FormNaname
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the files in a fixed order: FilePath, FilePath3, FilePath2, then FilePath4. Any
    ''' exception stops the sequence, so files written before the failure stay on disk and later
    ''' ones are not produced.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim i, ii, k As Integer
        Dim ck As Double
        ' All arrays are used from index 1. Index 0 is never read, and only elements 1 and 2 of
        ' the point arrays are assigned here.
        Dim BX(4), BY(4), ZF, z1, z2 As Double
        Dim ia(6) As Integer
        Dim AG(6) As Double
        Dim p(3), u(3), x0(3), w(3) As Double

        Try

            ' Nothing is written unless Analysis(1) returns True.
            If Analysis(1) = False Then
                Exit Sub
            End If

            ' One prompt covers all four output paths. If any of them exists and the user cancels,
            ' none of the files is touched.
            If File.Exists(FilePath) = True _
            Or File.Exists(FilePath2) = True _
            Or File.Exists(FilePath3) = True _
            Or File.Exists(FilePath4) = True Then
                If English = False Then
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("Files are already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If

            End If

            ' ia stays fixed for every entry. Only AG(1) changes per entry before each rot3dp
            ' call.
            ia(1) = 1 : ia(2) = 0
            ' Roughing program header: the comment lines record the tool diameter, D register,
            ' step-down pitch, rapid height and slow-approach clearance.
            Dim objWriter As New System.IO.StreamWriter(FilePath)
            objWriter.WriteLine("%")
            objWriter.WriteLine("(DIAGONAL CUT ROUGHING -OFFSET)")
            objWriter.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & "  Z DOWN " & Format(Pitch, "0.00") & ")")
            objWriter.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE " & Format(ZFchange2, "0.00") & " UP)")
            ' With G92 = 1 the current position is declared as X0 Y0 at RapidZ. Otherwise the tool
            ' moves in absolute mode to RapidZ first and then to X0 Y0, so the XY move happens at
            ' safe height.
            If G92 = 1 Then
                objWriter.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                objWriter.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                objWriter.WriteLine("G00X0Y0")
            End If
            ' Spindle speed and feed are modal, so the contour moves below inherit this F.
            objWriter.WriteLine("S" & Format(Speed, "0"))
            objWriter.WriteLine("F" & Format(Feed, "0"))
            objWriter.WriteLine("M03")

            ' ck is how far the exit point lies below the contour line in Y, before gorot. It is
            ' the roughing cutter radius plus 5. The finish section recomputes it from CutR2.
            ck = CutR + 5

            For i = 1 To Num

                ' bxy is set to this entry's X, Y before rot3dp and gorot. Its values are then
                ' added to each processed point to give BX/BY.
                AG(1) = AngA(i)
                bxy(1) = XA(i) : bxy(2) = YA(i) : bxy(3) = 0
                rot3dp(ia, AG)

                ' Example before gorot, with X=0, Y=0, W1=50, W2=10, W3=20, AP=5, CutR=3 (ck=8):
                ' x0=(5,15), w=(10,20), p=(50,20), u=(50,12). The approach x0 sits AP back from w
                ' on both axes, and p shares w's Y.
                x0(1) = XA(i) + W2A(i) - APA(i) : x0(2) = YA(i) + W3A(i) - APA(i)
                w(1) = XA(i) + W2A(i) : w(2) = YA(i) + W3A(i)
                p(1) = XA(i) + W1A(i) : p(2) = YA(i) + W3A(i)
                u(1) = XA(i) + W1A(i) : u(2) = YA(i) + W3A(i) - ck

                gorot(x0)
                gorot(w)
                gorot(p)
                gorot(u)

                BX(1) = bxy(1) + x0(1) : BY(1) = bxy(2) + x0(2)
                BX(2) = bxy(1) + w(1) : BY(2) = bxy(2) + w(2)
                BX(3) = bxy(1) + p(1) : BY(3) = bxy(2) + p(2)
                BX(4) = bxy(1) + u(1) : BY(4) = bxy(2) + u(2)

                Zv = ZA(i)
                L1v = L1A(i)

                ' z1 is the final depth and z2 the first pass depth. Example with Zv=0, L1=5,
                ' Pitch=2: z1=-5, z2=-2.
                z1 = Zv - L1v
                z2 = Zv - Pitch
                ' If L1 is no deeper than one pitch, the first pass goes straight to z1, and there
                ' is exactly one pass.
                If z2 < z1 Then
                    z2 = z1
                End If

                objWriter.WriteLine("(---- ROUGH NO." & Format(i, "0") & "  ----)")
                objWriter.WriteLine("(ANG " & Format(AngA(i), "0.000") & " X" & Format(XA(i), "0.000") & " Y" & Format(YA(i), "0.000") & " Z" & Format(ZA(i), "0.000") & " W1 " & Format(W1A(i), "0.000") & " W2 " & Format(W2A(i), "0.000") & " W3 " & Format(W3A(i), "0.000") & " AP " & Format(APA(i), "0.000") & " L1 " & Format(L1A(i), "0.000") & ")")
                objWriter.WriteLine("G00X" & Format(BX(1), "0.000") & "Y" & Format(BY(1), "0.000"))
                ' A positive ZFchange2 rapids only to ZFchange2 above Zv and feeds the rest of the
                ' way down. Zero or negative rapids directly to Zv.
                If ZFchange2 > 0 Then
                    ZF = Zv + ZFchange2
                    objWriter.WriteLine("G00Z" & Format(ZF, "0.000"))
                    objWriter.WriteLine("G01Z" & Format(Zv, "0.000"))
                Else
                    objWriter.WriteLine("G00Z" & Format(Zv, "0.000"))
                End If
                ' ii marks the first pass. That pass only plunges at BX(1), while later passes
                ' feed back to BX(1) at the new depth.
                ii = 0
                Do While z1 <= z2
                    If ii = 0 Then
                        objWriter.WriteLine("G01Z" & Format(z2, "0.000"))
                        ii = 1
                    Else
                        objWriter.WriteLine("G01X" & Format(BX(1), "0.000") & "Y" & Format(BY(1), "0.000") & "Z" & Format(z2, "0.000"))
                    End If
                    objWriter.WriteLine("G01G41X" & Format(BX(2), "0.000") & "Y" & Format(BY(2), "0.000") & "D" & Format(DNo, "0"))
                    objWriter.WriteLine("G01X" & Format(BX(3), "0.000") & "Y" & Format(BY(3), "0.000"))
                    objWriter.WriteLine("G01G40X" & Format(BX(4), "0.000") & "Y" & Format(BY(4), "0.000"))
                    ' Step-down rule, continuing the example: passes run at -2 and -4. Then the
                    ' gap of 1 is under Pitch, so z2 snaps to -5 for a last pass. On the next
                    ' check z2 equals z1, so it drops to -7 and the loop ends after three passes.
                    If z2 - z1 > Pitch Then
                        z2 = z2 - Pitch
                    ElseIf z2 = z1 Then
                        z2 = z2 - Pitch
                    Else
                        z2 = z1
                    End If
                Loop
                ' Retract to RapidZ between entries so the next G00 XY move is at safe height.
                objWriter.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next i

            ' Program end: return to X0 Y0, stop the spindle (M05) and end the program (M02).
            objWriter.WriteLine("G00X0Y0")
            objWriter.WriteLine("M05")
            objWriter.WriteLine("M02")
            objWriter.WriteLine("%")
            objWriter.Close()


            ' The roughing check reuses the roughing geometry and header but cuts no depth passes.
            objWriter = New System.IO.StreamWriter(FilePath3)
            objWriter.WriteLine("%")
            objWriter.WriteLine("(DIAGONAL ROUGHING CHECK -OFFSET)")
            objWriter.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  D" & Format(DNo, "0") & "  Z DOWN " & Format(Pitch, "0.00") & ")")
            objWriter.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE " & Format(ZFchange2, "0.00") & " UP)")
            If G92 = 1 Then
                objWriter.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                objWriter.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                objWriter.WriteLine("G00X0Y0")
            End If
            objWriter.WriteLine("S" & Format(Speed, "0"))
            objWriter.WriteLine("F" & Format(Feed, "0"))
            objWriter.WriteLine("M03")

            For i = 1 To Num

                AG(1) = AngA(i)
                bxy(1) = XA(i) : bxy(2) = YA(i) : bxy(3) = 0
                rot3dp(ia, AG)

                x0(1) = XA(i) + W2A(i) - APA(i) : x0(2) = YA(i) + W3A(i) - APA(i)
                w(1) = XA(i) + W2A(i) : w(2) = YA(i) + W3A(i)
                p(1) = XA(i) + W1A(i) : p(2) = YA(i) + W3A(i)
                u(1) = XA(i) + W1A(i) : u(2) = YA(i) + W3A(i) - ck

                gorot(x0)
                gorot(w)
                gorot(p)
                gorot(u)

                BX(1) = bxy(1) + x0(1) : BY(1) = bxy(2) + x0(2)
                BX(2) = bxy(1) + w(1) : BY(2) = bxy(2) + w(2)
                BX(3) = bxy(1) + p(1) : BY(3) = bxy(2) + p(2)
                BX(4) = bxy(1) + u(1) : BY(4) = bxy(2) + u(2)

                Zv = ZA(i)
                L1v = L1A(i)

                z1 = Zv - L1v
                z2 = Zv - Pitch
                If z2 < z1 Then
                    z2 = z1
                End If

                objWriter.WriteLine("(---- ROUGH CHECK NO." & Format(i, "0") & "  ----)")
                objWriter.WriteLine("(ANG " & Format(AngA(i), "0.000") & " X" & Format(XA(i), "0.000") & " Y" & Format(YA(i), "0.000") & " Z" & Format(ZA(i), "0.000") & " W1 " & Format(W1A(i), "0.000") & " W2 " & Format(W2A(i), "0.000") & " W3 " & Format(W3A(i), "0.000") & " AP " & Format(APA(i), "0.000") & " L1 " & Format(L1A(i), "0.000") & ")")
                objWriter.WriteLine("G00X" & Format(BX(1), "0.000") & "Y" & Format(BY(1), "0.000"))
                If ZFchange2 > 0 Then
                    ZF = Zv + ZFchange2
                    objWriter.WriteLine("G00Z" & Format(ZF, "0.000"))
                    objWriter.WriteLine("G01Z" & Format(Zv, "0.000"))
                Else
                    objWriter.WriteLine("G00Z" & Format(Zv, "0.000"))
                End If
                ' Only the first entry gets an extra stop at the first pass depth z2. Every entry
                ' then stops at the final depth z1. Each M01 optional stop is followed by M03 to
                ' restart the spindle.
                If i = 1 Then
                    objWriter.WriteLine("G01Z" & Format(z2, "0.000"))
                    objWriter.WriteLine("M01")
                    objWriter.WriteLine("M03")
                End If
                objWriter.WriteLine("G01Z" & Format(z1, "0.000"))
                objWriter.WriteLine("M01")
                objWriter.WriteLine("M03")
                ' After the depth stops the tool rapids back up to Zv and traces the compensated
                ' contour there, so the path is shown at the top Z rather than at cutting depth.
                objWriter.WriteLine("G00Z" & Format(Zv, "0.000"))
                objWriter.WriteLine("G01G41X" & Format(BX(2), "0.000") & "Y" & Format(BY(2), "0.000") & "D" & Format(DNo, "0"))
                objWriter.WriteLine("G01X" & Format(BX(3), "0.000") & "Y" & Format(BY(3), "0.000"))
                objWriter.WriteLine("G01G40X" & Format(BX(4), "0.000") & "Y" & Format(BY(4), "0.000"))
                objWriter.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            Next i

            objWriter.WriteLine("G00X0Y0")
            objWriter.WriteLine("M05")
            objWriter.WriteLine("M02")
            objWriter.WriteLine("%")
            objWriter.Close()

            ' Finishing program: uses the second tool's diameter, D register, speed and feeds, and
            ' records Kaisu as the repeat count.
            Dim objWriter2 As New System.IO.StreamWriter(FilePath2)
            objWriter2.WriteLine("%")
            objWriter2.WriteLine("(DIAGONAL CUT FINISH -OFFSET)")
            objWriter2.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  D" & Format(DNo2, "0") & "  FINISH " & Format(Kaisu, "0") & " TIMES)")
            objWriter2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE " & Format(ZFchange, "0.00") & " UP)")
            If G92 = 1 Then
                objWriter2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                objWriter2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                objWriter2.WriteLine("G00X0Y0")
            End If
            objWriter2.WriteLine("S" & Format(Speed2, "0"))
            objWriter2.WriteLine("F" & Format(Feed2, "0"))
            objWriter2.WriteLine("M03")
            ' The finishing exit offset uses CutR2. The finishing check below reuses this ck.
            ck = CutR2 + 5

            For i = 1 To Num

                AG(1) = AngA(i)
                bxy(1) = XA(i) : bxy(2) = YA(i) : bxy(3) = 0
                rot3dp(ia, AG)

                x0(1) = XA(i) + W2A(i) - APA(i) : x0(2) = YA(i) + W3A(i) - APA(i)
                w(1) = XA(i) + W2A(i) : w(2) = YA(i) + W3A(i)
                p(1) = XA(i) + W1A(i) : p(2) = YA(i) + W3A(i)
                u(1) = XA(i) + W1A(i) : u(2) = YA(i) + W3A(i) - ck

                gorot(x0)
                gorot(w)
                gorot(p)
                gorot(u)

                BX(1) = bxy(1) + x0(1) : BY(1) = bxy(2) + x0(2)
                BX(2) = bxy(1) + w(1) : BY(2) = bxy(2) + w(2)
                BX(3) = bxy(1) + p(1) : BY(3) = bxy(2) + p(2)
                BX(4) = bxy(1) + u(1) : BY(4) = bxy(2) + u(2)

                Zv = ZA(i)
                L2v = L2A(i)

                ' Finishing works at a single depth, Zv minus L2, with no step-down.
                z1 = Zv - L2v
                objWriter2.WriteLine("(---- FINISH NO." & Format(i, "0") & "  ----)")
                objWriter2.WriteLine("(ANG " & Format(AngA(i), "0.000") & " X" & Format(XA(i), "0.000") & " Y" & Format(YA(i), "0.000") & " Z" & Format(ZA(i), "0.000") & " W1 " & Format(W1A(i), "0.000") & " W2 " & Format(W2A(i), "0.000") & " W3 " & Format(W3A(i), "0.000") & " AP " & Format(APA(i), "0.000") & " L2 " & Format(L2A(i), "0.000") & ")")
                objWriter2.WriteLine("G00X" & Format(BX(1), "0.000") & "Y" & Format(BY(1), "0.000"))
                ' Unlike roughing, the slow-approach clearance here is measured from z1, not from
                ' Zv.
                If ZFchange > 0 Then
                    ZF = z1 + ZFchange
                    objWriter2.WriteLine("G00Z" & Format(ZF, "0.000"))
                    objWriter2.WriteLine("G01Z" & Format(z1, "0.000"))
                Else
                    objWriter2.WriteLine("G00Z" & Format(z1, "0.000"))
                End If

                ' The contour repeats Kaisu times at the same depth. If Kaisu is below 1 the tool
                ' descends and retracts without cutting the contour.
                For k = 1 To Kaisu
                    objWriter2.WriteLine("G01G41X" & Format(BX(2), "0.000") & "Y" & Format(BY(2), "0.000") & "D" & Format(DNo2, "0") & "F" & Format(Feed2, "0"))
                    objWriter2.WriteLine("G01X" & Format(BX(3), "0.000") & "Y" & Format(BY(3), "0.000"))
                    objWriter2.WriteLine("G01G40X" & Format(BX(4), "0.000") & "Y" & Format(BY(4), "0.000"))
                    ' Between repeats the tool returns to BX(1) at Feed3. The next G41 line
                    ' restores Feed2 through its own F word, and the last repeat does not return.
                    If k < Kaisu Then
                        objWriter2.WriteLine("G01X" & Format(BX(1), "0.000") & "Y" & Format(BY(1), "0.000") & "F" & Format(Feed3, "0"))
                    End If
                Next k
                objWriter2.WriteLine("G00Z" & Format(RapidZ, "0.000"))

            Next i

            objWriter2.WriteLine("G00X0Y0")
            objWriter2.WriteLine("M05")
            objWriter2.WriteLine("M02")
            objWriter2.WriteLine("%")
            objWriter2.Close()



            ' The finishing check uses the finishing header and the same ck. It stops at depth z1
            ' once per entry.
            objWriter2 = New System.IO.StreamWriter(FilePath4)
            objWriter2.WriteLine("%")
            objWriter2.WriteLine("(DIAGONAL FINISH CHECK -OFFSET)")
            objWriter2.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  D" & Format(DNo2, "0") & "  FINISH " & Format(Kaisu, "0") & " TIMES)")
            objWriter2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & "  G01 MODE " & Format(ZFchange, "0.00") & " UP)")

            If G92 = 1 Then
                objWriter2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                objWriter2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                objWriter2.WriteLine("G00X0Y0")
            End If
            objWriter2.WriteLine("S" & Format(Speed2, "0"))
            objWriter2.WriteLine("F" & Format(Feed2, "0"))
            objWriter2.WriteLine("M03")

            For i = 1 To Num

                AG(1) = AngA(i)
                bxy(1) = XA(i) : bxy(2) = YA(i) : bxy(3) = 0
                rot3dp(ia, AG)

                x0(1) = XA(i) + W2A(i) - APA(i) : x0(2) = YA(i) + W3A(i) - APA(i)
                w(1) = XA(i) + W2A(i) : w(2) = YA(i) + W3A(i)
                p(1) = XA(i) + W1A(i) : p(2) = YA(i) + W3A(i)
                u(1) = XA(i) + W1A(i) : u(2) = YA(i) + W3A(i) - ck

                gorot(x0)
                gorot(w)
                gorot(p)
                gorot(u)

                BX(1) = bxy(1) + x0(1) : BY(1) = bxy(2) + x0(2)
                BX(2) = bxy(1) + w(1) : BY(2) = bxy(2) + w(2)
                BX(3) = bxy(1) + p(1) : BY(3) = bxy(2) + p(2)
                BX(4) = bxy(1) + u(1) : BY(4) = bxy(2) + u(2)

                Zv = ZA(i)
                L2v = L2A(i)

                z1 = Zv - L2v
                objWriter2.WriteLine("(---- FINISH CHECK NO." & Format(i, "0") & "  ----)")
                objWriter2.WriteLine("(ANG " & Format(AngA(i), "0.000") & " X" & Format(XA(i), "0.000") & " Y" & Format(YA(i), "0.000") & " Z" & Format(ZA(i), "0.000") & " W1 " & Format(W1A(i), "0.000") & " W2 " & Format(W2A(i), "0.000") & " W3 " & Format(W3A(i), "0.000") & " AP " & Format(APA(i), "0.000") & " L2 " & Format(L2A(i), "0.000") & ")")
                objWriter2.WriteLine("G00X" & Format(BX(1), "0.000") & "Y" & Format(BY(1), "0.000"))
                If ZFchange > 0 Then
                    ZF = z1 + ZFchange
                    objWriter2.WriteLine("G00Z" & Format(ZF, "0.000"))
                    objWriter2.WriteLine("G01Z" & Format(z1, "0.000"))
                Else
                    objWriter2.WriteLine("G00Z" & Format(z1, "0.000"))
                End If
                ' M01 gives an optional stop at the finishing depth, and M03 restarts the spindle
                ' before the contour.
                objWriter2.WriteLine("M01")
                objWriter2.WriteLine("M03")
                ' As in the roughing check, the contour is traced at Zv after stopping at depth.
                objWriter2.WriteLine("G00Z" & Format(Zv, "0.000"))
                objWriter2.WriteLine("G01G41X" & Format(BX(2), "0.000") & "Y" & Format(BY(2), "0.000") & "D" & Format(DNo2, "0"))
                objWriter2.WriteLine("G01X" & Format(BX(3), "0.000") & "Y" & Format(BY(3), "0.000"))
                objWriter2.WriteLine("G01G40X" & Format(BX(4), "0.000") & "Y" & Format(BY(4), "0.000"))
                objWriter2.WriteLine("G00Z" & Format(RapidZ, "0.000"))

            Next i

            objWriter2.WriteLine("G00X0Y0")
            objWriter2.WriteLine("M05")
            objWriter2.WriteLine("M02")
            objWriter2.WriteLine("%")
            objWriter2.Close()

            If English = False Then
                MessageBox.Show("完了！", "確認")
            Else
                MessageBox.Show("finished!", "Confirmation")
            End If
        Catch ex As Exception
            ' Any failure, including file access errors, shows only the exception message.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog opens at the current txtDir path. The text is replaced only when the user
    ''' confirms with OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without writing anything.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
