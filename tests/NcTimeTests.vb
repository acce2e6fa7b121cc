Imports Slide

''' <summary>NC time (GetNcTime, FormNcTime), FormSet, the edit buttons, FormSokumenC's new handlers.</summary>
Public Class NcTimeTests
    Implements IDisposable

    Private ReadOnly Dir As String = Application.StartupPath
    Private ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "nctime-tests")
    Private ReadOnly Saved As New Dictionary(Of String, String)

    Public Sub New()
        For Each name In {"Parameter.ini", "Sokumen.ini", "SokumenData.ini", "SokumenC.ini", "SokumenDataC.ini"}
            Dim p = Path.Combine(Dir, name)
            Saved(p) = If(File.Exists(p), File.ReadAllText(p), Nothing)
        Next
        If Directory.Exists(Work) Then Directory.Delete(Work, True)
        Directory.CreateDirectory(Work)
        English = True
        UseEditor = "notepad.exe" : FastX = 10000 : FastY = 10000 : FastZ = 5000 : G00Hosei = 1 : G01Hosei = 1
        Pmd(1) = 0 : Pmd(2) = 0 : Pmd(3) = 50
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each kv In Saved
            If kv.Value Is Nothing Then File.Delete(kv.Key) Else File.WriteAllText(kv.Key, kv.Value)
        Next
        English = False
    End Sub

    ''' <summary>A tool form with the sample tool settings and one row L 100 50 0 30 3 5 5 (D/stock 1, files R.NC, F.NC …).</summary>
    Private Function OpenTool(Of T As {Form, New})() As T
        Dim f As New T
        f.Show()
        For Each s In {"txtDia=10", "txtD=1", "txtPitch=2", "txtFeed=300", "txtSpeed=2000", "txtDia2=8", "txtD2=1",
                       "txtKaisu=2", "txtFeed2=200", "txtSpeed2=3000", "txtFeed3=1000", "txtZrapid=50", "txtZFchange=2",
                       "txtZFchange2=2", "txtDir=" & Work, "txtFile=R.NC", "txtFileC=RC.NC", "txtFile2=F.NC", "txtFileC2=FC.NC"}
            f.Controls.Find(s.Split("="c)(0), True)(0).Text = s.Split("="c)(1)
        Next
        CType(f.Controls.Find("RdoBtnNo", True)(0), RadioButton).Checked = True
        Dim g = CType(f.Controls.Find("DataGridView1", True)(0), DataGridView)
        g.Rows.Clear()
        g.Rows.Add("L", "100", "50", "0", "30", "3", "5", "5")
        Return f
    End Function

    ''' <summary>Runs open; a Timer hands the modal T to act, then closes it unless act gave it a result.</summary>
    ''' It is disposed here, while its owner lives: Mono's finalizer fails on a dialog whose owner is gone.
    Private Shared Sub WithDialog(Of T As Form)(ByVal open As Action, ByVal act As Action(Of T))
        Dim tm As New Timer With {.Interval = 50}, d As T = Nothing
        AddHandler tm.Tick, Sub()
                                d = Application.OpenForms.OfType(Of T).LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                If d Is Nothing Then Return
                                tm.Stop()
                                act(d)
                                If d.DialogResult = DialogResult.None Then d.Close()
                            End Sub
        tm.Start()
        open()
        tm.Dispose()
        If d IsNot Nothing Then d.Dispose()
    End Sub

    ''' <summary>Writes the lines as an NC file and times it.</summary>
    Private Function Nc(ParamArray lines() As String) As Integer
        Dim p = Path.Combine(Work, "t.nc")
        File.WriteAllLines(p, lines)
        Return GetNcTime(p)
    End Function

    <Fact>
    Public Sub RoughingTimeDialogAfterStart()
        G00Hosei = 2 : G01Hosei = 1.5
        Dim shown As New List(Of String)
        Using f = OpenTool(Of FormSokumenC)()
            Using New MessageBoxWatch
                f.btnExe.PerformClick()
            End Using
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
            Assert.Equal({"There is no Roughing NC file.", "There is no Finish NC file."}, boxes.Texts)
            Assert.False(Application.OpenForms.OfType(Of FormNcTime).Any())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EditButtonStartsTheEditorWithThePath()
        Dim log = Path.Combine(Work, "arg.txt")
        UseEditor = Path.Combine(Work, "editor.sh")
        File.WriteAllText(UseEditor, "#!/bin/sh" & vbLf & "echo ""$1"" > " & log & vbLf)
        Process.Start("chmod", "+x " & UseEditor).WaitForExit()
        Using f = OpenTool(Of FormSokumenC)()
            f.btnEditF.PerformClick()
            f.Close()
        End Using
        Dim wait = Stopwatch.StartNew()
        While Not File.Exists(log) AndAlso wait.ElapsedMilliseconds < 5000
            Threading.Thread.Sleep(50)
        End While
        Assert.Equal(Work & "\F.NC", File.ReadAllText(log).Trim())
    End Sub

    <Fact>
    Public Sub ParameterDialogOkKeepsCancelDropsBadNumberStays()
        Dim seen As String = Nothing, stays As Boolean
        Using m As New FormMain
            m.Show()
            WithDialog(Of FormSet)(Sub() m.btnSet.PerformClick(),
                Sub(d)
                    seen = d.txtFastX.Text
                    d.txtFastX.Text = "12000" : d.txtG01Hosei.Text = "1.2"
                    d.btnOK.PerformClick()
                End Sub)
            WithDialog(Of FormSet)(Sub() m.btnSet.PerformClick(),
                Sub(d)
                    d.txtFastY.Text = "3"
                    d.btnCancel.PerformClick()
                End Sub)
            Using boxes As New MessageBoxWatch
                WithDialog(Of FormSet)(Sub() m.btnSet.PerformClick(),
                    Sub(d)
                        d.txtFastZ.Text = "abc"
                        d.btnOK.PerformClick()
                        stays = d.Visible
                    End Sub)
                Assert.Equal({"０より大きい値を入力してください。"}, boxes.Texts)
            End Using
            m.Close()
        End Using
        Assert.Equal("10000", seen)
        Assert.True(stays)
        Assert.Equal({"notepad.exe", "12000", "10000", "5000", "1", "1.2"}, File.ReadAllLines(Path.Combine(Dir, "Parameter.ini")))
    End Sub

    <Fact>
    Public Sub SokumenCSavesItsGridAndReadsItBack()
        Using f = OpenTool(Of FormSokumenC)()
            f.DataGridView1.Rows.Add("t", "10.5", "-20", "1", "8", "2", "0", "1")
            f.SaveFileDialog1.InitialDirectory = Work
            WithDialog(Of Form)(Sub() f.btnWrite.PerformClick(), Sub(d) d.AcceptButton.PerformClick())
            Assert.Equal({"L 100 50 0 30 3 5 5", "T 10.5 -20 1 8 2 0 1"}, File.ReadAllLines(Path.Combine(Work, "SokumenData")))
            f.btnClear.PerformClick()
            f.rbnNoNC.Checked = True : f.rbnUnit1.Checked = True
            f.OpenFileDialog1.InitialDirectory = Work
            f.OpenFileDialog1.FileName = "SokumenData"
            Using New MessageBoxWatch
                WithDialog(Of Form)(Sub() f.btnRead.PerformClick(), Sub(d) d.AcceptButton.PerformClick())
            End Using
            Dim g = f.DataGridView1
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
        Assert.Equal(1, Nc("G90G92X0Y0Z0", "G01X10", "F100"))
        Assert.Equal(2, NcErrLine)
        Assert.Equal(1, GetNcTime(Path.Combine(Work, "missing.nc")))
        FastZ = 0
        Assert.Equal(1, Nc("G00X10"))
    End Sub
End Class
