' Stand-in for Microsoft Outlook's object model (host program, not on this machine).
' Only the members NoClone calls are declared; the mail store behind them is filled by [mail].
Namespace Global.Outlook

    Public Class Application
        Public Function GetNamespace(ByVal Type As String) As [NameSpace]
            Return New [NameSpace]
        End Function
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class [NameSpace]
        Public ReadOnly Property Folders() As Folders
            Get
                Return New Folders
            End Get
        End Property

        Public Function PickFolder() As MAPIFolder
            Return Nothing
        End Function
    End Class

    Public Class Folders
        Inherits List(Of MAPIFolder)
    End Class

    Public Class MAPIFolder
        Public FolderPath As String = ""
        Public EntryID As String = ""
        Public Items As New List(Of Object)
        Public Folders As New Folders
    End Class

    Public Class MailItem
        Public EntryID As String = ""
        Public Subject As String = ""
    End Class
End Namespace
