Imports Slide

''' <summary>The five TOOL CENTRE forms: START's four NC files, the blank-field check, the ini files.</summary>
Public Class CentreFormTests
    Inherits FormTests

    ''' <summary>
    ''' Deleting the ini files of all five forms and their row data makes each test open forms with
    ''' no saved settings or rows; File.Delete does nothing when a file is absent.
    ''' </summary>
    Public Sub New()
        ' The forms start empty.
        For Each name In {"SokumenC", "SokumenDataC", "NanameC", "NanameDataC", "HeelC", "HeelDataC", "LGuideC", "LGuideDataC", "Plunging", "PlungingData"}
            File.Delete(Path.Combine(Dir, name & ".ini"))
        Next
    End Sub

    ''' <summary>A tool form with the sample settings, stock 0.2 / 0.1, the boxes given and the rows.</summary>
    Private Function Open(Of T As {Form, New})(ByVal boxes As String, ByVal ParamArray rows() As String) As T
        ' The stock boxes come first in the settings string, so each test's own boxes follow them,
        ' and an empty boxes string leaves only the stock values.
        Return Tool(New T, "txtD=0.2 txtD2=0.1 " & boxes, rows)
    End Function

    ''' <summary>START with two rows writes four files, each holding its given runs of lines (runs separated by a blank line).</summary>
    Private Sub StartWrites(ByVal f As Form, ByVal ParamArray want() As String)
        ' Programs must give the four files in the same order as want, because want(i) is checked
        ' against files(i).
        Dim files = Programs(f)
        For i = 0 To 3
            ' Carriage returns are removed and the text is split on blank lines, so each run must
            ' appear as one unbroken piece of its file, but runs may lie far apart: lines A, B, a
            ' blank line, then C check A and B together and C alone.
            For Each run In want(i).Replace(vbCr, "").Split({vbLf & vbLf}, StringSplitOptions.None)
                Assert.Contains(run, files(i))
            Next
        Next
    End Sub

    <Fact>
    Public Sub SokumenCStartWritesFourFiles()
        ' The rough X105.200 is the row's X 100 plus half the 10 tool plus stock 0.2, and the
        ' finish X104.100 is 100 plus half the 8 tool plus stock 0.1; the lowercase t row, at Z
        ' 10, starts its cut at Z12.000.
        StartWrites(Open(Of FormSokumenC)("RdoBtnNo", "L 100 50 0 30 3 5 5", "t 0 0 10 20 2 3 1"),
"(SIDE CUT ROUGHING -TOOL CENTER)
(TOOL 10.00 PAI  REMAINDER 0.20  Z DOWN 2.00)
(RAPID MOVE Z HEIGHT 50.00  G01 MODE 2.00 UP)
G90G00Z50.000
G00X0Y0
S2000
F300
M03
(---- ROUGH NO.1  ----)
(L X100.000 Y50.000 Z0.000 W30.000 AP 3.000 L1 5.000)
G00X103.000Y62.000
G00Z2.000
G01Z0.000
G01Z-2.000
G01X105.200Y65.000
G01X105.200Y35.000
G01X110.200Y35.000
G01X103.000Y62.000Z-4.000

G01X103.000Y62.000Z-5.000

G00X8.000Y-2.000
G00Z12.000
G01Z10.000
G01Z8.000
G01X10.000Y-5.200
G01X-10.000Y-5.200
G01X-10.000Y-10.200
G01X8.000Y-2.000Z7.000",
"(SIDE CUT ROUGHING CHECK -TOOL CENTER)

G01Z-2.000
M01
M03
G01Z-5.000
M01
M03
G00Z0.000
G01X105.200Y65.000

G01Z10.000
G01Z7.000
M01",
"(TOOL 8.00 PAI  REMAINDER 0.10  FINISH 2 TIMES)
(RAPID MOVE Z HEIGHT 50.00  G01 MODE 2.00 UP)
G90G00Z50.000
G00X0Y0
S3000
F200

G00X103.000Y62.000
G00Z-3.000
G01Z-5.000
G01X104.100Y65.000F200
G01X104.100Y35.000
G01X109.100Y35.000
G01X103.000Y62.000F1000
G01X104.100Y65.000F200",
"(SIDE CUT FINISH CHECK -TOOL CENTER)

G01Z9.000
M01
M03
G00Z10.000
G01X10.000Y-4.100
G01X-10.000Y-4.100
G01X-10.000Y-9.100
G00Z50.000")
    End Sub

    ''' <summary>Row 1 is turned 30° about (X, Y) by DispModule's rot3dp/gorot; row 2 is not turned.</summary>
    <Fact>
    Public Sub NanameCStartWritesFourFiles()
        ' Only row 1's coordinates, such as X128.543, come out of the 30° turn about (100, 50);
        ' row 2, at angle 0, gives plain values like X25.000 and X5.000.
        StartWrites(Open(Of FormNanameC)("RdoBtnNo", "30 100 50 0 0 40 10 3 5 5", "0 0 0 10 5 25 8 2 3 1"),
"(DIAGONAL CUT ROUGHING -TOOL CENTER)
(TOOL 10.00 PAI  REMAINDER 0.20  Z DOWN 2.00)
(RAPID MOVE Z HEIGHT 50.00  G01 MODE 2.00 UP)

(ANG 30.000 X100.000 Y50.000 Z0.000 W1 0.000 W2 40.000 W3 10.000 AP 3.000 L1 5.000)
G00X128.543Y74.562
G00Z2.000
G01Z0.000
G01Z-2.000
G01X132.241Y74.157
G01X97.600Y54.157
G01X100.100Y49.827
G01X128.543Y74.562Z-4.000

G00X23.000Y6.000
G00Z12.000
G01Z10.000
G01Z8.000
G01X25.000Y2.800
G01X5.000Y2.800
G01X5.000Y-2.200
G01X23.000Y6.000Z7.000",
"(DIAGONAL ROUGHING CHECK -TOOL CENTER)

G01Z-5.000
M01
M03
G00Z0.000
G01X132.241Y74.157",
"(TOOL 8.00 PAI  REMAINDER 0.10  FINISH 2 TIMES)

G01Z9.000
G01X25.000Y3.900F200
G01X5.000Y3.900
G01X5.000Y-1.100
G01X23.000Y6.000F1000",
"(DIAGONAL FINISH CHECK -TOOL CENTER)

G01Z9.000
M01
M03
G00Z10.000
G01X25.000Y3.900")
    End Sub

    <Fact>
    Public Sub HeelCStartWritesFourFiles()
        StartWrites(Open(Of FormHeelC)("RdoBtnNo", "L 100 50 0 40 30 5 5", "B 0 0 10 30 20 3 1"),
"(HEEL GUIDE ROUGHING -TOOL CENTER)
(TOOL 10.00 PAI  REMAINDER 0.20  Z DOWN 2.00)
(RAPID MOVE Z HEIGHT 50.00  APPROACH 20.00  G01 MODE 2.00 UP)

(L X 100.000 Y 50.000 Z 0.000 W1 40.000 W2 30.000 L1 5.000)
G00X130.000Y50.000
G00Z2.000
G01Z0.000
G01Z-2.000
G01X130.000Y64.800
G01X105.200Y64.800
G01X105.200Y35.200
G01X130.000Y35.200
G01X130.000Y40.200
G01X130.000Y50.000Z-4.000

G01Z8.000
G01X-9.800Y20.000
G01X-9.800Y5.200
G01X9.800Y5.200
G01X9.800Y20.000
G01X4.800Y20.000
G01X5.000Y20.000Z7.000",
"(HEEL GUIDE ROUGHING CHECK -TOOL CENTER)

G01Z-5.000
M01
M03
G00Z0.000
G01X130.000Y64.800",
"(TOOL 8.00 PAI  REMAINDER 0.10  FINISH 2 TIMES)

G01Z9.000
G01X-10.900Y20.000F200
G01X-10.900Y4.100
G01X10.900Y4.100
G01X10.900Y20.000
G01X5.900Y20.000
G01X5.000Y20.000F1000",
"(HEEL GUIDE FINISH CHECK -TOOL CENTER)

G01Z-5.000
M01
M03
G00Z0.000
G01X130.000Y65.900
G01X104.100Y65.900")
    End Sub

    <Fact>
    Public Sub LGuideCStartWritesFourFiles()
        ' Direction A keeps the cut to the upper right of (100, 50), as with X105.200 and Y55.200,
        ' and C keeps it to the lower left of (0, 0), as with X−5.200 and Y−5.200.
        StartWrites(Open(Of FormLGuideC)("RdoBtnNo", "A 100 50 0 30 25 5 5", "C 0 0 10 20 30 3 1"),
"(L GUIDE ROUGHING -TOOL CENTER)
(TOOL 10.00 PAI  REMAINDER 0.20  Z DOWN 2.00)
(RAPID MOVE Z HEIGHT 50.00  APPROACH 20.00  G01 MODE 2.00 UP)

(A X 100.000 Y 50.000 Z 0.000 W1 30.000 W2 25.000 L1 5.000)
G00X120.000Y75.000
G00Z2.000
G01Z0.000
G01Z-2.000
G01X105.200Y75.000
G01X105.200Y55.200
G01X130.000Y55.200
G01X130.000Y60.200
G01X120.000Y75.000Z-4.000

G01Z8.000
G01X-5.200Y-30.000
G01X-5.200Y-5.200
G01X-20.000Y-5.200
G01X-20.000Y-10.200
G01X-20.000Y-30.000Z7.000",
"(L GUIDE ROUGHING CHECK -TOOL CENTER)

G01Z-5.000
M01
M03
G00Z0.000
G01X105.200Y75.000",
"(TOOL 8.00 PAI  REMAINDER 0.10  FINISH 2 TIMES)

G01Z9.000
G01X-4.100Y-30.000F200
G01X-4.100Y-4.100
G01X-20.000Y-4.100
G01X-20.000Y-9.100
G01X-20.000Y-30.000F1000",
"(L GUIDE FINISH CHECK -TOOL CENTER)

G01Z-5.000
M01
M03
G00Z0.000
G01X104.100Y75.000
G01X104.100Y54.100")
    End Sub

    ''' <summary>Also the rough-check header's closing parenthesis.</summary>
    <Fact>
    Public Sub PlungingStartWritesFourFiles()
        ' Interval 4 steps the rough plunges from Y55 to Y51 and Y47, and interval 3 gives finish
        ' steps of 3, as from Y55 to Y52; rdbOne shows as 1 WAY in the finish header.
        StartWrites(Open(Of FormPlunging)("txtPitch=4 txtPitch2=3 txtZFchange=3 RdoBtnNo rdbOne", "L 100 50 0 10 15 15", "T 0 0 5 6 4 2"),
"(PLUNGING ROUGHING -TOOL CENTER)
(TOOL 10.00 PAI  REMAINDER 0.20  INTERVAL 4.00)
(RAPID MOVE Z HEIGHT 50.00)
G90G00Z50.000

(L X100.000 Y50.000 Z0.000 W10.000 L1 15.000)
G00X105.200Y55.000
G00Z10.000
G01Z0.000
G01Z-15.000
G01Z0.000F1000
G01Y51.000F300
G01Z-15.000
G01Z0.000F1000
G01Y47.000F300

G01Y45.000F300

G00X3.000Y-5.200
G00Z15.000
G01Z5.000
G01Z1.000
G01Z5.000F1000
G01X-1.000F300",
"(PLUNGING ROUGHING CHECK -TOOL CENTER)
(TOOL 10.00 PAI  REMAINDER 0.20  INTERVAL 4.00)
(RAPID MOVE Z HEIGHT 50.00)
G90G00Z50.000

G01Z0.000
G01X108.200
G01Z-15.000
M01
M03
G01Z0.000F1000
G01X105.200Y55.000F300
G01Y51.000",
"(TOOL 8.00 PAI  REMAINDER 0.10  INTERVAL 3.00)
(RAPID MOVE Z HEIGHT 50.00  1 WAY )

G00X104.100Y55.000

G01Z0.000F1000
G01Y52.000F200

G00X3.000Y-4.100
G00Z15.000
G01Z5.000
G01Z3.000
G01Z5.000F1000
G01X0.000F200",
"(PLUNGING FINISH CHECK -TOOL CENTER)

G01X107.100
G01Z-15.000
M01")
    End Sub

    <Fact>
    Public Sub BlankFieldGivesMessageAndWritesNothing()
        ' Each form has a different required box emptied, so the refusal is checked for several
        ' fields; one row is enough because nothing may be written.
        BlankIsRefused(Open(Of FormSokumenC)("txtFeed3=", "L 100 50 0 30 3 5 5"),
            Open(Of FormNanameC)("txtZFchange2=", "30 100 50 0 0 40 10 3 5 5"),
            Open(Of FormHeelC)("txtApproach=", "L 100 50 0 40 30 5 5"),
            Open(Of FormLGuideC)("txtKaisu=", "A 100 50 0 30 25 5 5"),
            Open(Of FormPlunging)("txtPitch2=", "L 100 50 0 10 15 15"))
    End Sub

    <Fact>
    Public Sub TextThatIsNotANumberGivesMessage()
        ' The drawing button runs the check outside any Try.
        For Each f As Form In {Open(Of FormSokumenC)("txtFeed=99999999999"), Open(Of FormNanameC)("txtDia=abc"), Open(Of FormHeelC)("txtDia=abc"),
                               Open(Of FormLGuideC)("txtPitch=abc"), Open(Of FormPlunging)("txtPitch2=3 txtDia=abc")}
            Using boxes As New MessageBoxWatch
                CType(Box(f, "BtnDisp"), Button).PerformClick()
                ' Only FormSokumenC words its message for values that are too large, and its feed
                ' of 99999999999 is refused like the other forms' text abc; each click must raise
                ' exactly one message.
                Assert.Equal({If(TypeOf f Is FormSokumenC, "There is a value that is not a number or is too large.", "There is data that is not a number.")}, boxes.Texts)
            End Using
            f.Close()
        Next
        ' A row cell that is not a number, here X given as abc, is refused with the same message
        ' as a box that is not a number.
        Dim g = Open(Of FormLGuideC)("", "A abc 50 0 40 30 5 5")
        Using boxes As New MessageBoxWatch
            CType(Box(g, "BtnDisp"), Button).PerformClick()
            Assert.Equal({"There is data that is not a number."}, boxes.Texts)
            g.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RowWithoutDirectionGivesMessage()
        ' A row read from an NC file has no direction.
        For Each f As Form In {Open(Of FormSokumenC)(""), Open(Of FormHeelC)(""), Open(Of FormLGuideC)("")}
            ' Nothing in the first cell leaves the row without a direction, while the other seven
            ' values are numbers.
            CType(Box(f, "DataGridView1"), DataGridView).Rows.Add(Nothing, 100, 50, 0, 40, 30, 5, 5)
            Using boxes As New MessageBoxWatch
                CType(Box(f, "BtnDisp"), Button).PerformClick()
                ' FormLGuideC takes the quadrant directions A to D, and the other two forms take
                ' the sides L, R, T and B.
                Assert.Equal({If(TypeOf f Is FormLGuideC, "Direction is not A(right up),B(left up),C(left down),D(right down).", "Direction is not L(Left),R(Right),T(Top),B(Bottom).")}, boxes.Texts)
            End Using
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub HeelCKeepsSettingsInIniFiles()
        ' Closing the form writes its settings and rows, so both files can be read once the Using
        ' ends.
        Using f = Open(Of FormHeelC)("txtZFchange2=3 RdoBtnYes rbnUnit1000 rbnNC", "l 100 50 0 40 30 5 5", "B 0 0 10 30 20 3 1")
            f.Close()
        End Using
        Dim ini = File.ReadAllLines(Path.Combine(Dir, "HeelC.ini"))
        ' The file holds 23 lines: the values in a fixed order, then the folder Out and the four
        ' NC file names last.
        Assert.Equal({"10", "0.2", "2", "300", "2000", "8", "0.1", "2", "200", "3000", "1000", "50", "20", "2", "3", "1", "2", "1", Out, "R.NC", "F.NC", "RC.NC", "FC.NC"}, ini)
        ' The lowercase l typed in row 1 is saved as L, so the direction is upper-cased before it
        ' is saved.
        Assert.Equal({"L 100 50 0 40 30 5 5", "B 0 0 10 30 20 3 1"}, File.ReadAllLines(Path.Combine(Dir, "HeelDataC.ini")))
        Using f As New FormHeelC
            f.Show()
            ' A new form loads both ini files on Show, so every box and radio button checked here
            ' comes from the saved values.
            Assert.Equal("20", f.txtApproach.Text)
            Assert.Equal("3", f.txtZFchange2.Text)
            Assert.Equal(Out, f.txtDir.Text)
            Assert.Equal("FC.NC", f.txtFileC2.Text)
            Assert.True(f.RdoBtnYes.Checked AndAlso f.rbnUnit1000.Checked AndAlso f.rbnNC.Checked)
            Assert.Equal("L", CStr(f.DataGridView1(0, 0).Value))
            ' Numeric cells come back as Double, so 30.0 and 1.0 are compared rather than the
            ' strings "30" and "1".
            Assert.Equal(30.0, f.DataGridView1(4, 1).Value)
            Assert.Equal(1.0, f.DataGridView1(7, 1).Value)
            f.Close()
        End Using
    End Sub
End Class
