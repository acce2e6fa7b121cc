' TEMPORARY compile placeholders: each piece is replaced by its real file, then this file is deleted.
Public Class FormNcTime
    Inherits Form
    Friend WithEvents LblFile As New Label
End Class
Public Class FormSet
    Inherits Form
End Class
