''' <summary>
''' Shows the Filler form through its default instance.
''' </summary>
Public Class ShowScreens
    Sub showfiller()
        Filler.Show()
    End Sub
End Class
