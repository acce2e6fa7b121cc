Imports Slide

''' <summary>The menu: captions from Language.ini, the licence gate, the language button, Parameter.ini.</summary>
Public Class MainMenuTests
    Inherits FormTests

    Private Function OpenMenu(ByVal language As String) As FormMain
        ' Each call rewrites Language.ini before Show reads it; the base class puts the original
        ' back after the test.
        File.WriteAllText(Path.Combine(Dir, "Language.ini"), language & vbCrLf & "ON" & vbCrLf)
        Dim f As New FormMain
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub CaptionsFollowLanguageIni()
        Using f = OpenMenu("ENGLISH")
            Assert.Equal("SLIDE", f.btnSide.Text)
            ' The language button is captioned with the other language.
            Assert.Equal("Japanese", f.btnEnglish.Text)
            Assert.True(f.btnEnglish.Visible)
            f.Close()
        End Using
        Using f = OpenMenu("JAPANESE")
            Assert.Equal("スライド", f.btnSide.Text)
            Assert.Equal("English", f.btnEnglish.Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ToolButtonGivesLicenceMessageAndOpensNoForm()
        Using f = OpenMenu("ENGLISH"), boxes As New MessageBoxWatch
            Dim before = Application.OpenForms.Count
            f.btnHeel.PerformClick()
            ' In the test environment the tool button only shows this message and opens no form,
            ' so the count of open forms is unchanged.
            Assert.Equal({"Slide_UserMath.dll is broken."}, boxes.Texts)
            Assert.Equal(before, Application.OpenForms.Count)
            Assert.False(Application.OpenForms.OfType(Of FormHeel).Any())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LanguageButtonSwitchesCaptions()
        Using f = OpenMenu("JAPANESE")
            ' Each press toggles the shared English flag and the captions; the second press goes
            ' back to Japanese.
            f.btnEnglish.PerformClick()
            Assert.True(English)
            Assert.Equal("END", f.btnEnd.Text)
            Assert.Equal("Japanese", f.btnEnglish.Text)
            f.btnEnglish.PerformClick()
            Assert.Equal("終了", f.btnEnd.Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ClosingWritesParameterIniInLoadOrder()
        Using f = OpenMenu("JAPANESE")
            UseEditor = "myeditor"
            ' These shared settings are written when the menu closes, one per line, in the order
            ' the menu reads them on load.
            FastX = 1 : FastY = 2 : FastZ = 3 : G00Hosei = 4 : G01Hosei = 5
            f.Close()
        End Using
        Assert.Equal({"myeditor", "1", "2", "3", "4", "5"}, File.ReadAllLines(Path.Combine(Dir, "Parameter.ini")))
        ' The next start reads them back.
        FastX = 0
        Using f = OpenMenu("JAPANESE")
            Assert.Equal(1.0, FastX)
            Assert.Equal(5.0, G01Hosei)
            f.Close()
        End Using
    End Sub
End Class
