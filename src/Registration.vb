Public Class Registration
    Inherits Form
End Class
