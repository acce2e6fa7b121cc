' Builds the form through InitializeComponent and, on disposal, releases its designer components
' container before the base form.
Partial Public Class FormSlideU
    Inherits System.Windows.Forms.Form

    '浮动窗体显示专用

    Private MoveX(4) As Double
    ''' <summary>
    ''' Upper bound 4 is inclusive, so each array holds five elements.
    ''' </summary>
    Private MoveY(4) As Double

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()


        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ' Windows 窗体设计器所必需的

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on explicit disposal, not from finalization, and only when
        ' the container exists.
        If disposing AndAlso (Not components Is Nothing) Then
            components.Dispose()
        End If
        ' Base disposal runs even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
