' Windows Forms partial class whose constructor builds its controls through InitializeComponent
' and whose Dispose releases the designer's component container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormLGuideC
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String

    Dim FilePath4 As String

    Dim Num2 As Integer
    Dim Xv As Double
    Dim Yv As Double
    Dim Zv As Double
    Dim ch1 As Char

    Dim Wv As Double
    Dim W2v As Double
    Dim L1v As Double
    Dim L2v As Double

    Dim strc1 As String

    Dim OrgColorF As Color
    Dim OrgColorB As Color

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are disposed only on an explicit Dispose, not from the finalizer, and
        ' components stays Nothing when the designer created none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own resources are released even when no
        ' components exist.
        MyBase.Dispose(disposing)
    End Sub

End Class
