' TEMPORARY compile placeholders: each piece is replaced by its real file, then this file is deleted.
Public Class UserFormMente
    Inherits Form
End Class
Public Class FormWeb
    Inherits Form
End Class
Public Class DialogHint
    Inherits Form
End Class
Public Class DialogHintHeel
    Inherits Form
End Class
Public Class DialogHintL
    Inherits Form
End Class
Public Class DialogHintNaname
    Inherits Form
End Class
Public Class DialogHintPlunge
    Inherits Form
End Class
