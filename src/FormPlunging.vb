' A Windows Forms form whose constructor builds its controls and whose Dispose releases its
' component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormPlunging
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls exist only after InitializeComponent, so any added setup must follow this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components may be Nothing, and it is disposed only on an explicit Dispose (disposing
        ' True), not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs in both cases, so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String
    Dim FilePath4 As String
    Dim Num2 As Integer
    Private Xv As Double
    Private Yv As Double
    Private Zv As Double
    Private ch1 As Char
    Private Wv As Double
    Private L1v As Double
    Private L2v As Double
    Private strc1 As String
    Dim OrgColorF As System.Drawing.Color
    Dim OrgColorB As System.Drawing.Color

End Class
