' Declares the controls and per-instance state of a Windows Forms window, written as a
' designer-marked partial class of Form. The constructor builds the control tree through
' InitializeComponent, and Dispose releases the components container before handing off to the
' base Form. Controls are declared WithEvents so that Handles clauses can bind event handlers to
' them. The private fields hold values that every part of this partial class can share. The
' Imports line lets Slide_UserMath members be used without qualifying them.
Imports Slide_UserMath

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormHeel
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, assigning a new control unhooks any Handles-bound
    ''' handlers from the old instance and hooks them to the new one. Friend access lets other code
    ''' in the same assembly reach the controls directly.
    ''' </summary>
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents txtDir As System.Windows.Forms.TextBox
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtZrapid As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtFeed As System.Windows.Forms.TextBox
    Friend WithEvents txtDia As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnExe As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents RdoBtnNo As System.Windows.Forms.RadioButton
    Friend WithEvents RdoBtnYes As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSpeed As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtD As System.Windows.Forms.TextBox
    Friend WithEvents txtPitch As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rbnUnit1000 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnUnit1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rbnUnit100 As System.Windows.Forms.RadioButton
    Friend WithEvents btnInputZ As System.Windows.Forms.Button
    Friend WithEvents txtZ As System.Windows.Forms.TextBox
    Friend WithEvents txtFile2 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents BtnDisp2 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents rbnNoNC As System.Windows.Forms.RadioButton
    Friend WithEvents rbnNC As System.Windows.Forms.RadioButton
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtKaisu As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpeed2 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtDia2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFeed2 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtZFchange As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtW As System.Windows.Forms.TextBox
    Friend WithEvents txtAP As System.Windows.Forms.TextBox
    Friend WithEvents txtL1 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' A class-level Dim is Private. These four path strings start as Nothing until code assigns
    ''' them.
    ''' </summary>
    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String
    Dim FilePath4 As String

    ''' <summary>
    ''' An Integer field starts at 0, so the count reads zero before any rows are tallied.
    ''' </summary>
    Dim Num2 As Integer 'DataGridViewテーブルの行カウント

    ''' <summary>
    ''' These Double fields start at 0.0, and ch1 starts as the null character, until they are
    ''' assigned.
    ''' </summary>
    Dim Xv As Double
    Dim Yv As Double
    Dim Zv As Double
    Dim ch1 As Char

    Dim Wv As Double
    Dim W2v As Double
    Dim L1v As Double
    Dim L2v As Double

    Dim strc1 As String
    ''' <summary>
    ''' Color is a structure, so both fields start as Color.Empty and hold copies of any color
    ''' stored in them. Restoring from them before they are saved would apply an empty color.
    ''' </summary>
    Dim OrgColorF As Color 'テキスト変更前の文字色
    Dim OrgColorB As Color 'テキスト変更前の枠色

    ''' <summary>
    ''' InitializeComponent must run first, because until it does every WithEvents control field is
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, and only then is it valid to release
        ' managed objects. components can be Nothing when no component was registered with the
        ' container, so it is checked before use.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call always runs, whether or not disposing is True, so the form's own resources
        ' are released in both cases.
        MyBase.Dispose(disposing)
    End Sub

End Class
