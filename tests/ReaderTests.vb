Imports System.Globalization
Imports Slide

''' <summary>Read (NC and data files), Save, input-same/clear/insert, and the number readers under them.</summary>
Public Class ReaderTests
    Inherits FormTests

    ''' <summary>
    ''' Each test adds its own extension to this path (.nc or .dat).
    ''' </summary>
    Private ReadOnly Tmp As String = Path.Combine(Out, "reader")

    Public Sub New()
        ' The message texts expected below are the non-English ones.
        English = False
    End Sub

    ''' <summary>
    ''' Empty cells come back as Nothing.
    ''' </summary>
    Private Shared Function Row(ByVal g As DataGridView, ByVal i As Integer) As Object()
        Return g.Rows(i).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value).ToArray()
    End Function

    <Fact>
    Public Sub ReadNcFileWithUnit1000()
        ' Only the two lines with axis words become rows. X100000 has no point, so with unit 1000
        ' it is read as 100.0, while -20.5 and 50. are kept as written.
        File.WriteAllLines(Tmp & ".nc", {"%", "(X5 comment)", "G90G00X100000Y-20.5Z50.", "G01X1000Y2000F300", "M02"})
        Using f As New FormHeel, boxes As New MessageBoxWatch
            f.Show()
            f.rbnUnit1000.Checked = True
            f.rbnNC.Checked = True
            WithFile(f.OpenFileDialog1, Sub() f.btnRead.PerformClick(), Tmp & ".nc")
            Assert.Equal({"2 件読み込みました。"}, boxes.Texts)
            Assert.Equal(New Object() {Nothing, 100.0, -20.5, 50.0, Nothing, Nothing, Nothing, Nothing}, Row(f.DataGridView1, 0))
            ' X1000 and Y2000 scale to 1.0 and 2.0, and the missing Z reads as 0.0.
            Assert.Equal(New Object() {Nothing, 1.0, 2.0, 0.0}, Row(f.DataGridView1, 1).Take(4))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SaveThenReadBack()
        Using f As New FormNaname, boxes As New MessageBoxWatch
            f.Show()
            f.DataGridView1.Rows.Add(30, 100, 50.5, 0, 0, 40, 10, 3, 5, 5)
            WithFile(f.SaveFileDialog1, Sub() f.btnWrite.PerformClick(), Tmp & ".dat")
            ' The table row is saved as its cell values separated by spaces, with 50.5 written as
            ' is.
            Assert.Equal({"30 100 50.5 0 0 40 10 3 5 5"}, File.ReadAllLines(Tmp & ".dat"))
            f.btnClear.PerformClick()
            ' With unit 1 and no NC the data file is read by position, and every value comes back
            ' as a Double.
            f.rbnUnit1.Checked = True
            f.rbnNoNC.Checked = True
            WithFile(f.OpenFileDialog1, Sub() f.btnRead.PerformClick(), Tmp & ".dat")
            Assert.Equal({"1 件読み込みました。"}, boxes.Texts)
            Assert.Equal(New Object() {30.0, 100.0, 50.5, 0.0, 0.0, 40.0, 10.0, 3.0, 5.0, 5.0}, Row(f.DataGridView1, 0))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ReadCountsOnlyTheNewRowsAndSkipsBlankLines()
        ' The blank middle line gives no row.
        File.WriteAllLines(Tmp & ".dat", {"L 10 20 0 5 2 1 1", "", "R 1 2 0 5 2 1 1"})
        Using f As New FormSokumenC, boxes As New MessageBoxWatch
            f.Show()
            ' The row already in the table is neither counted in the message nor replaced, so the
            ' rows read are appended after it and "R" lands at index 2.
            f.DataGridView1.Rows.Add("T", 1, 1, 0, 5, 2, 1, 1)
            f.rbnUnit1.Checked = True
            f.rbnNoNC.Checked = True
            WithFile(f.OpenFileDialog1, Sub() f.btnRead.PerformClick(), Tmp & ".dat")
            Assert.Equal({"2 件読み込みました。"}, boxes.Texts)
            Assert.Equal("R", CStr(f.DataGridView1(0, 2).Value))
            f.Close()
        End Using
        Using f As New FormPlunging, boxes As New MessageBoxWatch
            f.Show()
            f.rbnUnit1.Checked = True
            f.rbnNoNC.Checked = True
            WithFile(f.OpenFileDialog1, Sub() f.btnRead.PerformClick(), Tmp & ".dat")
            Assert.Equal({"2 件読み込みました。"}, boxes.Texts)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ClosingKeepsEveryRowOfTheTable()
        ' A row read from an NC file has no direction; the save on closing still writes every row.
        Using f As New FormSokumen, boxes As New MessageBoxWatch
            f.Show()
            f.DataGridView1.Rows.Clear()
            f.DataGridView1.Rows.Add("L", 100, 50, 0, 30, 3, 5, 5)
            ' The middle row has no direction and only four values, yet closing neither shows a
            ' message nor drops it.
            f.DataGridView1.Rows.Add(Nothing, 100, -20, 5)
            f.DataGridView1.Rows.Add("t", 1, 2, -1, 20, 2, 3, 4)
            f.Close()
            Assert.Empty(boxes.Texts)
        End Using
        Dim rows = File.ReadAllLines(Path.Combine(Dir, "SokumenData.ini"))
        ' Three lines are written, and the lower-case "t" is saved as "T".
        Assert.Equal({3, "L 100 50 0 30 3 5 5", "T 1 2 -1 20 2 3 4"}, {rows.Length, rows(0), rows(2)})
    End Sub

    <Fact>
    Public Sub InputSameInsertClear()
        Using f As New FormPlunging, boxes As New MessageBoxWatch
            f.Show()
            f.DataGridView1.Rows.Add("L", 100, 50, 0, 10, 15, 15)
            f.DataGridView1.Rows.Add("R", 10, 5, 0, 10, 15, 15)
            f.txtZ.Text = "-3"
            f.txtL2.Text = "4"
            ' The button writes txtZ into the Z column and txtL2 into the last column of both rows
            ' and reports the row count.
            f.btnInputZ.PerformClick()
            Assert.Equal({"データは 2 行です。"}, boxes.Texts)
            Assert.Equal(New Object() {"R", 10, 5, -3.0, 10, 15, 4.0}, Row(f.DataGridView1, 1))
            f.DataGridView1.CurrentCell = f.DataGridView1(2, 1)
            ' A row with direction "0" is inserted above the current row, so "R" moves down to
            ' index 2 and RowCount, counting the new-row line, becomes 4.
            f.btnInsert.PerformClick()
            Assert.Equal(4, f.DataGridView1.RowCount)
            Assert.Equal("0", f.DataGridView1(0, 1).Value)
            Assert.Equal("R", f.DataGridView1(0, 2).Value)
            ' Clearing leaves only the new-row line and empties both text boxes.
            f.btnClear.PerformClick()
            Assert.Equal(1, f.DataGridView1.RowCount)
            Assert.Equal("", f.txtZ.Text & f.txtL2.Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GetNumericAdvancesAndScalesOnlyWithoutPoint()
        Dim v As Double, p As Integer = 1
        ' The position starts at 0, so 1 is the first digit; reading stops at the "Y" (position
        ' 6), and 12345 has no point, so it is scaled by 0.001 to 12.345.
        Assert.True(GetNumeric("X12345Y", 7, p, v, 0.001))
        Assert.Equal({12.345, 6.0}, {v, CDbl(p)})
        Dim saved = Threading.Thread.CurrentThread.CurrentCulture
        ' Under a culture whose decimal mark is a comma, the point is still the decimal mark and
        ' the comma ends the number at position 4.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        p = 0
        GetNumeric("-2.5,1", 6, p, v, 0.001)
        Threading.Thread.CurrentThread.CurrentCulture = saved
        Assert.Equal({-2.5, 4.0}, {v, CDbl(p)})
        p = 0
        ' A value with a point is not scaled, and the second point ends the number at position 3.
        GetNumeric("+.5.3", 5, p, v, 0.01)
        Assert.Equal({0.5, 3.0}, {v, CDbl(p)})
        ' A lone sign reads no digit but still moves on, or the callers' loops would not end.
        p = 0 : v = 9
        Assert.False(GetNumeric("- 5", 3, p, v, 1))
        Assert.Equal({0.0, 1.0}, {v, CDbl(p)})
    End Sub

    <Fact>
    Public Sub GetDataTakesUpperCaseXyzOnly()
        ' o(1) to o(3) hold X, Y and Z, and they are set to 9 to show which ones a call
        ' overwrites.
        Dim o = {9.0, 9, 9, 9, 9, 9, 9, 9}
        For Each line In {Nothing, "", "   ", "  (X1 Y2)"}
            ' Null, empty, blank and comment-only lines return False and leave X, Y and Z
            ' unchanged.
            Assert.False(GetData(1, 1, line, 3, o))
        Next
        Assert.Equal({9.0, 9, 9}, o.Skip(1).Take(3))
        ' Lower-case x and any other letter leave the number without an axis; comments are skipped.
        Assert.True(GetData(0.001, 1, "G01 X10 x5 (Y99) Z-5. F300", 3, o))
        ' X10 is scaled by 0.001 to 0.01, and the absent Y is reset to 0 even though it held 9
        ' before.
        Assert.Equal({0.01, 0, -5.0}, o.Skip(1).Take(3))
        ' An axis letter with no digits after it makes the line fail.
        Assert.False(GetData(1, 1, "X F100", 3, o))
    End Sub

    <Fact>
    Public Sub GetData2PositionalOrXyz()
        ' istat starts at 5 so the test can see each call overwrite it.
        Dim o(10) As Double, istat As Integer = 5
        Assert.True(GetData2(0.001, 0, "45 100,200 0 1 2 3 4 5 6 7", 10, o, istat))
        Assert.Equal(0, istat)
        ' With no axis letters the ten values fill o(1) to o(10) in order and istat is 0. None has
        ' a point, so each is scaled by 0.001, and the comma separates 100 from 200 just as a
        ' space does.
        Assert.Equal({0.045, 0.1, 0.2, 0, 0.001, 0.002, 0.003, 0.004, 0.005, 0.006}, o.Skip(1))
        Assert.True(GetData2(0.001, 0, "G01X10.Y20", 10, o, istat))
        Assert.Equal(1, istat)
        ' With axis words istat is 1: X10. is kept as 10, Y20 is scaled to 0.02, and Z is 0.
        Assert.Equal({10.0, 0.02, 0}, o.Skip(1).Take(3))
        Assert.True(GetData2(1, 0, "x1 y2", 10, o, istat))
        ' Lower-case letters are not axes, so the line is read by position and istat is 0.
        Assert.Equal({0, 1.0, 2.0}, {CDbl(istat), o(1), o(2)})
        istat = 5
        Assert.False(GetData2(1, 0, "(X1)", 10, o, istat))
        Assert.Equal(0, istat)
    End Sub
End Class
