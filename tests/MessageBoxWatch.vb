Imports System.Reflection

''' <summary>
''' MsgBox and MessageBox.Show are modal. A Timer started before the call keeps ticking inside
''' the modal loop: it reads the text of each box that opens and closes it.
''' </summary>
Public Class MessageBoxWatch
    Implements IDisposable

    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly Answer As DialogResult
    Private WithEvents Tick As New Timer With {.Interval = 50}

    Public Sub New(Optional ByVal answer As DialogResult = DialogResult.OK)
        Me.Answer = answer
        Tick.Start()
    End Sub

    Private Sub Tick_Tick(sender As Object, e As EventArgs) Handles Tick.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name.Contains("MessageBox") Then
                Texts.Add(BoxText(f))
                f.DialogResult = Answer
                f.Close()
            End If
        Next
    End Sub

    Private Shared Function BoxText(ByVal f As Form) As String
        For Each fi As FieldInfo In f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
            If fi.FieldType Is GetType(String) AndAlso fi.Name.ToLower().Contains("text") Then
                Return CStr(fi.GetValue(f))
            End If
        Next
        Return f.Text
    End Function

    ''' <summary>The text of the only box shown, or Nothing when none was.</summary>
    Public ReadOnly Property Last As String
        Get
            Return If(Texts.Count = 0, Nothing, Texts(Texts.Count - 1))
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Tick.Stop()
        Tick.Dispose()
    End Sub
End Class
