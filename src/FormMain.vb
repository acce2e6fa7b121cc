' Runs the main launcher window: it lets only one copy of the program run, loads language and
' parameter settings from INI files beside the executable, and opens the individual cutting
' dialogs. Load first tries to claim a named mutex, and a copy that fails marks itself as
' SecondCopy and closes. Otherwise Load reads Language.ini and Parameter.ini into shared settings
' and calls Hyoji to caption the controls in the chosen language. On closing, the six parameter
' lines are written back in the order they were read, and the mutex is closed.
Imports System.IO
Imports System.Threading
Imports Slide_UserMath

Public Class FormMain
    ''' <summary>
    ''' Created in Load and closed in FormClosing, so it lives as long as the main window.
    ''' </summary>
    Dim objMutex As Mutex
    ''' <summary>
    ''' Set only when another instance already holds the mutex, which makes closing skip the
    ''' parameter save.
    ''' </summary>
    Dim SecondCopy As Boolean = False

    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click

        ' Close raises FormClosing, which saves Parameter.ini, before Exit ends the message loop.
        Me.Close()

        System.Windows.Forms.Application.Exit()

    End Sub

    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A rejected second copy never loaded Parameter.ini, so writing here would overwrite the
        ' running copy's file with values that were never loaded.
        If Not SecondCopy Then
            Try
                ' A StreamWriter built from a path alone replaces any existing file rather than
                ' appending.
                Dim SW As StreamWriter = New StreamWriter(Curdr & "\" & "Parameter.ini")

                ' This line order must match the six ReadLine calls in FormMain_Load, or each
                ' value is read into the wrong setting at the next start.
                SW.WriteLine(UseEditor)
                SW.WriteLine(FastX)
                SW.WriteLine(FastY)
                SW.WriteLine(FastZ)
                SW.WriteLine(G00Hosei)
                SW.WriteLine(G01Hosei)
                SW.Close()
            Catch ex As Exception
                If English = True Then
                    MsgBox(Curdr & "\" & "Parameter.ini can't write." + vbCrLf + ex.Message)
                Else
                    MsgBox(Curdr & "\" & "Parameter.iniファイルが書き込めません。" + vbCrLf + ex.Message)
                End If
            End Try
        End If


        objMutex.Close()

    End Sub

    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The name "Slide" is visible across processes, so every instance opens the same mutex.
        objMutex = New Mutex(False, "Slide")

        ' With a zero timeout WaitOne returns at once: True when this process takes ownership,
        ' False when a running instance already owns it.
        If Not objMutex.WaitOne(0, False) Then
            If English = True Then
                MessageBox.Show("Already Program has started!")
            Else
                MessageBox.Show("すでにアプリケーションが起動しています。")
            End If

            ' Close does not leave this Sub, so Exit Sub ends Load here.
            SecondCopy = True
            Me.Close()
            Exit Sub
        End If

        Try
            ' Every INI path is built from the executable's folder, not from the current working
            ' directory.
            Curdr = Application.StartupPath


            ' If Language.ini is missing, English and LangButton keep the values they had before
            ' Load, and the button keeps its designer visibility.
            If File.Exists(Curdr & "\" & "Language.ini") Then

                Dim SR As StreamReader = New StreamReader(Curdr & "\" & "Language.ini")
                Dim L As String = ""
                Dim B As String = ""

                ' ReadLine returns Nothing past the end of the file, so a one-line file leaves B
                ' as Nothing, and the language button is then shown.
                L = SR.ReadLine
                B = SR.ReadLine

                SR.Close()

                ' Only the exact text ENGLISH selects English, while lowercase text, an empty line
                ' or a missing line selects Japanese.
                If L = "ENGLISH" Then
                    English = True
                Else
                    English = False
                End If

                ' Only an exact OFF hides the language toggle, and any other second line shows it.
                If B = "OFF" Then
                    LangButton = False
                Else
                    LangButton = True
                End If

                If LangButton Then
                    btnEnglish.Visible = True

                    If English Then
                        ' The caption names the language that a click would switch to.
                        btnEnglish.Text = "Japanese"
                    Else
                        btnEnglish.Text = "English"
                    End If
                Else
                    btnEnglish.Visible = False
                End If


            End If

            If File.Exists(Curdr & "\" & "Parameter.ini") Then
                ' Values are read as text in the fixed order written by FormMain_FormClosing, and
                ' missing trailing lines come back as Nothing.
                Dim SR As StreamReader = New StreamReader(Curdr & "\" & "Parameter.ini")
                UseEditor = SR.ReadLine
                FastX = SR.ReadLine
                FastY = SR.ReadLine
                FastZ = SR.ReadLine
                G00Hosei = SR.ReadLine
                G01Hosei = SR.ReadLine
                SR.Close()
            End If

            ' Reached only when both files were read without an exception; otherwise the Catch
            ' shows a message and the controls keep their designer captions.
            Hyoji()

        Catch ex As Exception
            MsgBox(Curdr & "\" & "Language.iniまたは、Parameter.iniファイルが読めません。" + vbCrLf + ex.Message)
        End Try



    End Sub

    Private Sub btnSide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSide.Click

        Dim p41 As New FormSokumen

        ' The dialog is created first but shown modally only when UserCheckRight returns True, and
        ' the other cutting buttons follow the same pattern.
        If UserCheckRight() Then
            p41.ShowDialog()
        End If


    End Sub

    Private Sub btnAng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAng.Click
        Dim Nana As New FormNaname

        If UserCheckRight() Then
            Nana.ShowDialog()
        End If


    End Sub

    Private Sub btnHeel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeel.Click
        Dim Heel As New FormHeel

        If UserCheckRight() Then
            Heel.ShowDialog()
        End If

    End Sub

    Private Sub btnL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnL.Click
        Dim L As New FormLGuide

        If UserCheckRight() Then
            L.ShowDialog()
        End If

    End Sub

    Private Sub btnSideC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSideC.Click
        Dim p40 As New FormSokumenC

        If UserCheckRight() Then
            p40.ShowDialog()
        End If

    End Sub

    Private Sub btnAngC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAngC.Click
        Dim Nana As New FormNanameC

        If UserCheckRight() Then
            Nana.ShowDialog()
        End If

    End Sub

    Private Sub btnHeelC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeelC.Click
        Dim Heel As New FormHeelC

        If UserCheckRight() Then
            Heel.ShowDialog()
        End If
    End Sub

    Private Sub btnLC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLC.Click
        Dim L As New FormLGuideC

        If UserCheckRight() Then
            L.ShowDialog()
        End If

    End Sub

    Private Sub btnPlung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlung.Click
        Dim Plung As New FormPlunging

        If UserCheckRight() Then
            Plung.ShowDialog()
        End If


    End Sub

    Private Sub btnMainta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMainta.Click
        ' Unlike the cutting buttons, maintenance opens without the UserCheckRight check.
        Dim User As New UserFormMente

        User.ShowDialog()


    End Sub

    Private Sub btnEnglish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnglish.Click

        ' Flips the language for this session and recaptions every control through Hyoji; this
        ' form writes only Parameter.ini, so it does not save the choice.
        If English Then
            English = False
            btnEnglish.Text = "English"
        Else
            English = True
            btnEnglish.Text = "Japanese"
        End If

        Hyoji()

    End Sub

    Private Sub Hyoji()

        ' Panel2 is shown only in Japanese and Panel4 only in English, so exactly one of them is
        ' visible after each call.
        If English Then
            Me.Text = "Slide Cut, Side Cut, Diagonal Cut  NC Data"

            Label1.Text = "Slide Cut, Side Cut"
            Label2.Text = "L Guide, Heel Guide"
            Label3.Text = "New Information"
            Panel2.Visible = False
            Panel4.Visible = True

            btnMainta.Text = "Maintenance"
            btnSet.Text = "Parameter"
            Label4.Text = "OFFSET (G41)"
            Label5.Text = "TOOL CENTER"

            btnSide.Text = "SLIDE"
            btnAng.Text = "DIAGONAL"
            btnHeel.Text = "HEEL GUIDE"
            btnL.Text = "L GUIDE"
            btnSideC.Text = "SLIDE"
            btnAngC.Text = "DIAGONAL"
            btnHeelC.Text = "HEEL GUIDE"
            btnLC.Text = "L GUIDE"
            btnPlung.Text = "PLUNGING"

            btnEnd.Text = "END"

        Else
            Me.Text = "スライド加工、側面加工、斜め加工　ＮＣデータ作成"

            Label1.Text = "スライド加工、側面加工"
            Label2.Text = "Ｌ字ガイド、ヒールガイド"
            Label3.Text = " 　　　最新情報"
            Panel2.Visible = True
            Panel4.Visible = False

            btnMainta.Text = "メンテナンス"
            btnSet.Text = "設定"
            Label4.Text = "オフセット（Ｇ４１）"
            Label5.Text = "　　工具中心　　"

            btnSide.Text = "スライド"
            btnAng.Text = "斜め加工"
            btnHeel.Text = "ヒールガイド"
            btnL.Text = "Ｌ字ガイド"
            btnSideC.Text = "スライド"
            btnAngC.Text = "斜め加工"
            btnHeelC.Text = "ヒールガイド"
            btnLC.Text = "Ｌ字ガイド"
            btnPlung.Text = "プランジング"

            btnEnd.Text = "終了"
        End If


    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim fweb As New FormWeb
        ' Show is non-modal, so each click opens another FormWeb while the main window stays
        ' usable.
        fweb.Show()

    End Sub

    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim f As New FormSet
        ' Like maintenance, the parameter form opens without the UserCheckRight check.
        f.ShowDialog()
    End Sub
End Class
