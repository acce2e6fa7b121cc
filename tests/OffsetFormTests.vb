Imports Slide

''' <summary>The four OFFSET (G41) tool forms: START writes four programs; settings kept in the ini files.</summary>
Public Class OffsetFormTests
    Inherits FormTests

    ''' <summary>
    ''' Deleting both the settings file and the table file of each of the four tools makes every
    ''' test start from the forms' own defaults, not from whatever an earlier test's Close saved;
    ''' File.Delete does nothing when the file is absent.
    ''' </summary>
    Public Sub New()
        ' The forms start empty.
        For Each name In {"Sokumen", "Heel", "LGuide", "Naname"}
            ' The Data file holds the table rows, as HeelKeepsSettingsInIniFiles reads back from
            ' HeelData.ini.
            File.Delete(Path.Combine(Dir, name & ".ini"))
            File.Delete(Path.Combine(Dir, name & "Data.ini"))
        Next
    End Sub

    ''' <summary>START with the sample settings and two rows; returns the four programs, each with the header S/F of its tool.</summary>
    Private Function StartWrites(Of T As {Form, New})(ByVal ParamArray rows() As String) As String()
        ' The empty settings string leaves the forms' sample settings in place, so the headers
        ' below are those defaults.
        Dim files = Programs(Tool(New T, "", rows))
        For k = 0 To 3
            ' Programs 0 and 1 carry the first tool's header (S2000, F300) and programs 2 and 3
            ' the second's (S3000, F200).
            Has(files(k), "G90G00Z50.000", "G00X0Y0", If(k < 2, "S2000" & vbLf & "F300", "S3000" & vbLf & "F200"), "M03")
            ' Each program opens with a lone % line followed by a comment line.
            Assert.StartsWith("%" & vbLf & "(", files(k))
        Next
        Return files
    End Function

    ''' <summary>The lines follow one another in the file.</summary>
    Private Shared Sub Has(ByVal text As String, ByVal ParamArray lines() As String)
        ' Wrapping the joined lines in line feeds, and putting one before the text, makes a match
        ' start on a line's first character and end on its last, so "G01Z-2.000" will not match
        ' inside "G01Z-2.0001"; the last line searched must be followed by a line feed in the
        ' text.
        Assert.Contains(vbLf & String.Join(vbLf, lines) & vbLf, vbLf & text)
    End Sub

    <Fact>
    Public Sub SokumenStartWritesFourPrograms()
        Dim p = StartWrites(Of FormSokumen)("L 100 50 0 30 3 5 5", "T 0 0 -1 20 2 3 4")
        Has(p(0), "(SIDE CUT ROUGHING -OFFSET)", "(TOOL 10.00 PAI  D11  Z DOWN 2.00)", "(RAPID MOVE Z HEIGHT 50.00  G01 MODE 2.00 UP)")
        ' The G41 line and the cut both run at X100 between Y65 and Y35, which is Y50 plus and
        ' minus half of W30.
        Has(p(0), "(L X100.000 Y50.000 Z0.000 W30.000 AP 3.000 L1 5.000)", "G00X103.000Y62.000", "G00Z2.000", "G01Z0.000", "G01Z-2.000",
            "G01G41X100.000Y65.000D11", "G01X100.000Y35.000", "G01G40X110.000Y35.000", "G01X103.000Y62.000Z-4.000")
        ' With Z DOWN 2.00 from Z0 the passes go to -2 and -4, and the last one stops at -5.000
        ' rather than stepping on to -6.000.
        Has(p(0), "G01X103.000Y62.000Z-5.000")
        Has(p(0), "G01X8.000Y-2.000Z-4.000", "G01G41X10.000Y0.000D11", "G01X-10.000Y0.000", "G01G40X-10.000Y-10.000", "G00Z50.000")
        ' The roughing check program stops with M01 and restarts the spindle with M03 after the -2
        ' and the -5 passes.
        Has(p(1), "G01Z-2.000", "M01", "M03", "G01Z-5.000", "M01", "M03", "G00Z0.000", "G01G41X100.000Y65.000D11")
        Has(p(2), "(TOOL 8.00 PAI  D12  FINISH 2 TIMES)")
        ' The finishing cut sets F200 on its G41 line, and its G40 exit stops at X109 where
        ' roughing stopped at X110; the return move goes at F1000.
        Has(p(2), "G00Z-3.000", "G01Z-5.000", "G01G41X100.000Y65.000D12F200", "G01X100.000Y35.000", "G01G40X109.000Y35.000", "G01X103.000Y62.000F1000")
        Has(p(3), "(SIDE CUT FINISH CHECK -OFFSET)")
        ' As in program 2, the exit stops one unit short of roughing: Y-9 here against Y-10 in
        ' program 0.
        Has(p(3), "G01Z-5.000", "M01", "M03", "G00Z-1.000", "G01G41X10.000Y0.000D12", "G01X-10.000Y0.000", "G01G40X-10.000Y-9.000")
    End Sub

    <Fact>
    Public Sub TextThatIsNotANumberGivesMessage()
        ' The drawing button runs the check outside any Try.
        For Each f As Form In {Tool(New FormSokumen, "txtDia=abc"), Tool(New FormHeel, "txtDia=abc"), Tool(New FormLGuide, "txtPitch=abc"), Tool(New FormNaname, "txtDia=abc")}
            Using boxes As New MessageBoxWatch
                CType(Box(f, "BtnDisp"), Button).PerformClick()
                ' Each click shows exactly one box, and only FormSokumen's wording also mentions a
                ' value that is too large.
                Assert.Equal({If(TypeOf f Is FormSokumen, "There is a value that is not a number or is too large.", "There is data that is not a number.")}, boxes.Texts)
            End Using
            f.Close()
        Next
        ' Here the bad value is in the table's X cell, not in a text box.
        For Each f As Form In {Tool(New FormHeel, "", "A abc 50 0 40 30 5 5"), Tool(New FormLGuide, "", "A abc 50 0 40 30 5 5")}
            Using boxes As New MessageBoxWatch
                CType(Box(f, "BtnDisp"), Button).PerformClick()
                Assert.Equal({"There is data that is not a number."}, boxes.Texts)
                f.Close()
            End Using
        Next
    End Sub

    <Fact>
    Public Sub RowWithoutDirectionGivesMessage()
        ' A row read from an NC file has no direction.
        For Each f As Form In {Tool(New FormHeel, ""), Tool(New FormLGuide, "")}
            CType(Box(f, "DataGridView1"), DataGridView).Rows.Add(Nothing, 100, 50, 0, 40, 30, 5, 5)
            Using boxes As New MessageBoxWatch
                CType(Box(f, "BtnDisp"), Button).PerformClick()
                ' FormHeel takes the directions L, R, T, B and FormLGuide takes A, B, C, D.
                Assert.Equal({If(TypeOf f Is FormHeel, "Direction is not L(Left),R(Right),T(Top),B(Bottom).", "Direction is not A(right up),B(left up),C(left down),D(right down).")}, boxes.Texts)
            End Using
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub HeelStartWritesFourPrograms()
        Dim p = StartWrites(Of FormHeel)("L 100 50 0 40 30 5 5", "B 0 0 0 30 20 4 3")
        Has(p(0), "(HEEL GUIDE ROUGHING -OFFSET)", "(TOOL 10.00 PAI  D11  Z DOWN 2.00)", "(RAPID MOVE Z HEIGHT 50.00  APPROACH 20.00  G01 MODE 2.00 UP)")
        ' For direction L the pocket runs from X100 to X130, W2 30, and from Y30 to Y70, Y50 plus
        ' and minus half of W1 40.
        Has(p(0), "G00X130.000Y50.000", "G00Z2.000", "G01Z0.000", "G01Z-2.000", "G01G41X130.000Y70.000D11", "G01X100.000Y70.000",
            "G01X100.000Y30.000", "G01X130.000Y30.000", "G01G40X130.000Y40.000", "G01X130.000Y50.000Z-4.000")
        ' The second row's header puts a space after each axis letter, unlike FormSokumen's.
        Has(p(0), "(B X 0.000 Y 0.000 Z 0.000 W1 30.000 W2 20.000 L1 4.000)", "G00X5.000Y20.000")
        ' For direction B the path runs from X-15 to X15, X0 plus and minus half of 30, and from
        ' Y0 up to Y20.
        Has(p(0), "G01X5.000Y20.000Z-4.000", "G01G41X-15.000Y20.000D11", "G01X-15.000Y0.000", "G01X15.000Y0.000", "G01X15.000Y20.000", "G01G40X5.000Y20.000", "G00Z50.000")
        Has(p(1), "(HEEL GUIDE ROUGHING CHECK -OFFSET)")
        Has(p(1), "G01Z0.000", "G01Z-4.000", "M01", "M03", "G00Z0.000", "G01G41X-15.000Y20.000D11")
        Has(p(2), "G00Z-3.000", "G01Z-5.000", "G01G41X130.000Y70.000D12F200")
        ' The finishing exit of the second row ends at X6 Y20, one unit short of the start point
        ' X5 Y20, and the return move goes at F1000.
        Has(p(2), "G01G40X6.000Y20.000", "G01X5.000Y20.000F1000", "G01G41X-15.000Y20.000D12F200")
        Has(p(3), "(HEEL GUIDE FINISH CHECK -OFFSET)", "(TOOL 8.00 PAI  D12  FINISH 2 TIMES)")
        Has(p(3), "G01G40X130.000Y39.000", "G00Z50.000")
    End Sub

    <Fact>
    Public Sub LGuideStartWritesFourPrograms()
        Dim p = StartWrites(Of FormLGuide)("A 100 50 0 30 25 5 5", "C 0 0 0 20 15 3 2")
        Has(p(0), "(L GUIDE ROUGHING -OFFSET)", "(TOOL 10.00 PAI  D11  Z DOWN 2.00)", "(RAPID MOVE Z HEIGHT 50.00  APPROACH 20.00  G01 MODE 2.00 UP)")
        ' For direction A the corner is X100 Y50, with the cut going up 25 to Y75 and right 30 to
        ' X130.
        Has(p(0), "G00X120.000Y75.000", "G00Z2.000", "G01Z0.000", "G01Z-2.000", "G01G41X100.000Y75.000D11", "G01X100.000Y50.000",
            "G01X130.000Y50.000", "G01G40X130.000Y60.000", "G01X120.000Y75.000Z-4.000")
        ' For direction C the corner is X0 Y0, with the cut going down 15 to Y-15 and left 20 to
        ' X-20.
        Has(p(0), "G01X-20.000Y-15.000Z-3.000", "G01G41X0.000Y-15.000D11", "G01X0.000Y0.000", "G01X-20.000Y0.000", "G01G40X-20.000Y-10.000", "G00Z50.000")
        Has(p(1), "G01Z0.000", "G01Z-3.000", "M01", "M03", "G00Z0.000", "G01G41X0.000Y-15.000D11")
        Has(p(2), "(L GUIDE FINISH -OFFSET)", "(TOOL 8.00 PAI  D12  FINISH 2 TIMES)")
        Has(p(2), "G00Z0.000", "G01Z-2.000", "G01G41X0.000Y-15.000D12F200", "G01X0.000Y0.000", "G01X-20.000Y0.000", "G01G40X-20.000Y-9.000", "G01X-20.000Y-15.000F1000")
        Has(p(3), "G01G40X130.000Y59.000", "G00Z50.000")
    End Sub

    <Fact>
    Public Sub NanameStartWritesFourPrograms()
        ' Row 1 turned 30 degrees about (100,50) (rot3dp/gorot); row 2 unturned about (0,0).
        Dim p = StartWrites(Of FormNaname)("30 100 50 0 0 40 10 3 5 5", "0 0 0 -1 10 30 5 2 3 2")
        Has(p(0), "(DIAGONAL CUT ROUGHING -OFFSET)", "(TOOL 10.00 PAI  D11  Z DOWN 2.00)", "(RAPID MOVE Z HEIGHT 50.00  G01 MODE 2.00 UP)")
        ' The point (40,10) turned 30 degrees about (100,50) gives X = 100 + 40·cos30 − 10·sin30 =
        ' 129.641 and Y = 50 + 40·sin30 + 10·cos30 = 78.660. In the same way (0,10) gives X95
        ' Y58.660, and the G40 exit ends at the centre (0,0).
        Has(p(0), "G00X128.543Y74.562", "G00Z2.000", "G01Z0.000", "G01Z-2.000", "G01G41X129.641Y78.660D11", "G01X95.000Y58.660",
            "G01G40X100.000Y50.000", "G01X128.543Y74.562Z-4.000")
        Has(p(0), "G01X28.000Y3.000Z-4.000", "G01G41X30.000Y5.000D11", "G01X10.000Y5.000", "G01G40X10.000Y-5.000", "G00Z50.000")
        Has(p(1), "(DIAGONAL ROUGHING CHECK -OFFSET)")
        Has(p(1), "G01Z-1.000", "G01Z-4.000", "M01", "M03", "G00Z-1.000", "G01G41X30.000Y5.000D11")
        ' The finishing exit X99.500 Y50.866 is the local point (0,1) turned 30 degrees, one unit
        ' short of the roughing exit at (0,0).
        Has(p(2), "G01G41X129.641Y78.660D12F200", "G01X95.000Y58.660", "G01G40X99.500Y50.866", "G01X128.543Y74.562F1000")
        Has(p(3), "(DIAGONAL FINISH CHECK -OFFSET)", "(TOOL 8.00 PAI  D12  FINISH 2 TIMES)")
        Has(p(3), "G01Z-3.000", "M01", "M03", "G00Z-1.000", "G01G41X30.000Y5.000D12", "G01X10.000Y5.000", "G01G40X10.000Y-4.000")
    End Sub

    <Fact>
    Public Sub BlankFieldGivesMessageAndWritesNothing()
        BlankIsRefused(Tool(New FormSokumen, "txtFeed3="), Tool(New FormHeel, "txtFeed3="), Tool(New FormLGuide, "txtFeed3="), Tool(New FormNaname, "txtFeed3="))
    End Sub

    <Fact>
    Public Sub HeelKeepsSettingsInIniFiles()
        ' The lower-case direction "t" and the value 20.5 test how rows are stored and read back.
        Dim f = Tool(New FormHeel, "RdoBtnYes rbnUnit1000 rbnNC", "L 100 50 0 40 30 5 5", "t 0 0 -1 30 20.5 4 3")
        Dim names = {"txtDia", "txtD", "txtPitch", "txtFeed", "txtSpeed", "txtDia2", "txtD2", "txtKaisu", "txtFeed2", "txtSpeed2",
                     "txtFeed3", "txtZrapid", "txtApproach", "txtZFchange", "txtZFchange2", "txtDir", "txtFile", "txtFile2", "txtFileC", "txtFileC2"}
        For k = 0 To names.Length - 1
            ' A different value in each box, v0 to v19, makes any two boxes whose values were
            ' swapped show up on reading back.
            Box(f, names(k)).Text = "v" & k
        Next
        f.Close()
        ' Closing writes every row, with the direction upper-cased to "T".
        Assert.Equal({"L 100 50 0 40 30 5 5", "T 0 0 -1 30 20.5 4 3"}, File.ReadAllLines(Path.Combine(Dir, "HeelData.ini")))

        Using g As New FormHeel
            g.Show()
            ' A new form of the same type fills each box from the files the first form wrote on
            ' closing.
            Assert.Equal(names.Select(Function(n, k) "v" & k), names.Select(Function(n) Box(g, n).Text))
            Assert.True(g.RdoBtnYes.Checked AndAlso g.rbnUnit1000.Checked AndAlso g.rbnNC.Checked)
            Assert.Equal("T", CStr(g.DataGridView1(0, 1).Value))
            ' The cell comes back as a number, with its decimal part kept.
            Assert.Equal(20.5, CDbl(g.DataGridView1(5, 1).Value))
            Assert.Equal(3, g.DataGridView1.Rows.Count)   ' two rows and the new-row line
            g.Close()
        End Using
    End Sub
End Class
