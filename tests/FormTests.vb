''' <summary>
''' Base of the test classes that open forms. The forms keep *.ini files (and ncplot1 File10) in
''' Application.StartupPath: they are set aside here and put back, or deleted, after each test.
''' Out is an empty folder for the NC files. English is on during a test (off afterwards).
''' </summary>
Public MustInherit Class FormTests
    Implements IDisposable

    Protected ReadOnly Dir As String = Application.StartupPath
    Protected ReadOnly Out As String = Path.Combine(Path.GetTempPath(), "slide-tests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Saved As New Dictionary(Of String, String)

    ''' <summary>The sample settings of jobs.md §0 (offset forms: D 11 / 12) and the file names R.NC, RC.NC, F.NC, FC.NC.</summary>
    Protected Const Sample As String = "txtZrapid=50 txtZFchange=2 txtZFchange2=2 txtApproach=20 txtDia=10 txtD=11 txtPitch=2 " &
        "txtFeed=300 txtSpeed=2000 txtDia2=8 txtD2=12 txtKaisu=2 txtFeed2=200 txtSpeed2=3000 txtFeed3=1000 " &
        "txtFile=R.NC txtFileC=RC.NC txtFile2=F.NC txtFileC2=FC.NC"

    Protected Sub New()
        For Each p In Directory.GetFiles(Dir, "*.ini").Concat({Path.Combine(Dir, "File10")})
            Saved(p) = If(File.Exists(p), File.ReadAllText(p), Nothing)
        Next
        Directory.CreateDirectory(Out)
        English = True
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        For Each p In Directory.GetFiles(Dir, "*.ini").Union(Saved.Keys).ToList()
            Dim text As String = Nothing
            Saved.TryGetValue(p, text)
            Try
                Put(p, text)
            Catch ex As IOException
                ' A reader that the program left open (a Load that threw) goes with its finalizer.
                GC.Collect() : GC.WaitForPendingFinalizers()
                Put(p, text)
            End Try
        Next
        Directory.Delete(Out, True)
        English = False
    End Sub

    Private Shared Sub Put(ByVal p As String, ByVal text As String)
        If text Is Nothing Then File.Delete(p) Else File.WriteAllText(p, text)
    End Sub

    Protected Shared Function Box(ByVal f As Form, ByVal name As String) As Control
        Return f.Controls.Find(name, True).FirstOrDefault()
    End Function

    ''' <summary>Shows the tool form and fills the Sample boxes it has, txtDir = Out, then the "name=value"
    ''' boxes (a radio button named alone is checked) and the grid rows (cells split on spaces).</summary>
    Protected Function Tool(Of T As Form)(ByVal f As T, ByVal boxes As String, ByVal ParamArray rows() As String) As T
        f.Show()
        For Each pair In (Sample & " txtDir=" & Out & " " & boxes).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim c = Box(f, pair.Split("="c)(0))
            If TypeOf c Is RadioButton Then
                CType(c, RadioButton).Checked = True
            ElseIf c IsNot Nothing Then
                c.Text = pair.Split("="c)(1)
            End If
        Next
        Dim g = CType(Box(f, "DataGridView1"), DataGridView)
        g.Rows.Clear()
        For Each r In rows
            g.Rows.Add(r.Split(" "c))
        Next
        Return f
    End Function

    ''' <summary>Presses START; returns the boxes shown.</summary>
    Protected Shared Function Start(ByVal f As Form) As List(Of String)
        Using boxes As New MessageBoxWatch
            CType(Box(f, "btnExe"), Button).PerformClick()
            Return boxes.Texts
        End Using
    End Function

    ''' <summary>START with two rows, then closes the form; returns the roughing, rough check, finishing and
    ''' finish check files (LF lines), each checked for the leading % and the common footer.</summary>
    Protected Function Programs(ByVal f As Form) As String()
        Assert.Equal({"Data is 2 Lines.", "finished!"}, Start(f))
        f.Close()
        Dim files = {"R.NC", "RC.NC", "F.NC", "FC.NC"}.Select(Function(n) File.ReadAllText(Path.Combine(Out, n)).Replace(vbCr, "")).ToArray()
        For Each nc In files
            Assert.StartsWith("%" & vbLf, nc)
            Assert.EndsWith(vbLf & "G00Z50.000" & vbLf & "G00X0Y0" & vbLf & "M05" & vbLf & "M02" & vbLf & "%" & vbLf, nc)
        Next
        Return files
    End Function

    ''' <summary>START on each form (a box left blank): the blank message, and no file written.</summary>
    Protected Sub BlankIsRefused(ByVal ParamArray forms() As Form)
        For Each f In forms
            Assert.Equal({"Fill out the Blank, except light blue blank."}, Start(f))
            f.Close()
        Next
        Assert.Empty(Directory.GetFiles(Out))
    End Sub

    ''' <summary>Runs open; a Timer hands the modal T (never a message box) to act, then closes it unless act
    ''' gave it a result. It is disposed here, while its owner lives: Mono's finalizer fails on a dialog whose owner is gone.</summary>
    Protected Shared Sub WithDialog(Of T As Form)(ByVal open As Action, ByVal act As Action(Of T))
        Dim tm As New Timer With {.Interval = 50}, d As T = Nothing
        AddHandler tm.Tick, Sub()
                                d = Application.OpenForms.OfType(Of T).LastOrDefault(Function(x) x.Visible AndAlso x.Modal AndAlso Not x.GetType().Name.Contains("MessageBox"))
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

    ''' <summary>Answers the Open/Save dialog that open shows (Mono shows it as a form) with OK, after typing
    ''' the file name if one is given. It starts in Out: Mono's remembered last folder may be gone.</summary>
    Protected Sub WithFile(ByVal dialog As FileDialog, ByVal open As Action, Optional ByVal fileName As String = Nothing)
        dialog.InitialDirectory = Out
        WithDialog(Of Form)(open,
            Sub(d)
                If fileName IsNot Nothing Then d.Controls.OfType(Of ComboBox).Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text = fileName
                d.AcceptButton.PerformClick()
            End Sub)
    End Sub
End Class
