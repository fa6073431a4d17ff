' Stand-in for the MAPI property wrapper (a COM library of the Outlook host, not on this machine).
' Only the members NoClone calls are declared; [mail] fills them.
Namespace Global.MAPIPROPLib
    Public Class MAPIPropWrapper
        Public Sub Initialize()
        End Sub

        Public Sub Uninitialize()
        End Sub

        Public Function GetOneProp(ByVal Item As Object, ByVal Tag As Integer) As Object
            Return Nothing
        End Function
    End Class

    Public Class MAPIPropWrapperClass
        Inherits MAPIPropWrapper
    End Class
End Namespace
