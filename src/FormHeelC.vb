' Windows Forms form whose constructor calls InitializeComponent and whose Dispose frees the
' components container before the base form's cleanup, with fields for folder paths, a current row
' number, display values and two colors.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormHeelC
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Dim FilePath As String '入力ファイルのフォルダ
    Dim FilePath2 As String '出力ファイルのフォルダ
    Dim FilePath3 As String '入力ファイルのフォルダ
    Dim FilePath4 As String '出力ファイルのフォルダ
    Dim Num2 As Integer '現在表示しているのが何行目かの記録
    Dim Xv, Yv, Zv As Double '表示形式等で必要となる数字（このソフト独自の表示形式のため特別な意味はない）
    Dim ch1 As Char
    Dim Wv, W2v, L1v, L2v As Double
    Dim strc1 As String
    Dim OrgColorF As System.Drawing.Color
    Dim OrgColorB As System.Drawing.Color

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit Dispose call frees components, and only when the container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
