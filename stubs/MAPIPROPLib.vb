' Stand-in for the MAPI property wrapper, a COM library that reads a mail's MAPI properties by
' tag (host program: not on this machine). It answers the five tags NoClone asks for from the
' stand-in Outlook's mail items (see Outlook.vb).
Namespace Global.MAPIPROPLib

    Public Class MAPIPropWrapper
        Public Sub Initialize()
        End Sub

        Public Sub Uninitialize()
        End Sub

        Public Function GetOneProp(ByVal Item As Object, ByVal Tag As Integer) As Object
            Dim Mail As Outlook.MailItem = CType(Item, Outlook.MailItem)
            Select Case Tag
                Case &H37001E
                    Return Mail.Subject
                Case &HE060040
                    Return Mail.ReceivedTime
                Case &HC1F001E
                    Return Mail.SenderEmailAddress
                Case &H76001E
                    Return Mail.[To]
                Case &H1000001E
                    Return Mail.Body
            End Select
            Throw New ArgumentException("MAPI property not found: " & Hex(Tag))
        End Function
    End Class

    Public Class MAPIPropWrapperClass
        Inherits MAPIPropWrapper
    End Class
End Namespace
