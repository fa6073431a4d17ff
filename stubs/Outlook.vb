' Stand-in for Microsoft Outlook's object model (a host program this machine lacks), with the
' members NoClone calls. The mail store is a folder tree of .eml files under the folder that the
' environment variable NOCLONE_MAIL_STORE names (by default ~/.local/share/NoClone/MailStore):
' each folder is a MAPIFolder, each .eml file a MailItem. An EntryID is the item's path in the
' store, hex-encoded, so it stays the same from run to run. Deleting moves a mail into "Deleted
' Items" of the first top folder; deleting it there removes the file.
Namespace Global.Outlook

    Public Enum OlDefaultFolders
        olFolderDeletedItems = 3
    End Enum

    Public Class Application
        ''' <summary>
        ''' The Type argument is ignored, where Outlook's GetNamespace accepts only "MAPI".
        ''' </summary>
        Public Function GetNamespace(ByVal Type As String) As [NameSpace]
            Return New [NameSpace]
        End Function
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class [NameSpace]
        ''' <summary>The store's root folder; Outlook shows its sub-folders as the top folders.</summary>
        Friend Shared ReadOnly Property Root() As String
            Get
                Dim r As String = Environment.GetEnvironmentVariable("NOCLONE_MAIL_STORE")
                If String.IsNullOrEmpty(r) Then r = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "NoClone", "MailStore")
                Return IO.Path.GetFullPath(r)
            End Get
        End Property

        Public ReadOnly Property Folders() As Folders
            Get
                Return New Folders(Root)
            End Get
        End Property

        Public Function GetFolderFromID(ByVal EntryID As String) As MAPIFolder
            Return New MAPIFolder(IO.Path.Combine(Root, Store.FromID(EntryID)))
        End Function

        ''' <summary>"Deleted Items" of the first top folder (made when missing).</summary>
        Public Function GetDefaultFolder(ByVal FolderType As OlDefaultFolders) As MAPIFolder
            ' FolderType is ignored and Deleted Items is always returned, where Outlook returns
            ' the default folder of the kind asked for.
            Dim top As String = IO.Directory.GetDirectories(Root)(0)
            Return New MAPIFolder(IO.Directory.CreateDirectory(IO.Path.Combine(top, "Deleted Items")).FullName)
        End Function

        Public Function GetItemFromID(ByVal EntryID As String) As MailItem
            Return New MailItem(IO.Path.Combine(Root, Store.FromID(EntryID)))
        End Function

        ''' <summary>A plain chooser of the store's folders; Nothing when cancelled.</summary>
        Public Function PickFolder() As MAPIFolder
            Using f As New Form, tree As New TreeView, ok As New Button, cancel As New Button
                f.Text = "Select Folder"
                f.ClientSize = New Drawing.Size(320, 360)
                f.StartPosition = FormStartPosition.CenterScreen
                tree.SetBounds(8, 8, 304, 306)
                ok.Text = "OK"
                ok.DialogResult = DialogResult.OK
                ok.SetBounds(148, 322, 78, 28)
                cancel.Text = "Cancel"
                cancel.DialogResult = DialogResult.Cancel
                cancel.SetBounds(234, 322, 78, 28)
                AddNodes(tree.Nodes, Folders)
                tree.ExpandAll()
                f.Controls.AddRange(New Control() {tree, ok, cancel})
                f.AcceptButton = ok
                f.CancelButton = cancel
                ' The choice is kept as it is made: Mono's tree forgets its selection once the
                ' dialog has closed.
                Dim chosen As MAPIFolder = Nothing
                AddHandler tree.AfterSelect, Sub(s, e) chosen = CType(e.Node.Tag, MAPIFolder)
                If f.ShowDialog() <> DialogResult.OK Then Return Nothing
                Return chosen
            End Using
        End Function

        Private Sub AddNodes(ByVal nodes As TreeNodeCollection, ByVal folders As Folders)
            For Each fld As MAPIFolder In folders
                Dim n As TreeNode = nodes.Add(fld.Name)
                n.Tag = fld
                AddNodes(n.Nodes, fld.Folders)
            Next
        End Sub
    End Class

    Friend Class Store
        Friend Shared Function ToID(ByVal path As String) As String
            Dim relative As String = path.Substring([NameSpace].Root.Length).TrimStart("/"c)
            Return BitConverter.ToString(Text.Encoding.UTF8.GetBytes(relative)).Replace("-", "")
        End Function

        Friend Shared Function FromID(ByVal id As String) As String
            Dim bytes(id.Length \ 2 - 1) As Byte
            For i As Integer = 0 To bytes.Length - 1
                bytes(i) = Convert.ToByte(id.Substring(i * 2, 2), 16)
            Next
            Return Text.Encoding.UTF8.GetString(bytes)
        End Function
    End Class

    Public Class Folders
        Implements IEnumerable

        Private ReadOnly mParent As String

        Friend Sub New(ByVal parent As String)
            mParent = parent
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New List(Of MAPIFolder)
            If IO.Directory.Exists(mParent) Then
                Dim dirs() As String = IO.Directory.GetDirectories(mParent)
                Array.Sort(dirs)
                For Each d As String In dirs
                    list.Add(New MAPIFolder(d))
                Next
            End If
            Return list.GetEnumerator()
        End Function
    End Class

    Public Class MAPIFolder
        Private ReadOnly mPath As String

        Friend Sub New(ByVal path As String)
            If Not IO.Directory.Exists(path) Then Throw New ArgumentException("The folder is not in the store: " & path)
            mPath = path
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return IO.Path.GetFileName(mPath)
            End Get
        End Property

        ''' <summary>As Outlook writes it: "\\Personal Folders\Inbox".</summary>
        Public ReadOnly Property FolderPath() As String
            Get
                Return "\\" & mPath.Substring([NameSpace].Root.Length).TrimStart("/"c).Replace("/", "\")
            End Get
        End Property

        Public ReadOnly Property EntryID() As String
            Get
                Return Store.ToID(mPath)
            End Get
        End Property

        Public ReadOnly Property Folders() As Folders
            Get
                Return New Folders(mPath)
            End Get
        End Property

        Public ReadOnly Property Items() As IEnumerable
            Get
                ' A snapshot list indexed from 0, where Outlook's Items collection is live and
                ' indexed from 1.
                Dim list As New List(Of Object)
                Dim files() As String = IO.Directory.GetFiles(mPath, "*.eml")
                Array.Sort(files)
                For Each f As String In files
                    list.Add(New MailItem(f))
                Next
                Return list
            End Get
        End Property

        ''' <summary>Opens the folder in the desktop's file manager.</summary>
        Public Sub Display()
            Process.Start(mPath)
        End Sub

        Friend ReadOnly Property Path() As String
            Get
                Return mPath
            End Get
        End Property
    End Class

    ''' <summary>A mail: an .eml file's headers (Subject, From, To, Date) and its text body.</summary>
    Public Class MailItem
        Private ReadOnly mPath As String
        Private ReadOnly mHeaders As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly mBody As String

        Friend Sub New(ByVal path As String)
            mPath = path
            Dim text As String = IO.File.ReadAllText(path).Replace(vbCrLf, vbLf)
            Dim split As Integer = text.IndexOf(vbLf & vbLf)
            Dim head As String = If(split < 0, text, text.Substring(0, split))
            mBody = If(split < 0, "", text.Substring(split + 2))
            Dim last As String = Nothing
            For Each line As String In head.Split(CChar(vbLf))
                If line.StartsWith(" ") OrElse line.StartsWith(vbTab) Then
                    If last IsNot Nothing Then mHeaders(last) &= " " & line.Trim()
                ElseIf line.Contains(":") Then
                    last = line.Substring(0, line.IndexOf(":"c)).Trim()
                    mHeaders(last) = line.Substring(line.IndexOf(":"c) + 1).Trim()
                End If
            Next
        End Sub

        Private Function Header(ByVal name As String) As String
            Dim v As String = Nothing
            mHeaders.TryGetValue(name, v)
            Return If(v, "")
        End Function

        Public ReadOnly Property EntryID() As String
            Get
                Return Store.ToID(mPath)
            End Get
        End Property

        Public ReadOnly Property Subject() As String
            Get
                Return Header("Subject")
            End Get
        End Property

        Public ReadOnly Property SenderEmailAddress() As String
            Get
                ' The whole From header, display name included, where Outlook's SenderEmailAddress
                ' gives only the address.
                Return Header("From")
            End Get
        End Property

        Public ReadOnly Property [To]() As String
            Get
                Return Header("To")
            End Get
        End Property

        Public ReadOnly Property ReceivedTime() As Date
            Get
                Dim d As DateTimeOffset
                If DateTimeOffset.TryParse(Header("Date").Replace(" (UTC)", ""), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d.LocalDateTime
                Return IO.File.GetLastWriteTime(mPath)
            End Get
        End Property

        Public ReadOnly Property Body() As String
            Get
                Return mBody
            End Get
        End Property

        ''' <summary>Moves the mail to "Deleted Items"; a mail already there is removed.</summary>
        Public Sub Delete()
            Dim bin As MAPIFolder = New [NameSpace]().GetDefaultFolder(OlDefaultFolders.olFolderDeletedItems)
            If IO.Path.GetDirectoryName(mPath) = bin.Path Then
                IO.File.Delete(mPath)
            Else
                Move(bin)
            End If
        End Sub

        Public Function Move(ByVal DestFldr As MAPIFolder) As MailItem
            Dim target As String = IO.Path.Combine(DestFldr.Path, IO.Path.GetFileName(mPath))
            Dim n As Integer = 1
            While IO.File.Exists(target)
                n += 1
                target = IO.Path.Combine(DestFldr.Path, IO.Path.GetFileNameWithoutExtension(mPath) & " (" & n & ").eml")
            End While
            IO.File.Move(mPath, target)
            Return New MailItem(target)
        End Function

        ''' <summary>Shows the mail in a plain read-only window.</summary>
        Public Sub Display()
            Dim f As New Form With {.Text = Subject, .ClientSize = New Drawing.Size(560, 420), .StartPosition = FormStartPosition.CenterScreen}
            Dim box As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
            box.Text = ("From: " & SenderEmailAddress & vbLf & "To: " & [To] & vbLf & "Date: " & ReceivedTime & vbLf & "Subject: " & Subject & vbLf & vbLf & Body).Replace(vbLf, vbCrLf)
            f.Controls.Add(box)
            f.Show()
        End Sub
    End Class
End Namespace
