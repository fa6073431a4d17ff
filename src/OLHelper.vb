''' <summary>
''' Access to Outlook for the e-mail search: folders by path and EntryID, mail bodies, opening
''' mails and folders, and the mail actions.
''' </summary>
Public Class OLHelper
    Public OLNS As Outlook.NameSpace

    Public Sub New()
        OLNS = New Outlook.Application().GetNamespace("MAPI")
    End Sub

    ''' <summary>True when Outlook answers and has a mail store with folders.</summary>
    Public Shared Function IsOLAvailable() As Boolean
        Try
            Return New OLHelper().OLNS.Folders.GetEnumerator().MoveNext()
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>True when the MAPI property wrapper can be created.</summary>
    Public Shared Function IsWrapperRegistered() As Boolean
        Try
            Dim Wrapper As New MAPIPROPLib.MAPIPropWrapper
            Wrapper.Initialize()
            Wrapper.Uninitialize()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The wrapper comes with the program here, so there is nothing to register.</summary>
    Public Shared Sub RegisterWrapper()
    End Sub

    ''' <summary>The EntryID of the folder with this path (such as "\\Personal Folders\Inbox"), or "".</summary>
    Public Function GetFoldersEntryID(ByVal FolderPath As String, ByVal Folders As Outlook.Folders) As String
        For Each Fld As Outlook.MAPIFolder In Folders
            If String.Equals(Fld.FolderPath, FolderPath, StringComparison.OrdinalIgnoreCase) Then Return Fld.EntryID
            Dim Found As String = GetFoldersEntryID(FolderPath, Fld.Folders)
            If Found <> "" Then Return Found
        Next
        Return ""
    End Function

    ''' <summary>Adds the EntryIDs of the folder and of every folder below it.</summary>
    Public Sub GetSubfolder(ByVal FolderEntryID As String, ByVal SubFolders As ArrayList)
        SubFolders.Add(FolderEntryID)
        For Each Fld As Outlook.MAPIFolder In EntryID2MAPIFolder(FolderEntryID).Folders
            GetSubfolder(Fld.EntryID, SubFolders)
        Next
    End Sub

    Public Function EntryID2MAPIFolder(ByVal EntryID As String) As Outlook.MAPIFolder
        Return OLNS.GetFolderFromID(EntryID)
    End Function

    Public Function GetMailBody(ByVal EntryID As String) As String
        Return OLNS.GetItemFromID(EntryID).Body
    End Function

    Public Sub OpenEmail(ByVal EntryID As String)
        OLNS.GetItemFromID(EntryID).Display()
    End Sub

    Public Sub OpenFolder(ByVal FolderPath As String)
        Dim EntryID As String = GetFoldersEntryID(FolderPath, OLNS.Folders)
        If EntryID <> "" Then EntryID2MAPIFolder(EntryID).Display()
    End Sub

    ''' <summary>Moves the mail to Deleted Items.</summary>
    Public Sub DeleteMail(ByVal EntryID As String)
        OLNS.GetItemFromID(EntryID).Delete()
    End Sub

    ''' <summary>Deletes the mail, then deletes it again from Deleted Items, as Outlook does.</summary>
    Public Sub PermDeleteMail(ByVal EntryID As String)
        OLNS.GetItemFromID(EntryID).Move(OLNS.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderDeletedItems)).Delete()
    End Sub

    Public Sub MoveMail(ByVal EntryID As String, ByVal DestFolderEntryID As String)
        OLNS.GetItemFromID(EntryID).Move(EntryID2MAPIFolder(DestFolderEntryID))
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
