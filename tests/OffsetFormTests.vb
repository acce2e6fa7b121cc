Imports Slide

''' <summary>The four OFFSET (G41) tool forms: START writes four programs; settings kept in the ini files.</summary>
Public Class OffsetFormTests
    Implements IDisposable

    Private ReadOnly Dir As String = Application.StartupPath
    Private ReadOnly Out As String = Path.Combine(Path.GetTempPath(), "offset" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Saved As New Dictionary(Of String, String)

    Public Sub New()
        ' The forms start empty: their ini files are set aside and put back afterwards.
        For Each name In {"Sokumen", "Heel", "LGuide", "Naname"}
            For Each p In {Path.Combine(Dir, name & ".ini"), Path.Combine(Dir, name & "Data.ini")}
                Saved(p) = If(File.Exists(p), File.ReadAllText(p), Nothing)
                File.Delete(p)
            Next
        Next
        Directory.CreateDirectory(Out)
        English = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each kv In Saved
            If kv.Value Is Nothing Then File.Delete(kv.Key) Else File.WriteAllText(kv.Key, kv.Value)
        Next
        Directory.Delete(Out, True)
        English = False
    End Sub

    Private Shared Function Box(ByVal f As Form, ByVal name As String) As Control
        Return f.Controls.Find(name, True).FirstOrDefault()
    End Function

    ''' <summary>Opens the form, fills the boxes of jobs.md §0 and the grid rows.</summary>
    Private Function Open(ByVal f As Form, ByVal ParamArray rows() As String) As Form
        f.Show()
        Dim vals = {"txtZrapid", "50", "txtZFchange2", "2", "txtZFchange", "2", "txtApproach", "20",
                    "txtDia", "10", "txtD", "11", "txtPitch", "2", "txtFeed", "300", "txtSpeed", "2000",
                    "txtDia2", "8", "txtD2", "12", "txtKaisu", "2", "txtFeed2", "200", "txtSpeed2", "3000", "txtFeed3", "1000",
                    "txtDir", Out, "txtFile", "R.NC", "txtFileC", "RC.NC", "txtFile2", "F.NC", "txtFileC2", "FC.NC"}
        For k = 0 To vals.Length - 1 Step 2
            Dim b = Box(f, vals(k))
            If b IsNot Nothing Then b.Text = vals(k + 1)
        Next
        For Each r In rows
            CType(Box(f, "DataGridView1"), DataGridView).Rows.Add(r.Split(" "c))
        Next
        Return f
    End Function

    ''' <summary>Presses START with two rows and returns the roughing, rough check, finishing and finish check files.</summary>
    Private Function Start(ByVal f As Form, ByVal ParamArray rows() As String) As String()
        Open(f, rows)
        Using boxes As New MessageBoxWatch
            CType(Box(f, "btnExe"), Button).PerformClick()
            Assert.Equal({"Data is 2 Lines.", "finished!"}, boxes.Texts)
        End Using
        f.Close()
        Dim files = {"R.NC", "RC.NC", "F.NC", "FC.NC"}.Select(Function(n) String.Join(vbLf, File.ReadAllLines(Path.Combine(Out, n))) & vbLf).ToArray()
        ' Every program: header with S/F of its tool, and the same footer.
        For k = 0 To 3
            Dim sf = If(k < 2, "S2000" & vbLf & "F300", "S3000" & vbLf & "F200")
            Has(files(k), "G90G00Z50.000", "G00X0Y0", sf, "M03")
            Assert.StartsWith("%" & vbLf & "(", files(k))
            Assert.EndsWith(vbLf & "G00Z50.000" & vbLf & "G00X0Y0" & vbLf & "M05" & vbLf & "M02" & vbLf & "%" & vbLf, files(k))
        Next
        Return files
    End Function

    ''' <summary>The lines follow one another in the file.</summary>
    Private Shared Sub Has(ByVal text As String, ByVal ParamArray lines() As String)
        Assert.Contains(vbLf & String.Join(vbLf, lines) & vbLf, vbLf & text)
    End Sub

    <Fact>
    Public Sub SokumenStartWritesFourPrograms()
        Dim p = Start(New FormSokumen, "L 100 50 0 30 3 5 5", "T 0 0 -1 20 2 3 4")
        Has(p(0), "(SIDE CUT ROUGHING -OFFSET)", "(TOOL 10.00 PAI  D11  Z DOWN 2.00)", "(RAPID MOVE Z HEIGHT 50.00  G01 MODE 2.00 UP)")
        Has(p(0), "(L X100.000 Y50.000 Z0.000 W30.000 AP 3.000 L1 5.000)", "G00X103.000Y62.000", "G00Z2.000", "G01Z0.000", "G01Z-2.000",
            "G01G41X100.000Y65.000D11", "G01X100.000Y35.000", "G01G40X110.000Y35.000", "G01X103.000Y62.000Z-4.000")
        Has(p(0), "G01X103.000Y62.000Z-5.000")
        Has(p(0), "G01X8.000Y-2.000Z-4.000", "G01G41X10.000Y0.000D11", "G01X-10.000Y0.000", "G01G40X-10.000Y-10.000", "G00Z50.000")
        Has(p(1), "G01Z-2.000", "M01", "M03", "G01Z-5.000", "M01", "M03", "G00Z0.000", "G01G41X100.000Y65.000D11")
        Has(p(2), "(TOOL 8.00 PAI  D12  FINISH 2 TIMES)")
        Has(p(2), "G00Z-3.000", "G01Z-5.000", "G01G41X100.000Y65.000D12F200", "G01X100.000Y35.000", "G01G40X109.000Y35.000", "G01X103.000Y62.000F1000")
        Has(p(3), "(SIDE CUT FINISH CHECK -OFFSET)")
        Has(p(3), "G01Z-5.000", "M01", "M03", "G00Z-1.000", "G01G41X10.000Y0.000D12", "G01X-10.000Y0.000", "G01G40X-10.000Y-9.000")
    End Sub

    <Fact>
    Public Sub HeelStartWritesFourPrograms()
        Dim p = Start(New FormHeel, "L 100 50 0 40 30 5 5", "B 0 0 0 30 20 4 3")
        Has(p(0), "(HEEL GUIDE ROUGHING -OFFSET)", "(TOOL 10.00 PAI  D11  Z DOWN 2.00)", "(RAPID MOVE Z HEIGHT 50.00  APPROACH 20.00  G01 MODE 2.00 UP)")
        Has(p(0), "G00X130.000Y50.000", "G00Z2.000", "G01Z0.000", "G01Z-2.000", "G01G41X130.000Y70.000D11", "G01X100.000Y70.000",
            "G01X100.000Y30.000", "G01X130.000Y30.000", "G01G40X130.000Y40.000", "G01X130.000Y50.000Z-4.000")
        Has(p(0), "(B X 0.000 Y 0.000 Z 0.000 W1 30.000 W2 20.000 L1 4.000)", "G00X5.000Y20.000")
        Has(p(0), "G01X5.000Y20.000Z-4.000", "G01G41X-15.000Y20.000D11", "G01X-15.000Y0.000", "G01X15.000Y0.000", "G01X15.000Y20.000", "G01G40X5.000Y20.000", "G00Z50.000")
        Has(p(1), "(HEEL GUIDE ROUGHING CHECK -OFFSET)")
        Has(p(1), "G01Z0.000", "G01Z-4.000", "M01", "M03", "G00Z0.000", "G01G41X-15.000Y20.000D11")
        Has(p(2), "G00Z-3.000", "G01Z-5.000", "G01G41X130.000Y70.000D12F200")
        Has(p(2), "G01G40X6.000Y20.000", "G01X5.000Y20.000F1000", "G01G41X-15.000Y20.000D12F200")
        Has(p(3), "(HEEL GUIDE FINISH CHECK -OFFSET)", "(TOOL 8.00 PAI  D12  FINISH 2 TIMES)")
        Has(p(3), "G01G40X130.000Y39.000", "G00Z50.000")
    End Sub

    <Fact>
    Public Sub LGuideStartWritesFourPrograms()
        Dim p = Start(New FormLGuide, "A 100 50 0 30 25 5 5", "C 0 0 0 20 15 3 2")
        Has(p(0), "(L GUIDE ROUGHING -OFFSET)", "(TOOL 10.00 PAI  D11  Z DOWN 2.00)", "(RAPID MOVE Z HEIGHT 50.00  APPROACH 20.00  G01 MODE 2.00 UP)")
        Has(p(0), "G00X120.000Y75.000", "G00Z2.000", "G01Z0.000", "G01Z-2.000", "G01G41X100.000Y75.000D11", "G01X100.000Y50.000",
            "G01X130.000Y50.000", "G01G40X130.000Y60.000", "G01X120.000Y75.000Z-4.000")
        Has(p(0), "G01X-20.000Y-15.000Z-3.000", "G01G41X0.000Y-15.000D11", "G01X0.000Y0.000", "G01X-20.000Y0.000", "G01G40X-20.000Y-10.000", "G00Z50.000")
        Has(p(1), "G01Z0.000", "G01Z-3.000", "M01", "M03", "G00Z0.000", "G01G41X0.000Y-15.000D11")
        Has(p(2), "(L GUIDE FINISH -OFFSET)", "(TOOL 8.00 PAI  D12  FINISH 2 TIMES)")
        Has(p(2), "G00Z0.000", "G01Z-2.000", "G01G41X0.000Y-15.000D12F200", "G01X0.000Y0.000", "G01X-20.000Y0.000", "G01G40X-20.000Y-9.000", "G01X-20.000Y-15.000F1000")
        Has(p(3), "G01G40X130.000Y59.000", "G00Z50.000")
    End Sub

    <Fact>
    Public Sub NanameStartWritesFourPrograms()
        ' Row 1 turned 30 degrees about (100,50) (rot3dp/gorot); row 2 unturned about (0,0).
        Dim p = Start(New FormNaname, "30 100 50 0 0 40 10 3 5 5", "0 0 0 -1 10 30 5 2 3 2")
        Has(p(0), "(DIAGONAL CUT ROUGHING -OFFSET)", "(TOOL 10.00 PAI  D11  Z DOWN 2.00)", "(RAPID MOVE Z HEIGHT 50.00  G01 MODE 2.00 UP)")
        Has(p(0), "G00X128.543Y74.562", "G00Z2.000", "G01Z0.000", "G01Z-2.000", "G01G41X129.641Y78.660D11", "G01X95.000Y58.660",
            "G01G40X100.000Y50.000", "G01X128.543Y74.562Z-4.000")
        Has(p(0), "G01X28.000Y3.000Z-4.000", "G01G41X30.000Y5.000D11", "G01X10.000Y5.000", "G01G40X10.000Y-5.000", "G00Z50.000")
        Has(p(1), "(DIAGONAL ROUGHING CHECK -OFFSET)")
        Has(p(1), "G01Z-1.000", "G01Z-4.000", "M01", "M03", "G00Z-1.000", "G01G41X30.000Y5.000D11")
        Has(p(2), "G01G41X129.641Y78.660D12F200", "G01X95.000Y58.660", "G01G40X99.500Y50.866", "G01X128.543Y74.562F1000")
        Has(p(3), "(DIAGONAL FINISH CHECK -OFFSET)", "(TOOL 8.00 PAI  D12  FINISH 2 TIMES)")
        Has(p(3), "G01Z-3.000", "M01", "M03", "G00Z-1.000", "G01G41X30.000Y5.000D12", "G01X10.000Y5.000", "G01G40X10.000Y-4.000")
    End Sub

    <Fact>
    Public Sub BlankFieldGivesMessageAndWritesNothing()
        For Each f As Form In {New FormSokumen, New FormHeel, New FormLGuide, New FormNaname}
            Open(f)
            Box(f, "txtFeed3").Text = ""
            Using boxes As New MessageBoxWatch
                CType(Box(f, "btnExe"), Button).PerformClick()
                Assert.Equal({"Fill out the Blank, except light blue blank."}, boxes.Texts)
            End Using
            f.Close()
        Next
        Assert.Empty(Directory.GetFiles(Out))
    End Sub

    <Fact>
    Public Sub HeelKeepsSettingsInIniFiles()
        Dim f = Open(New FormHeel, "L 100 50 0 40 30 5 5", "t 0 0 -1 30 20.5 4 3")
        CType(Box(f, "RdoBtnYes"), RadioButton).Checked = True
        CType(Box(f, "rbnUnit1000"), RadioButton).Checked = True
        CType(Box(f, "rbnNC"), RadioButton).Checked = True
        Dim names = {"txtDia", "txtD", "txtPitch", "txtFeed", "txtSpeed", "txtDia2", "txtD2", "txtKaisu", "txtFeed2", "txtSpeed2",
                     "txtFeed3", "txtZrapid", "txtApproach", "txtZFchange", "txtZFchange2", "txtDir", "txtFile", "txtFile2", "txtFileC", "txtFileC2"}
        For k = 0 To names.Length - 1
            Box(f, names(k)).Text = "v" & k
        Next
        f.Close()
        Assert.Equal({"L 100 50 0 40 30 5 5", "T 0 0 -1 30 20.5 4 3"}, File.ReadAllLines(Path.Combine(Dir, "HeelData.ini")))

        Using g As New FormHeel
            g.Show()
            Assert.Equal(names.Select(Function(n, k) "v" & k), names.Select(Function(n) Box(g, n).Text))
            Assert.True(g.RdoBtnYes.Checked AndAlso g.rbnUnit1000.Checked AndAlso g.rbnNC.Checked)
            Assert.Equal("T", CStr(g.DataGridView1(0, 1).Value))
            Assert.Equal(20.5, CDbl(g.DataGridView1(5, 1).Value))
            Assert.Equal(3, g.DataGridView1.Rows.Count)   ' two rows and the new-row line
            g.Close()
        End Using
    End Sub
End Class
