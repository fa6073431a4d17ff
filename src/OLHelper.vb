''' <summary>
''' Access to Outlook for the e-mail search: folders by path and EntryID, mail bodies, and the
''' mail actions. Declared here; [mail] writes it against the Outlook object model.
''' </summary>
Public Class OLHelper
    Public OLNS As Outlook.NameSpace

    Public Sub New()
        OLNS = New Outlook.Application().GetNamespace("MAPI")
    End Sub

    Public Shared Function IsOLAvailable() As Boolean
        Return False
    End Function

    Public Shared Function IsWrapperRegistered() As Boolean
        Return False
    End Function

    Public Shared Sub RegisterWrapper()
    End Sub

    Public Function GetFoldersEntryID(ByVal FolderPath As String, ByVal Folders As Outlook.Folders) As String
        Return ""
    End Function

    Public Sub GetSubfolder(ByVal FolderEntryID As String, ByVal SubFolders As ArrayList)
    End Sub

    Public Function EntryID2MAPIFolder(ByVal EntryID As String) As Outlook.MAPIFolder
        Return Nothing
    End Function

    Public Function GetMailBody(ByVal EntryID As String) As String
        Return ""
    End Function

    Public Sub OpenEmail(ByVal EntryID As String)
    End Sub

    Public Sub OpenFolder(ByVal FolderPath As String)
    End Sub

    Public Sub DeleteMail(ByVal EntryID As String)
    End Sub

    Public Sub PermDeleteMail(ByVal EntryID As String)
    End Sub

    Public Sub MoveMail(ByVal EntryID As String, ByVal DestFolderEntryID As String)
    End Sub
End Class

''' <summary>What MailMarkerForm asks SearchDB.MarkMail to mark.</summary>
Public Structure MarkMailArg
    Public Older As Boolean
    Public Newer As Boolean
    Public FolderID As String
    Public SubFolder As Boolean
    Public Sender As String
End Structure

Public Enum MailActionType
    Delete
    PermDelete
    Move
End Enum

''' <summary>The mail action MailActionForm runs on its worker, with the destination folder of a move.</summary>
Public Structure MailActionArg
    Public ActionType As MailActionType
    Public EntryID As String
End Structure
