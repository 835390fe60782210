Option Explicit On 

''' <summary>
''' Inherits Form and gets its controls from the designer partial class.
''' </summary>
Public Class Storage

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

End Class
