''' <summary>
''' GlobalVariables.copier holds the one instance; nothing calls a member of it.
''' </summary>
Public Class CopyDB

End Class
