' Stand-ins for the online stores' helper libraries (eSellerate, RegNow). Billing services are
' not rebuilt: each builds its store's buy URL from its arguments, nothing more.
Public Class esellerate
    Public Shared Function GetWebStoreURL(ByVal PublisherID As String, ByVal SKU As String) As String
        Return "https://store.esellerate.net/store/checkout/CustomLayout.aspx?s=" & Uri.EscapeDataString(SKU) & "&pc=" & Uri.EscapeDataString(PublisherID)
    End Function
End Class

Public Class RegNow
    Public Shared Function regGetBuyURL(ByVal Vendor As String, ByVal Product As String, ByVal Version As String) As String
        Return "https://www.regnow.com/softsell/nph-softsell.cgi?vendor=" & Uri.EscapeDataString(Vendor) & "&item=" & Uri.EscapeDataString(Product & " " & Version)
    End Function
End Class
