' Stand-in for the eSellerate purchase and licence control (a billing and licence service, not
' rebuilt here). No purchase can be made: Purchase answers -1, no purchase, unless a test sets
' PurchaseAnswer and SerialNumbers itself. ValidateSerialNumber refuses every serial number.
Imports System.Runtime.InteropServices

Namespace ESELLERATECONTROL350Lib

    <ProgId("eSellerateControl.350")> _
    Public Class eSeller

        Public Shared PurchaseAnswer As Integer = -1
        Public Shared SerialNumbers As New List(Of String)

        Public Function Purchase(ByVal publisherId As String, ByVal skuId As String, ByVal previewCertificate As String, _
                                 ByVal supportUrl As String, ByVal title As String, ByVal description As String, _
                                 ByVal quantity As Integer, ByVal a As String, ByVal b As String, ByVal c As String, _
                                 ByVal d As String, ByVal e As String) As Integer
            Return PurchaseAnswer
        End Function

        Public Function GetSerialNumberCount() As Integer
            Return SerialNumbers.Count
        End Function

        ''' <summary>The serial numbers are counted from 1.</summary>
        Public Function GetSerialNumber(ByVal index As Integer) As String
            Return SerialNumbers(index - 1)
        End Function

        Public Function ValidateSerialNumber(ByVal serial As String, ByVal name As String, ByVal extra As String, _
                                             ByVal publisherKey As String) As Integer
            Return 0
        End Function

    End Class

End Namespace
