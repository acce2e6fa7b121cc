Imports System.Reflection
Imports Microsoft.Win32
Imports Slide

''' <summary>The maintenance dialog, the web page and a hint dialog, each opened by its real caller.</summary>
Public Class DialogTests
    Inherits FormTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own menu, shown in the
    ''' constructor and closed in Dispose.
    ''' </summary>
    Private ReadOnly Menu As New FormMain

    Public Sub New()
        Menu.Show()   ' reads Language.ini
        ' Set after Show, because Show reads Language.ini; this keeps the test in English whatever
        ' that file holds.
        English = True
    End Sub

    Public Overrides Sub Dispose()
        ' The menu closes before the base Dispose, so the Parameter.ini written here is put back
        ' or deleted with the other saved *.ini files.
        Menu.Close()   ' writes Parameter.ini
        MyBase.Dispose()
    End Sub

    <Fact>
    Public Sub MaintenanceShowsWrittenMarkerValidAndOtherMissing()
        ' The first marker as UserRightCheck.vb's MakeRegS1 writes it; the second stays missing.
        Registry.CurrentUser.CreateSubKey("Software\Mnte").SetValue("Slid", New Simple3Des("ENCRYPTION_KEY_PLACEHOLDER").EncryptData("SlideYes"))
        ' If the dialog never appears, seen stays Nothing and the Equal below fails instead of
        ' hanging.
        Dim seen As String() = Nothing
        Try
            WithDialog(Of UserFormMente)(Sub() Menu.btnMainta.PerformClick(),
                Sub(d)
                    seen = {d.lblS1.Text, d.lblS2.Text}
                    d.btnClose.PerformClick()
                End Sub)
        Finally
            ' The Finally removes the key even when the dialog part throws, so no marker leaks
            ' into later tests.
            Registry.CurrentUser.DeleteSubKeyTree("Software\Mnte")
        End Try
        Assert.Equal({"valid", "missing"}, seen)
        Assert.False(Application.OpenForms.OfType(Of UserFormMente).Any())
    End Sub

    <Fact>
    Public Sub LinkOpensWebPage()
        ' LinkLabel has no PerformClick, so the protected OnLinkClicked is called by reflection to
        ' raise LinkClicked as a real click would.
        Dim onClick = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic)
        onClick.Invoke(Menu.LinkLabel1, {New LinkLabelLinkClickedEventArgs(Menu.LinkLabel1.Links(0))})
        Dim w = Application.OpenForms.OfType(Of FormWeb).Single()
        Assert.Equal("New Information", w.Text)
        w.Close()
        Assert.False(Application.OpenForms.OfType(Of FormWeb).Any())
    End Sub

    <Fact>
    Public Sub HintButtonOpensHintAndCloseClosesIt()
        Dim f As New FormHeel
        f.Show()
        ' The hint is not handled with WithDialog: PerformClick returns while the hint is open, so
        ' it is found directly among the open forms.
        f.btnHint.PerformClick()
        Dim d = Application.OpenForms.OfType(Of DialogHintHeel).Single()
        Assert.Equal("Hint", d.Text)
        d.btnClose.PerformClick()
        Assert.False(Application.OpenForms.OfType(Of DialogHintHeel).Any())
        f.Close()
    End Sub
End Class
