' Declares a Windows Forms dialog's controls and the per-form state behind them: four file paths,
' a program-data counter, a set of scalar values for grid rows, and the grid's saved default
' colours. Construction must run InitializeComponent before any control field is used. Disposal
' releases the designer's component container and then the base form.
Imports Microsoft.VisualBasic.FileIO
Imports Slide_UserMath
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSokumen
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers declared with Handles clauses bind to these controls. Friend
    ''' makes them reachable from other code in the same assembly.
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
    Friend WithEvents txtL2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

    ''' <summary>
    ''' Each path stays Nothing until code assigns it, so any use of it must allow for an unset
    ''' value.
    ''' </summary>
    Private FilePath As String          '端面研磨－加工プログラムファイルパス
    Private FilePath2 As String         '端面研磨－加工繰り返しプログラム1ファイルパス
    Private FilePath3 As String         '端面研磨－加工繰り返しプログラム2ファイルパス
    Private FilePath4 As String         '端面研磨－加工繰り返しプログラム3ファイルパス
    ''' <summary>
    ''' Being an Integer field, the counter starts at 0 for each new form instance and keeps its
    ''' value between event handlers for the form's lifetime.
    ''' </summary>
    Private Num2 As Integer             'プログラムデータカウント


    ''' <summary>
    ''' These values are kept at class level rather than as locals so that they persist between
    ''' calls. Until they are assigned, the Doubles are 0.0, ch1 is Chr(0) and strc1 is Nothing.
    ''' </summary>
    Private Xv As Double                'DataGridに格納するデータ
    Private Yv As Double
    Private Zv As Double
    Private ch1 As Char
    Private Wv As Double
    Private APv As Double
    Private L1v As Double
    Private L2v As Double
    Private strc1 As String

    ''' <summary>
    ''' Color is a structure, so both fields hold Color.Empty until they are captured. They are
    ''' meant to be filled before any recolouring so that the original colours can be put back.
    ''' </summary>
    Private OrgColorF As Color          '指示グリッドデフォルトカラー（前景色と背景色）
    Private OrgColorB As Color

    ''' <summary>
    ''' InitializeComponent creates and lays out every control declared above. Code that touches a
    ''' control field before this call would get a NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer registered no disposable components, and this
        ' check avoids dereferencing it. When disposing is False, the call comes from the
        ' finalizer, where other managed objects must not be touched. In that case only the base
        ' cleanup runs.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whichever branch was taken, so the form's window handle and child
        ' controls are always released.
        MyBase.Dispose(disposing)
    End Sub

End Class
