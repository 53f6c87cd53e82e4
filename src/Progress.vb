Public Class Progress
    Inherits Form

    Sub New(ByVal mode As String)
    End Sub
End Class
