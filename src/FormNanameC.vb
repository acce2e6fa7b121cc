' A Windows Forms form whose constructor builds its designer-made controls and whose Dispose frees
' the designer's component container before the base form's cleanup; the path, number and color
' fields hold per-form state.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormNanameC
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーのために必要です。
    Private components As System.ComponentModel.IContainer

    Private FilePath As String
    Private FilePath2 As String
    Private FilePath3 As String
    Private FilePath4 As String
    Dim Num2 As Integer
    Dim AngV As Double
    Dim Xv As Double
    Dim Yv As Double
    Dim Zv As Double
    Dim W1v As Double
    Dim W2v As Double
    Dim W3v As Double
    Dim APv As Double
    Dim L1v As Double
    Dim L2v As Double
    Private strc1 As String
    Dim OrgColorF As Color
    Dim OrgColorB As Color

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are freed only on an explicit Dispose, not from finalization, and only if the
        ' designer created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always runs, so the form's own resources are released even when there is no container.
        MyBase.Dispose(disposing)
    End Sub
End Class
