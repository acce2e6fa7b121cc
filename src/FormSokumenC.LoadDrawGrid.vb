' Keeps the side-cut tool-centre settings and segment grid between sessions, and drives the
' preview buttons. On close it writes the settings to SokumenC.ini and the grid rows to
' SokumenDataC.ini under Curdr. On load it reads both files back in the same order and switches
' captions to English when English is set. Grid rows are one segment each: a direction letter,
' then X, Y, Z, W, AP, L1, L2. Rows are filled from a chosen file, bulk-filled or inserted here.
' Most working values (Num, Num2, Xv, ch1, DataUnit, NCflag and others) are shared fields rather
' than locals, so these handlers overwrite each other's copies.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class FormSokumenC
	Inherits System.Windows.Forms.Form
	Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click
		' Seeds the dialog with the current folder so browsing starts there; on cancel txtDir
		' keeps its old text.
		FolderBrowserDialog1.SelectedPath = txtDir.Text
		If (FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then
			txtDir.Text = FolderBrowserDialog1.SelectedPath
		End If
	End Sub
	
	
	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
		' Closing raises FormClosing, which is where the settings and grid are saved.
		Me.Close()
	End Sub
	
	''' <summary>
	''' Load reads SokumenC.ini by position, so this write order is the file format: 14 text values,
	''' the G92, unit and NC codes, then the folder and four file names, 22 lines in all. Adding or
	''' moving a line here needs the same change in Load.
	''' </summary>
	Private Sub FormSokumenC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim i As Integer
		
		Try
			'設定項目ファイル
			Dim sw As New IO.StreamWriter(Curdr & "\SokumenC.ini")
			
            sw.WriteLine(txtDia.Text)
            sw.WriteLine(txtD.Text)
            sw.WriteLine(txtPitch.Text)
            sw.WriteLine(txtFeed.Text)
            sw.WriteLine(txtSpeed.Text)

            sw.WriteLine(txtDia2.Text)
            sw.WriteLine(txtD2.Text)
            sw.WriteLine(txtKaisu.Text)
            sw.WriteLine(txtFeed2.Text)
            sw.WriteLine(txtSpeed2.Text)

            sw.WriteLine(txtFeed3.Text)
            sw.WriteLine(txtZrapid.Text)
            sw.WriteLine(txtZFchange.Text)
            sw.WriteLine(txtZFchange2.Text)
			' G92 is stored as 1 for Yes and 0 otherwise; Load treats only 1 as Yes.
			If RdoBtnYes.Checked Then
                sw.WriteLine("1")
			Else
                sw.WriteLine("0")
			End If

			
			' Unit code 1 is rbnUnit1, 2 is rbnUnit1000, and 3 covers the remaining choice, which
			' Load maps back to rbnUnit100.
			If rbnUnit1.Checked Then
                sw.WriteLine("1")
			ElseIf rbnUnit1000.Checked Then 
                sw.WriteLine("2")
			Else
                sw.WriteLine("3")
			End If
			
			If rbnNC.Checked Then
                sw.WriteLine("1")
			Else
                sw.WriteLine("0")
			End If
			
            sw.WriteLine(txtDir.Text)
            sw.WriteLine(txtFile.Text)
            sw.WriteLine(txtFile2.Text)
            sw.WriteLine(txtFileC.Text)
            sw.WriteLine(txtFileC2.Text)
			
			
			sw.Close()
			
			
			'データファイル
			Using sw2 As New IO.StreamWriter(Curdr & "\SokumenDataC.ini")
			
			' Num2, strc1, Xv and the other values are shared fields, so saving overwrites
			' whatever they held.
			Num2 = DataGridView1.RowCount
			For i = 0 To Num2 - 1
				strc1 = CStr(DataGridView1(0, i).Value)
				' A direction cell with no value converts to Nothing and is saved as "0".
				If strc1 Is Nothing Then strc1 = "0"
				Xv = CDbl(DataGridView1(1, i).Value)
				Yv = CDbl(DataGridView1(2, i).Value)
				Zv = CDbl(DataGridView1(3, i).Value)
				Wv = CDbl(DataGridView1(4, i).Value)
				APv = CDbl(DataGridView1(5, i).Value)
                L1v = CDbl(DataGridView1(6, i).Value)
                L2v = CDbl(DataGridView1(7, i).Value)
				
				' The first row whose X, Y, Z, W and AP are all zero ends the save, and every row
				' after it is dropped. L1 and L2 are not checked. For example, with rows 0 to 2
				' filled and row 3 zero, three lines are written.
				If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And APv = 0 Then Exit For 
                ' Only the first character of the upper-cased direction text is kept, so "l" is
                ' saved as "L".
                ch1 = CChar(strc1.ToUpper)
                ' Writes eight fields joined by single spaces in column order, which is exactly
                ' how Load splits each line back into cells.
                sw2.WriteLine(CStr(ch1) & " " & CStr(Xv) _
                            & " " & CStr(Yv) _
                            & " " & CStr(Zv) _
                            & " " & CStr(Wv) _
                            & " " & CStr(APv) _
                            & " " & CStr(L1v) _
                            & " " & CStr(L2v))
				
			Next 
			sw2.Close()
			End Using
			
			
		Catch ex As Exception
			' The error is reported but e.Cancel is not set, so the form still closes without the
			' files written.
			If English Then
                MsgBox(Curdr & "SokumenC.ini or SokumenDataC.ini file is can't Write." & vbNewLine & _
                ex.Message, Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Error!")
			Else
                MsgBox(Curdr & "SokumenC.ini または、SokumenDataC.iniファイルが書き込めません。" & vbNewLine & _
                ex.Message, Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "エラー！")
			End If
			
			Exit Sub
		End Try
	End Sub
	
	Private Sub FormSokumenC_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		
		Dim Line As String
		Dim strTmp() As String
		Dim i As Integer '行カウンター
		
		' Curdr must be set before either file is read, and FormClosing later writes to the same
		' folder.
		Curdr = Application.StartupPath
		
		
		Try
			
			'設定項目ファイル
			If IO.File.Exists(Curdr & "\SokumenC.ini") = True Then
                Dim sr As IO.StreamReader
                sr = IO.File.OpenText(Curdr & "\SokumenC.ini")
                txtDia.Text = sr.ReadLine()
                txtD.Text = sr.ReadLine()
                txtPitch.Text = sr.ReadLine()
                txtFeed.Text = sr.ReadLine()
                txtSpeed.Text = sr.ReadLine()

                txtDia2.Text = sr.ReadLine()
                txtD2.Text = sr.ReadLine()
                txtKaisu.Text = sr.ReadLine()
                txtFeed2.Text = sr.ReadLine()
                txtSpeed2.Text = sr.ReadLine()

                txtFeed3.Text = sr.ReadLine()
                txtZrapid.Text = sr.ReadLine()
                txtZFchange.Text = sr.ReadLine()
                txtZFchange2.Text = sr.ReadLine()

                ' The three numeric codes are read before any radio button is set. Any value other
                ' than the exact codes falls to the Else branch of its If.
                G92 = CInt(sr.ReadLine())
                DataUnit = CInt(sr.ReadLine())
                NCflag = CInt(sr.ReadLine())
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If

                ' Codes 1 and 2 pick their buttons, and every other value picks rbnUnit100,
                ' matching the "3" that FormClosing writes.
                If DataUnit = 1 Then
                    rbnUnit1.Checked = True
                ElseIf DataUnit = 2 Then
                    rbnUnit1000.Checked = True
                Else
                    rbnUnit100.Checked = True
                End If


                If NCflag = 1 Then
                    rbnNC.Checked = True
                Else
                    rbnNoNC.Checked = True
                End If

                ' The folder and file names come after the three code lines, in the same order
                ' FormClosing writes them.
                txtDir.Text = sr.ReadLine()
                txtFile.Text = sr.ReadLine()
                txtFile2.Text = sr.ReadLine()
                txtFileC.Text = sr.ReadLine()
                txtFileC2.Text = sr.ReadLine()

                sr.Close()
			End If
			
			'データファイル
			If IO.File.Exists(Curdr & "\SokumenDataC.ini") = True Then
                Dim sr As IO.StreamReader
                sr = IO.File.OpenText(Curdr & "\SokumenDataC.ini")
                Using sr
                ' i is the index of the row just added, so this relies on the grid holding no data
                ' rows before the loop.
                i = 0
                Do
                    Line = sr.ReadLine
                    If Line Is Nothing Then Exit Do
                    strTmp = Line.Split(" "c)
                    DataGridView1.Rows.Add()
                    ' CChar keeps only the first character of the direction field.
                    DataGridView1(0, i).Value = CChar(strTmp(0))
                    DataGridView1(1, i).Value = CDbl(strTmp(1))
                    DataGridView1(2, i).Value = CDbl(strTmp(2))
                    DataGridView1(3, i).Value = CDbl(strTmp(3))
                    DataGridView1(4, i).Value = CDbl(strTmp(4))
                    DataGridView1(5, i).Value = CDbl(strTmp(5))
                    DataGridView1(6, i).Value = CDbl(strTmp(6))
                    DataGridView1(7, i).Value = CDbl(strTmp(7))

                    i = i + 1
                Loop
				sr.Close()
                End Using
			End If
			
			
			
			
			' Captions change only for English; otherwise the designer texts stay.
			If English = True Then
				
				Me.Text = "Slide Cut  TOOL CENTER"
				Label1.Text = "SLIDE (TOOL CENTER)"
				Label19.Text = "Height of Rapid Move"
                Label6.Text = "Rough G01 Mode" : Label3.Text = "above"
                Label40.Text = "Finish G01 Mode" : Label41.Text = "above"
				Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :" : Label18.Text = "Remainder :"
                Label39.Text = "Cut Deep Rate :" : Label7.Text = "Feed Rate :"
                Label14.Text = "Spindle Speed :"
                Label23.Text = "FINISH TOOL"
                Label29.Text = "Diameter :" : Label26.Text = "Remainder :"
                Label25.Text = "Cut Times :" : Label24.Text = "Times"
                Label32.Text = "Feed Rate :" : Label28.Text = "Spindle Speed :"
                Label78.Text = "Back Feed"
				RdoBtnYes.Text = "Yes" : RdoBtnNo.Text = "No"
				Label11.Text = "Cutting Method"
				Label4.Text = "When No D Point"
				rbnNC.Text = "NC Data"
				rbnNoNC.Text = "Others"
                btnRead.Text = "Add Read Data"
                btnClear.Text = "Clear Data"
                btnInsert.Text = "Insert Data"
                btnInputZ.Text = "Input Same"
                btnWrite.Text = "Write Data"
                btnHint.Text = "Hint"
                btnSelect.Text = "SELECT"
                Label17.Text = "Write Folder:"

                Label16.Text = "Roughing Data:"
				Label11.Text = "Rough Check:"
                Label15.Text = "Finish Data:"
				Label9.Text = "Finish Check:"

                btnEditR.Text = "EDIT"
                btnEditF.Text = "EDIT"
                btnEditRC.Text = "EDIT"
                btnEditFC.Text = "EDIT"
                BtnTimeA.Text = "TIME"
                BtnTimeS.Text = "TIME"
                btnExe.Text = "START"
                btnCancel.Text = "CANCEL"
                BtnDisp.Text = "ROUGHING"
                BtnDisp2.Text = "FINISH"
                BtnDisp3.Text = "R CHECK"
                BtnDisp4.Text = "F CHECK"
				
				DataGridView1.Columns(0).HeaderText = "Cut Direction"
				DataGridView1.Columns(4).HeaderText = "Width (W)"
				DataGridView1.Columns(5).HeaderText = "Approach (AP)"
                DataGridView1.Columns(6).HeaderText = "Rough Leng(L1)"
                DataGridView1.Columns(7).HeaderText = "Finish Leng(L2)"


			End If
			
		Catch ex As Exception
			If English Then
                MsgBox(Curdr & "\SokumenC.ini or \SokumenDataC.ini can't read." & vbNewLine & _
                ex.Message)
			Else
                MsgBox(Curdr & "\SokumenC.iniまたは、\SokumenDataC.iniファイルが読めません。" & vbNewLine & _
                ex.Message)
			End If
			
			' Any read failure ends the load at the point it occurred.
			Exit Sub
		End Try
		
		
	End Sub
	
	''' <summary>
	''' Call order: analysis(0) must return True, then FilePath must exist, then CutRR and SNo are
	''' set before ncplot1 draws. The graph form opens only when ncplot1 does not return 1.
	''' </summary>
	Private Sub BtnDisp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDisp.Click
		Dim rtn As Integer
		Dim fg As New FormGraphSokumen
		Dim rtn2 As Boolean
		
		rtn2 = analysis(0)
		
        If rtn2 = True Then
            If IO.File.Exists(FilePath) = False Then
                If English = True Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                    Exit Sub
                Else

                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                    Exit Sub
                End If
            End If
            'FilepathはNC
            CutRR = CutR

            ' SNo is 2 for the roughing and finish previews and 3 for the two check previews.
            ' CutRR takes the roughing value CutR here.
            SNo = 2
            ' A return of 1 from ncplot1 means the data could not be drawn; any other value goes
            ' on to the display.
            rtn = ncplot1(FilePath)
            If rtn = 1 Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                    Exit Sub
                Else

                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                    Exit Sub
                End If

            End If

            'フォームの表示
            fg.ShowDialog()
            ' ShowDialog blocks until the graph is closed, so disposing here releases the form
            ' only after use.
            fg.Dispose()
        End If

    End Sub

	''' <summary>
	''' Same sequence as the roughing preview, but it checks FilePath2 and takes CutRR from CutR2.
	''' </summary>
	Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles BtnDisp2.Click
		Dim rtn As Integer
		Dim fg As New FormGraphSokumen
		Dim rtn2 As Boolean
		rtn2 = analysis(0)

        If rtn2 = True Then
            If IO.File.Exists(FilePath2) = False Then
                If English = True Then
                    MessageBox.Show("There is no Finish NC file.", "Confirmation")
                    Exit Sub
                Else

                    MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
                    Exit Sub
                End If
            End If
            'FilepathはNC2
            CutRR = CutR2

            SNo = 2
            rtn = ncplot1(FilePath2)
            If rtn = 1 Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                    Exit Sub
                Else

                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                    Exit Sub
                End If

            End If

            'フォームの表示
            fg.ShowDialog()
            fg.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Roughing-check preview: it checks FilePath3, takes CutRR from CutR and uses SNo 3.
    ''' </summary>
    Private Sub BtnDisp3_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles BtnDisp3.Click
        Dim rtn As Integer
        Dim fg As New FormGraphSokumen
        Dim rtn2 As Boolean

        rtn2 = analysis(0)

        If rtn2 = True Then
            If IO.File.Exists(FilePath3) = False Then
                If English = True Then
                    MessageBox.Show("There is no Roughing Check NC file.", "Confirmation")
                    Exit Sub
                Else

                    MessageBox.Show("荒取りチェックＮＣファイル名が存在しません。", "確認")
                    Exit Sub
                End If
            End If
            CutRR = CutR

            SNo = 3
            rtn = ncplot1(FilePath3)
            If rtn = 1 Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                    Exit Sub
                Else

                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                    Exit Sub
                End If

            End If

            'フォームの表示
            fg.ShowDialog()
            fg.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Finish-check preview: it checks FilePath4, takes CutRR from CutR2 and uses SNo 3.
    ''' </summary>
    Private Sub BtnDisp4_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles BtnDisp4.Click
        Dim rtn As Integer
        Dim fg As New FormGraphSokumen
        Dim rtn2 As Boolean

        rtn2 = analysis(0)

        If rtn2 = True Then
            If IO.File.Exists(FilePath4) = False Then
                If English = True Then
                    MessageBox.Show("There is no Finish Check NC file.", "Confirmation")
                    Exit Sub
                Else

                    MessageBox.Show("仕上チェックＮＣファイル名が存在しません。", "確認")
                    Exit Sub
                End If
            End If
            CutRR = CutR2

            SNo = 3
            rtn = ncplot1(FilePath4)
            If rtn = 1 Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                    Exit Sub
                Else

                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                    Exit Sub
                End If

            End If

            'フォームの表示
            fg.ShowDialog()
            fg.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Counts the leading data rows with the same all-zero terminator the save uses. It then writes
    ''' each non-empty box value into every counted row. For example, with four filled rows and txtZ
    ''' set to "5", column 3 of rows 0 to 3 becomes 5.
    ''' </summary>
    Private Sub btnInputZ_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInputZ.Click

        Dim tmp As Double
        Dim i As Integer

        'G1 データ数のカウント
        Num = 0
        ' Num and Num2 are shared fields, so this count replaces any earlier value.
        Num2 = DataGridView1.RowCount
        For i = 0 To Num2 - 1
            Xv = CDbl(DataGridView1(1, i).Value)
            Yv = CDbl(DataGridView1(2, i).Value)
            Zv = CDbl(DataGridView1(3, i).Value)
            Wv = CDbl(DataGridView1(4, i).Value)
            APv = CDbl(DataGridView1(5, i).Value)

            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And APv = 0 Then Exit For
            Num = Num + 1
        Next

        ' With no data rows nothing is changed.
        If Num = 0 Then
            If English Then
                MsgBox("There is no Cutting data.", vbOKOnly, "Error!")
            Else
                MsgBox("切削データがありません。", vbOKOnly, "エラー！")
            End If
            Exit Sub
        End If

        If English Then
            MsgBox("Data is " & CStr(Num) & " Lines.")
        Else
            MsgBox("データは " & CStr(Num) & " 行です。")
        End If
        ' A blank box leaves its column as it is.
        If Not txtZ.Text = "" Then
            tmp = CDbl(txtZ.Text)
            For i = 0 To Num - 1
                DataGridView1(3, i).Value = tmp
            Next
        End If

        If Not txtW.Text = "" Then
            tmp = CDbl(txtW.Text)
            For i = 0 To Num - 1
                DataGridView1(4, i).Value = tmp
            Next
        End If

        If Not txtAP.Text = "" Then
            tmp = CDbl(txtAP.Text)
            For i = 0 To Num - 1
                DataGridView1(5, i).Value = tmp
            Next
        End If

        If Not txtL1.Text = "" Then
            tmp = CDbl(txtL1.Text)
            For i = 0 To Num - 1
                DataGridView1(6, i).Value = tmp
            Next
        End If

        If Not txtL2.Text = "" Then
            tmp = CDbl(txtL2.Text)
            For i = 0 To Num - 1
                DataGridView1(7, i).Value = tmp
            Next
        End If


    End Sub


    ''' <summary>
    ''' Appends rows parsed from a chosen file. The unit and NC choices are copied into DataUnit and
    ''' NCflag first, so parsing uses the current radio state.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRead.Click

        Dim ifn As String
        Dim strLine As String
        Dim outGet(7) As Double
        Dim xyzMag As Double
        Dim rowNum, startRow As Integer
        Dim MaruFlag As Integer

        Try
            'データ単位
            If rbnUnit1.Checked Then
                DataUnit = 1
            ElseIf rbnUnit1000.Checked Then
                DataUnit = 2
            Else
                DataUnit = 3
            End If

            If rbnNC.Checked Then
                NCflag = 1
            Else
                NCflag = 0
            End If

            With OpenFileDialog1
                If .ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                ifn = .FileName
            End With

            ' The scale factor passed to the parsers: 0.001 for unit code 2, 0.01 for code 3, and
            ' 1 otherwise.
            If DataUnit = 2 Then
                xyzMag = 0.001
            ElseIf DataUnit = 3 Then
                xyzMag = 0.01
            Else
                xyzMag = 1.0
            End If

            Ssr = New IO.StreamReader(ifn)

            ' New values are written at this index, which is the index Rows.Add gives the new row
            ' only when the grid ends with its uncommitted new-row entry.
            rowNum = DataGridView1.RowCount - 1
            startRow = rowNum
            Do
                strLine = Ssr.ReadLine()
                If strLine Is Nothing Then Exit Do

                ' In NC mode GetData fills three values, and a line is kept only when X, Y and Z
                ' are not all zero. Only those three columns are written.
                If NCflag = 1 Then
                    If GetData(xyzMag, NCflag, strLine, 3, outGet) Then
                        If Not (outGet(1) = 0 And outGet(2) = 0 And outGet(3) = 0) Then
                            DataGridView1.Rows.Add()
                            DataGridView1(1, rowNum).Value = outGet(1)
                            DataGridView1(2, rowNum).Value = outGet(2)
                            DataGridView1(3, rowNum).Value = outGet(3)
                            rowNum = rowNum + 1
                        End If
                    End If
                Else
                    ' Otherwise GetDataS decides the line form. With MaruFlag 1 (an X or Y letter
                    ' was found) only non-zero X, Y, Z are kept. A lettered line fills ch1 and all
                    ' seven values.
                    If GetDataS(xyzMag, strLine, ch1, 7, outGet, MaruFlag) Then
                        If MaruFlag = 1 Then
                            If Not (outGet(1) = 0 And outGet(2) = 0 And outGet(3) = 0) Then
                                DataGridView1.Rows.Add()
                                DataGridView1(1, rowNum).Value = outGet(1)
                                DataGridView1(2, rowNum).Value = outGet(2)
                                DataGridView1(3, rowNum).Value = outGet(3)
                                rowNum = rowNum + 1
                            End If
                        Else
                            DataGridView1.Rows.Add()
                            ' ch1 is the shared field that GetDataS filled through its ByRef
                            ' argument.
                            DataGridView1(0, rowNum).Value = ch1
                            DataGridView1(1, rowNum).Value = outGet(1)
                            DataGridView1(2, rowNum).Value = outGet(2)
                            DataGridView1(3, rowNum).Value = outGet(3)
                            DataGridView1(4, rowNum).Value = outGet(4)
                            DataGridView1(5, rowNum).Value = outGet(5)
                            DataGridView1(6, rowNum).Value = outGet(6)
                            DataGridView1(7, rowNum).Value = outGet(7)
                            rowNum = rowNum + 1
                        End If

                    End If
                End If

            Loop Until strLine Is Nothing

            Ssr.Close()
            If English = True Then
                ' The count is the number of rows appended by this read, not the grid total.
                MsgBox(CStr(rowNum - startRow) & " lines are read.")
            Else
                MsgBox(CStr(rowNum - startRow) & " 件読み込みました。")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Ssr.Close()
            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Only the grid and the fill boxes are cleared; the saved data file changes only when the form
    ''' closes.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        DataGridView1.Rows.Clear()
        txtZ.Text = ""
        txtW.Text = ""
        txtAP.Text = ""
        txtL1.Text = ""
        txtL2.Text = ""
    End Sub


    ''' <summary>
    ''' Parses one text line into Out(1) to Out(Nb) and returns True only when at least one number
    ''' was counted. A line with X or Y anywhere is address form (istat 1). Otherwise the line must
    ''' begin with L, R, T or B, which is upper-cased into CH1, and its numbers fill Out(1), Out(2)
    ''' and on in order. For example, "L 10 20 -5" gives CH1 "L", Out(1) 10, Out(2) 20, Out(3) -5.
    ''' </summary>
    Public Function GetDataS(ByVal tani As Double, ByVal StrLine As String, ByRef CH1 As Char, ByVal Nb As Integer, ByRef Out() As Double, ByRef istat As Integer) As Boolean

        Dim conv As Integer
        Dim strNo, strNo2, posX, posY, i As Integer
        Dim strI, cnt As Integer
        Dim found As Integer

        found = 0
        strNo = 0
        strNo2 = 0
        cnt = 0
        ' A line starting with "(" is skipped and returns False. An empty line also returns
        ' False.
        If StrLine.Length > 0 AndAlso StrLine.Substring(strNo, 1) <> "(" Then
            ' Out(1) to Out(Nb) are cleared for each parsed line. Out(0) is never cleared, and
            ' skipped lines leave Out and istat untouched.
            For i = 1 To Nb
                Out(i) = 0
            Next
            strI = StrLine.Length

            ' InStr is case-sensitive here, so lowercase x or y does not select address form.
            posX = InStr(StrLine, "X")
            posY = InStr(StrLine, "Y")
            If posX = 0 And posY = 0 Then
                istat = 0
            Else
                istat = 1
            End If

            If istat = 0 Then
                CH1 = CChar(StrLine.Substring(strNo, 1))
                'LRTB名があるかどうか
                If CH1 = "L" Or CH1 = "l" Then
                    CH1 = "L"
                    found = 1
                ElseIf CH1 = "R" Or CH1 = "r" Then
                    CH1 = "R"
                    found = 1
                ElseIf CH1 = "T" Or CH1 = "t" Then
                    CH1 = "T"
                    found = 1
                ElseIf CH1 = "B" Or CH1 = "b" Then
                    CH1 = "B"
                    found = 1
                End If
                ' An unlettered line without X or Y ends with cnt 0, so the function returns
                ' False.
                If found = 0 Then GoTo L0
                strNo = 1
            End If

            ' The scan stops at the line end or after Nb numbers have been counted.
            Do While strNo < strI And cnt < Nb
                conv = Asc(CChar(StrLine.Substring(strNo, 1)))
                ' Codes 88 to 90 are X, Y and Z; 43, 45, 46 and 48 to 57 are plus, minus, point
                ' and digits.
                If (conv = 88) Then 'X
                    strNo2 = 1
                ElseIf (conv = 89) Then 'Y
                    strNo2 = 2
                ElseIf (conv = 90) Then 'Z
                    strNo2 = 3
                ElseIf (conv = 43 Or conv = 45 Or conv = 46 Or conv >= 48 And conv <= 57) Then
                    ' In the lettered form each number moves to the next slot. A Z letter in such
                    ' a line sets the slot to 3, so the following number lands in Out(4).
                    If istat = 0 Then
                        strNo2 = strNo2 + 1
                        cnt = cnt + 1
                    End If
                    Call GetNumeric(StrLine, strI, strNo, Out(strNo2), tani)
                    ' In address form the slot resets after each value. A number with no letter
                    ' before it goes to Out(0) and is not counted. For example, "X10.5Y-3" gives
                    ' Out(1) 10.5, Out(2) -3 and cnt 2.
                    If istat = 1 Then
                        If strNo2 > 0 Then
                            strNo2 = 0
                            cnt = cnt + 1
                        End If
                    End If
                    ' The jump skips the increment, so after a number the position moves on only
                    ' through what GetNumeric does with strNo.
                    GoTo jump1
                End If

                strNo = strNo + 1
jump1:
            Loop
        End If

L0:
        If cnt = 0 Then
            GetDataS = False
        Else
            GetDataS = True
        End If
    End Function

    ''' <summary>
    ''' Saves the cell's colours in shared fields and highlights it while editing. CellEndEdit
    ''' restores them, so this works for one edit at a time.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim x As Integer, y As Integer
        x = DataGridView1.CurrentCellAddress.X
        y = DataGridView1.CurrentCellAddress.Y
        OrgColorB = DataGridView1.Item(x, y).Style.BackColor
        OrgColorF = DataGridView1.Item(x, y).Style.ForeColor
        DataGridView1.Item(x, y).Style.BackColor = Color.Aqua
        DataGridView1.Item(x, y).Style.ForeColor = Color.DarkBlue
    End Sub

    ''' <summary>
    ''' Restores the colours saved by CellBeginEdit, using the current cell address rather than e.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim x As Integer, y As Integer
        x = DataGridView1.CurrentCellAddress.X
        y = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(x, y).Style.BackColor = OrgColorB
        DataGridView1.Item(x, y).Style.ForeColor = OrgColorF
    End Sub

    ''' <summary>
    ''' Inserts a row above the current row with "0" in its first column. Its X, Y, Z, W and AP are
    ''' empty, so until they are filled it counts as the all-zero terminator for saving and bulk
    ''' fill.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInsert.Click
        Dim rowNum As Integer
        Dim NullList As Object = "0"

        rowNum = DataGridView1.CurrentCell.RowIndex

        DataGridView1.Rows.Insert(rowNum, NullList)

    End Sub

    ''' <summary>
    ''' Needs both the folder and the roughing file name. It also sets FilePath, which the roughing
    ''' preview checks.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditR.Click

        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", vbOKOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", vbOKOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text & "\" & txtFile.Text

        ' The path is wrapped in double quotes so spaces survive as one argument to UseEditor.
        Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Same as the roughing editor button, but it builds FilePath3 from txtFileC, the path the
    ''' roughing-check preview uses.
    ''' </summary>
    Private Sub btnEditRC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditRC.Click

        If txtDir.Text = "" Or txtFileC.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", vbOKOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", vbOKOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFileC.Text

        Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub
End Class
