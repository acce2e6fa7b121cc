Imports Slide

''' <summary>NC time (GetNcTime, FormNcTime), FormSet, the edit buttons, FormSokumenC's new handlers.</summary>
Public Class NcTimeTests
    Inherits FormTests

    Public Sub New()
        ' The rapid rates (10000/10000/5000 mm/min) and the factors of 1 are shared settings, so
        ' each test starts from the same values.
        UseEditor = "notepad.exe" : FastX = 10000 : FastY = 10000 : FastZ = 5000 : G00Hosei = 1 : G01Hosei = 1
        ' Pmd is set to (0, 0, 50), the point the worked rapid length in
        ' RoughingTimeDialogAfterStart starts from.
        Pmd(1) = 0 : Pmd(2) = 0 : Pmd(3) = 50
    End Sub

    ''' <summary>A tool form with the sample settings, D/stock 1, G92 no, and one row L 100 50 0 30 3 5 5.</summary>
    Private Function OpenTool(Of T As {Form, New})() As T
        Return Tool(New T, "txtD=1 txtD2=1 RdoBtnNo", "L 100 50 0 30 3 5 5")
    End Function

    ''' <summary>Writes the lines as an NC file and times it.</summary>
    Private Function Nc(ParamArray lines() As String) As Integer
        ' Each call overwrites the same file, so only the last program is timed.
        Dim p = Path.Combine(Out, "t.nc")
        File.WriteAllLines(p, lines)
        Return GetNcTime(p)
    End Function

    <Fact>
    Public Sub RoughingTimeDialogAfterStart()
        ' The rapid time is multiplied by G00Hosei and the cutting time by G01Hosei: 0.042 · 2 =
        ' 0.084 and 0.593790 · 1.5 = 0.890686.
        G00Hosei = 2 : G01Hosei = 1.5
        Dim shown As New List(Of String)
        Using f = OpenTool(Of FormSokumenC)()
            ' START must write R.NC before the time button has a file to read.
            Start(f)
            WithDialog(Of FormNcTime)(Sub() f.BtnTimeA.PerformClick(),
                Sub(d) shown.AddRange({d.LblFile.Text, d.LblRapidLen.Text, d.LblCutLen.Text, d.LblTotalTime.Text}))
            f.Close()
        End Using
        ' Wall at X100 + radius 5 + stock 1. Rapid: (0,0,50) to X103Y62, Z50 to Z2, Z-5 to Z50,
        ' X111Y35 to X0Y0 = 339.608 mm; (103 + 111) / 10000 + (48 + 55) / 5000 = 0.042 min, times 2.
        ' Cutting at F300: Z 2 + 2, three passes of lead-in √18, wall 30, exit 5, steps √797 and √794
        ' down = 178.137 mm = 0.593790 min, times 1.5. Total 0.974686 min = 58.5 s.
        Assert.Equal({"R.NC", "339.608 mm", "178.137 mm", "0:00:58  (0.97 min)"}, shown)
        Assert.Equal(0.084, NcRapidTime, 6)
        Assert.Equal(0.890686, NcCutTime, 6)
    End Sub

    <Fact>
    Public Sub TimeButtonBeforeStartSaysThereIsNoFile()
        Using f = OpenTool(Of FormSokumen)(), boxes As New MessageBoxWatch
            f.BtnTimeA.PerformClick()
            f.BtnTimeS.PerformClick()
            ' Without START, each time button shows its own message and no time dialog opens.
            Assert.Equal({"There is no Roughing NC file.", "There is no Finish NC file."}, boxes.Texts)
            Assert.False(Application.OpenForms.OfType(Of FormNcTime).Any())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EditButtonStartsTheEditorWithThePath()
        Dim log = Path.Combine(Out, "arg.txt")
        UseEditor = Path.Combine(Out, "editor.sh")
        ' A shell script stands in for the editor and writes its first argument to the log file;
        ' chmod makes it executable.
        File.WriteAllText(UseEditor, "#!/bin/sh" & vbLf & "echo ""$1"" > " & log & vbLf)
        Process.Start("chmod", "+x " & UseEditor).WaitForExit()
        Using f = OpenTool(Of FormSokumenC)()
            f.btnEditF.PerformClick()
            f.Close()
        End Using
        ' The editor runs as a separate process, so the log is polled for up to 5 seconds.
        Dim wait = Stopwatch.StartNew()
        While Not File.Exists(log) AndAlso wait.ElapsedMilliseconds < 5000
            Threading.Thread.Sleep(50)
        End While
        ' The path is built with a backslash, as the code joins it.
        Assert.Equal(Out & "\F.NC", File.ReadAllText(log).Trim())
    End Sub

    <Fact>
    Public Sub ParameterDialogOkKeepsCancelDropsBadNumberStays()
        Dim seen As String = Nothing, stays As Boolean
        Using m As New FormMain
            m.Show()
            WithDialog(Of FormSet)(Sub() m.btnSet.PerformClick(),
                Sub(d)
                    ' The dialog first shows the FastX value set in the constructor.
                    seen = d.txtFastX.Text
                    d.txtFastX.Text = "12000" : d.txtG01Hosei.Text = "1.2"
                    d.btnOK.PerformClick()
                End Sub)
            WithDialog(Of FormSet)(Sub() m.btnSet.PerformClick(),
                Sub(d)
                    d.txtFastY.Text = "3"
                    ' Cancel must drop the change to FastY.
                    d.btnCancel.PerformClick()
                End Sub)
            Using boxes As New MessageBoxWatch
                WithDialog(Of FormSet)(Sub() m.btnSet.PerformClick(),
                    Sub(d)
                        d.txtFastZ.Text = "abc"
                        d.btnOK.PerformClick()
                        ' Visible is read inside act, because WithDialog closes and disposes the
                        ' dialog afterwards. A rejected OK must leave it open.
                        stays = d.Visible
                    End Sub)
                Assert.Equal({"０より大きい値を入力してください。"}, boxes.Texts)
            End Using
            m.Close()
        End Using
        Assert.Equal("10000", seen)
        Assert.True(stays)
        ' Parameter.ini, written when the menu closes, keeps the OK values (12000, 1.2) and none
        ' from the cancelled or rejected dialogs.
        Assert.Equal({"notepad.exe", "12000", "10000", "5000", "1", "1.2"}, File.ReadAllLines(Path.Combine(Dir, "Parameter.ini")))
    End Sub

    <Fact>
    Public Sub SokumenCSavesItsGridAndReadsItBack()
        Using f = OpenTool(Of FormSokumenC)()
            f.DataGridView1.Rows.Add("t", "10.5", "-20", "1", "8", "2", "0", "1")
            WithFile(f.SaveFileDialog1, Sub() f.btnWrite.PerformClick())
            ' Each grid row is saved as one line of cells joined by spaces, in grid order.
            Assert.Equal({"L 100 50 0 30 3 5 5", "T 10.5 -20 1 8 2 0 1"}, File.ReadAllLines(Path.Combine(Out, "SokumenData")))
            f.btnClear.PerformClick()
            f.rbnNoNC.Checked = True : f.rbnUnit1.Checked = True
            ' The file name is preset, so WithFile only has to press OK.
            f.OpenFileDialog1.FileName = "SokumenData"
            Using New MessageBoxWatch
                WithFile(f.OpenFileDialog1, Sub() f.btnRead.PerformClick())
            End Using
            Dim g = f.DataGridView1
            ' Row 1, the second row read back, must match the saved cells.
            Assert.Equal("T 10.5 -20 1 8 2 0 1", String.Join(" ", Enumerable.Range(0, 8).Select(Function(c) g(c, 1).Value)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ModalLinesFeedChangesAndG92()
        Dim prog = {"%", "(MODAL)", "G90G00Z50", "G00X0Y0", "F200", "G00X17Y-5", "Z2", "G01Z0", "G01G41X22Y0D1F200",
                    "G01X-22Y0", "G40X-22Y-10", "G01X17Y-5F1000", "G01G41X22Y0D1F200", "G01X-22Y0", "G40X-22Y-10",
                    "G00Z50", "G00X0Y0", "M05", "%"}
        ' A bare Z stays G00, a G40 line stays G01, F1000 counts in its own block:
        ' rapid 17.720 + 48 + 50 + 24.166 mm, 0.0017 + 0.0096 + 0.01 + 0.0022 min;
        ' cutting 2 + 7.071 + 44 + 10 + 7.071 + 44 + 10 mm at F200 and 39.319 mm at F1000.
        For Each first In {"G90G00Z50", "G90G92X0Y0Z50"}
            ' Both first lines give the same totals, because the start is already (0, 0, 50) and
            ' neither line moves.
            prog(2) = first
            Assert.Equal(0, Nc(prog))
            Assert.Equal(139.886, NcRapidLen, 3)
            Assert.Equal(0.0235, NcRapidTime, 6)
            Assert.Equal(163.461, NcCutLen, 3)
            Assert.Equal(0.66003, NcCutTime, 5)
        Next
        ' G92 sets the position without a move; a comma is a decimal point.
        Assert.Equal(0, Nc("G92X10Y0Z5", "F100", "G01X20,5 (X 99)"))
        Assert.Equal({0, 10.5}, {NcRapidLen, NcCutLen})
    End Sub

    <Fact>
    Public Sub ErrorsReturnOne()
        ' A G01 before any F is an error, and NcErrLine reports the line (2).
        Assert.Equal(1, Nc("G90G92X0Y0Z0", "G01X10", "F100"))
        Assert.Equal(2, NcErrLine)
        Assert.Equal(1, GetNcTime(Path.Combine(Out, "missing.nc")))
        ' A zero rapid rate also makes GetNcTime return 1.
        FastZ = 0
        Assert.Equal(1, Nc("G00X10"))
    End Sub
End Class
