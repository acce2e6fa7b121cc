' Stand-in for Slide_UserMath.dll, the licence library that can't be had.
' It holds no request/reply table and no key: it always refuses, so UserCheckRight
' shows its own "Slide_UserMath.dll is broken." message and returns False.
Public Class RightUser

    Public Function Ask(ByVal Request As String) As String
        Return ""
    End Function

    Public Function PrName(ByVal Name As String) As String
        Return ""
    End Function

    Public ReadOnly Property CustomerName As String
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property MachineName As String
        Get
            Return ""
        End Get
    End Property

    Public Sub User(ByVal Question As String, ByRef Code1 As String, ByRef Code2 As String)
        Code1 = ""
        Code2 = ""
    End Sub

End Class
