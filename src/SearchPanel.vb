' Sets up a search from a panel where the user picks a source (file system or Outlook mail), a
' folder and a file-type pattern, then starts or cancels the search by raising events for the
' host. AddPath turns a typed, browsed or dropped folder into a list entry. It checks that the
' folder exists, ends it with a backslash, replaces a mapped network drive with its UNC path, adds
' the type pattern and drops duplicates. Entries added as targets go to lstTarget and the others
' to lstPath. SearchEvent needs a typed path or an lstPath entry before it raises OnSearch. The
' preset list, the two source radio buttons and the definition dialogs keep each other in step
' through their change handlers, which also write the chosen definition into the shared search
' database.
Option Explicit On
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.IO
Imports System.Collections.Specialized
Imports System.Management
Public Class SearchPanel
    Public Event OnSearch(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event OnCancel(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event OnPanelResize(ByVal expand As Boolean)
    Public Event OnDefine(ByVal IsMP3 As Boolean, ByVal Selected As Integer)
    Private SearchStatus As Integer '0 - search cancelled, 1 - search initiated, 2 - search completed
    ''' <summary>
    ''' CheckNetworkPath reads the registration type from this to choose which network-path message
    ''' to show.
    ''' </summary>
    Private RegCode As New CRegCode
    ''' <summary>
    ''' Image indexes for list entries. AddPath also reads ImageIndex to tell mail entries
    ''' (ssiEmails) from file entries when checking for duplicates, and FillPath puts
    ''' SearchPath.SourceType in the same slot.
    ''' </summary>
    Private Enum SearchSourceIcon
        ssiFiles = 0
        ssiEmails = 1
    End Enum
    ''' <summary>
    ''' Keyed by folder path with a trailing backslash and built once by InitProtectFolders. AddPath
    ''' warns when a new folder's normalised path is one of the keys.
    ''' </summary>
    Private gProtectDir As Collection
    ''' <summary>
    ''' Created on first need, either by AddPath's system-folder prompt or by the exclusion link,
    ''' and then reused.
    ''' </summary>
    Public mdlgExclusion As DlgExclusion
    ''' <summary>
    ''' Created in the constructor and replaced by a new dialog, with fresh event handlers, each
    ''' time a file preset is selected.
    ''' </summary>
    Public mdlgDefine As DlgDefine
    Public mdlgEmailDefine As DlgEmailDefine
    ''' <summary>
    ''' Flipped by the close picture box, which raises the value held before the flip.
    ''' </summary>
    Private Expanded As Boolean
    ''' <summary>
    ''' Shows or hides the extra-path panel and sets the link text to match its new visibility.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMorePath.LinkClicked
        Me.pnlPaths.Visible = Not Me.pnlPaths.Visible
        If Me.pnlPaths.Visible Then
            Me.lnkMorePath.Text = "<Hide path(s)"
        Else
            Me.lnkMorePath.Text = "Add more path(s)>"
        End If
    End Sub
    ''' <summary>
    ''' For the e-mail preset this opens the MAPI folder picker. Text must be set before Tag,
    ''' because setting Text fires txtPath_TextChanged, which clears Tag; the EntryID stored after
    ''' it spares AddPath a lookup.
    ''' </summary>
    Private Sub cmdBrowseFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseFolder.Click
        Dim strPathHolder As String
        If LstPredefined.SelectedIndex = DlgDefine.DefineType.Email Then
            Dim Fldr As Outlook.MAPIFolder
            Dim App As New Outlook.ApplicationClass
            Dim NS As Outlook.NameSpace
            NS = App.GetNamespace("MAPI")
            Fldr = NS.PickFolder()
            ' Cancelling the picker returns Nothing, so the path box is left as it was.
            If Not Fldr Is Nothing Then
                Me.txtPath.Text = Fldr.FolderPath
                Me.txtPath.Tag = Fldr.EntryID
            End If
        Else
            Try
                Dim FolderStr As String
                ' An empty box opens the dialog at My Documents.
                If Me.txtPath.Text = "" Then
                    FolderStr = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                Else
                    FolderStr = Me.txtPath.Text
                End If
                With FldMain
                    .Description = My.Resources.DialogMessage.SP_SelectAFolder
                    .SelectedPath = FolderStr
                    .ShowDialog()
                    ' A cancelled dialog keeps SelectedPath at its starting folder, so cancelling
                    ' on an empty box still fills it with the My Documents path.
                    strPathHolder = .SelectedPath
                End With

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                ' If an exception came before the assignment, strPathHolder is Nothing, which VB
                ' treats as equal to "", so the box is not changed.
                If strPathHolder <> "" Then
                    txtPath.Text = strPathHolder
                End If
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Queries Win32_NetworkConnection on the local machine through WMI and returns the RemotePath
    ''' of the connection whose LocalName equals the drive letter, ignoring case. When nothing
    ''' matches it returns "". If more than one connection matches, the last one wins.
    ''' </summary>
    Public Function GetUNCForDriveLetter(ByVal driveLetter As String) As String
        Dim UNCPath As String = ""
        Dim ManagementClass As New ManagementPath
        Dim oClass As System.Management.ManagementClass = Nothing
        Dim Connection As System.Management.ManagementObject
        Dim queryResults As System.Management.ManagementObjectCollection
        ManagementClass.Server = "."
        ManagementClass.NamespacePath = "root\CIMV2"
        ManagementClass.RelativePath = "Win32_NetworkConnection"
        Dim wmiScope As New ManagementScope(ManagementClass)
        Dim wmiPath As ManagementPath = ManagementClass
        ' The arguments are no context, a two-second timeout and amended qualifiers on.
        Dim wmiOptions As New ObjectGetOptions( _
                                                Nothing, _
                                                New System.TimeSpan(0, 0, 0, 2), _
                                                True)
        oClass = New System.Management.ManagementClass( _
                                                        wmiScope, _
                                                        wmiPath, _
                                                        wmiOptions)
        queryResults = oClass.GetInstances
        For Each Connection In queryResults
            ' The colon is added only once, so "Z" and "Z:" both compare as "Z:".
            If Not (driveLetter.EndsWith(":")) Then
                driveLetter += ":"
            End If
            Try
                ' If a connection's property cannot be read, the exception is caught and its
                ' message written to the console instead of stopping the call.
                If (Connection("LocalName").ToString.ToUpper() = driveLetter.ToUpper()) Then
                    UNCPath = Connection("RemotePath")
                End If
            Catch exc As Exception
                Console.WriteLine(exc.Message)
            Finally
                If oClass IsNot Nothing Then
                    oClass.Dispose()
                End If
            End Try
        Next
        Return UNCPath
    End Function

    ''' <summary>
    ''' Checks sPath (or txtPath when sPath is empty) against the current source and builds the
    ''' entry text. The entry goes to lstTarget when IsTarget is set, otherwise to lstPath, unless
    ''' an equal entry already exists. File entries are the folder plus a pattern; mail entries are
    ''' the folder path, with its EntryID kept in Tag. Exceptions are logged, not raised.
    ''' </summary>
    Private Sub AddPath(ByVal IsTarget As Boolean, Optional ByVal sPath As String = "")
        Try

            Dim IsFilePath As Boolean
            Dim i As Short
            Dim lstItm As ListViewItem
            Dim polishedPath As String
            Dim NetPathCount As Integer
            Dim strNewPath As String

            ' True for every source except the e-mail preset.
            IsFilePath = (lstPredefined.SelectedIndex <> DlgDefine.DefineType.Email)

            If sPath = "" Then
                sPath = txtPath.Text
            End If
            ' Normalises to one trailing backslash: "C:\Music" and "C:\Music\" both become
            ' "C:\Music\", so duplicate checks and gProtectDir keys compare alike.
            If Microsoft.VisualBasic.Right(sPath, 1) = "\" Then
                polishedPath = sPath
            Else
                polishedPath = sPath & "\"
            End If

            If IsFilePath Then
                ' The existence check uses the path as given, before the UNC rewrite.
                If Not My.Computer.FileSystem.DirectoryExists(sPath) Then
                    MsgBox(My.Resources.DialogMessage.SP_PathNotExist, MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                Dim WindowsDir As String

                ' SystemRoot is used when set; windir is read only when it is missing.
                If Environment.GetEnvironmentVariable("SystemRoot") Is Nothing Then
                    WindowsDir = Environment.GetEnvironmentVariable("windir").ToLower()
                Else
                    WindowsDir = Environment.GetEnvironmentVariable("SystemRoot").ToLower()
                End If

                ' Case-insensitive prefix test: "C:\Program Files\App" and "C:\Windows\Temp" both
                ' match. The prompt appears only while system files are protected, or before any
                ' exclusion dialog exists. Yes opens the exclusion dialog, and the folder is added
                ' whatever the answer.
                If sPath.ToLower.IndexOf(My.Computer.FileSystem.SpecialDirectories.ProgramFiles.ToLower()) = 0 Or _
                sPath.ToLower.IndexOf(WindowsDir) = 0 Then
                    If mdlgExclusion Is Nothing OrElse mdlgExclusion.chkProtectSystemFiles.Checked = True Then
                        If MsgBox(My.Resources.DialogMessage.SP_SystemFolderProtected, MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            If mdlgExclusion Is Nothing Then
                                mdlgExclusion = New DlgExclusion
                            End If
                            mdlgExclusion.ShowDialog()
                        End If
                    End If
                End If
                Dim DriveLetter As String
                ' The first two characters decide the case. "\\" is already a UNC path. Otherwise,
                ' for example, "Z:" is checked as a drive, and "Z:\Docs\" on a drive mapped to
                ' "\\server\share" becomes "\\server\share\Docs\".
                DriveLetter = polishedPath.Substring(0, 2)
                If DriveLetter <> "\\" Then
                    Dim drive As New System.IO.DriveInfo(DriveLetter)
                    If drive.DriveType = System.IO.DriveType.Network Then
                        Dim UNC As String
                        UNC = GetUNCForDriveLetter(DriveLetter)
                        If UNC <> "" Then
                            polishedPath = UNC & polishedPath.Substring(2)
                        End If
                    End If
                End If
                ' The four preset type names expand to fixed pattern lists. Any other text is
                ' appended as typed, so "*.txt" on "C:\Docs\" gives "C:\Docs\*.txt".
                Dim SelectedItemText As String = txtExt.Text
                Select Case SelectedItemText
                    Case My.Resources.DialogMessage.SP_ItemMusic
                        strNewPath = polishedPath & "*.mp3; *.rm; *.wav"
                    Case My.Resources.DialogMessage.SP_ItemMovie
                        strNewPath = polishedPath & "*.mpg; *.mpeg; *.avi; *.rm; *.rmbv; *.mov; *.wmv"
                    Case My.Resources.DialogMessage.SP_ItemImage
                        strNewPath = polishedPath & "*.jpg; *.bmp; *.gif"
                    Case My.Resources.DialogMessage.SP_ItemAll
                        strNewPath = polishedPath & "*.*"
                    Case Else
                        strNewPath = polishedPath & txtExt.Text
                End Select
            Else
                ' A mail path loses one trailing "/" before the folder lookup; an empty EntryID
                ' from the lookup means the mail store has no such folder.
                If sPath.LastIndexOf("/") = sPath.Length - 1 Then
                    sPath = sPath.Substring(0, sPath.Length - 1)
                End If
                Dim OL As New OLHelper
                If OL.GetFoldersEntryID(sPath, OL.OLNS.Folders) = "" Then
                    MsgBox(My.Resources.DialogMessage.SP_PathNotExist, MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End If

            ' Duplicates are matched ignoring case: mail entries on the folder path, file entries
            ' on the path plus pattern. Any match ends the call without a message. The same passes
            ' count the entries tagged "network" for the Home edition limit. lstTarget is scanned
            ' only when adding a target, while lstPath is scanned every time.
            If IsTarget Then
                For i = 0 To lstTarget.Items.Count - 1
                    If (lstTarget.Items(i).ImageIndex = SearchSourceIcon.ssiEmails) Then
                        If String.Compare(lstTarget.Items(i).Text, polishedPath, True) = 0 Then
                            Exit Sub
                        End If
                    Else
                        If lstTarget.Items(i).Tag = "network" Then
                            NetPathCount += 1
                        End If
                        If String.Compare(lstTarget.Items(i).Text, strNewPath, True) = 0 Then
                            Exit Sub
                        End If
                    End If
                Next
            End If
            For i = 0 To lstPath.Items.Count - 1
                If (lstPath.Items(i).ImageIndex = SearchSourceIcon.ssiEmails) Then
                    If String.Compare(lstPath.Items(i).Text, polishedPath, True) = 0 Then
                        Exit Sub
                    End If
                Else
                    If lstPath.Items(i).Tag = "network" Then
                        NetPathCount += 1
                    End If
                    If String.Compare(lstPath.Items(i).Text, strNewPath, True) = 0 Then
                        Exit Sub
                    End If
                End If
            Next
            If Me.lstPredefined.SelectedIndex = DlgDefine.DefineType.Email Then
                If IsTarget Then
                    lstItm = Me.lstTarget.Items.Add(polishedPath, SearchSourceIcon.ssiEmails)
                Else
                    lstItm = Me.lstPath.Items.Add(polishedPath, SearchSourceIcon.ssiEmails)
                End If
                'store entryid here. first test it out
                If txtPath.Tag = "" Then
                    ' When Browse did not supply an EntryID (typing clears it), it is looked up
                    ' here from the typed folder path.
                    Dim OL As New OLHelper
                    txtPath.Tag = OL.GetFoldersEntryID(txtPath.Text, OL.OLNS.Folders)
                End If
                lstItm.Tag = txtPath.Tag
                lstItm.BackColor = Color.PaleGoldenrod
                ' The second column shows whether subfolders are included, taken from chkSubDir
                ' when the entry is added.
                lstItm.SubItems.Add(IIf(chkSubDir.Checked, My.Resources.DialogMessage.Common_Yes, My.Resources.DialogMessage.Common_No))
            Else
                'file systems
                CheckSystemDrive(polishedPath)
                ' On the Home edition the number of network entries already counted goes to
                ' RegHelper. A False result ends the call without adding anything, after
                ' CheckSystemDrive has already shown any drive-root tip.
                If RegHelper.GetEdition() = RegHelper.FinalEdition.Home AndAlso Not RegHelper.CheckNetworkPathCount(NetPathCount) Then
                    Exit Sub
                End If
                If IsTarget Then
                    lstItm = Me.lstTarget.Items.Add(strNewPath, SearchSourceIcon.ssiFiles)
                Else
                    lstItm = Me.lstPath.Items.Add(strNewPath, SearchSourceIcon.ssiFiles)
                End If
                lstItm.SubItems.Add(IIf(chkSubDir.Checked, My.Resources.DialogMessage.Common_Yes, My.Resources.DialogMessage.Common_No))
            End If

            ' The "network" tag is what later duplicate passes count toward the Home edition
            ' limit.
            If IsNetworkDrive(sPath) Then
                lstItm.Tag = "network"
            End If
            ' The warning comes after the entry is added, so a protected folder stays in the list.
            ' The message is shown through MyMsgBoxNSettings together with a user setting.
            If gProtectDir.Contains(polishedPath) Then
                MyMsgBoxNSettings(gUserSettings.DontShowWarnExcludedWin, My.Resources.DialogMessage.SP_ProtectedFolder, My.Resources.DialogMessage.SP_ProtectSystemFolder, frmMyMsgBox.enumIconType.icoTips)
            End If

        Catch ex As Exception
            ' Any exception, such as an invalid drive string passed to DriveInfo, is logged here
            ' and no entry is added.
            AppLogHelper.LogException(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' History is saved before AddPath, so a path that is then rejected still goes into the
    ''' history.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        SaveHistory()
        AddPath(False)
    End Sub

    ''' <summary>
    ''' Removes every selected entry from lstPath only; lstTarget has its own remove button.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        For Each itm As ListViewItem In Me.lstPath.SelectedItems
            itm.Remove()
        Next
    End Sub
    ''' <summary>
    ''' Disabled at once so a second click cannot start another search. SearchEvent turns it back on
    ''' only when it refuses an empty path.
    ''' </summary>
    Private Sub BtnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSearch.Click
        BtnSearch.Enabled = False
        SearchEvent(sender, e)
    End Sub
    ''' <summary>
    ''' Public so the host can start a search without the button. When a path is typed but both
    ''' lists are empty, InitSearch adds that path as a target before OnSearch is raised.
    ''' </summary>
    Public Sub SearchEvent(ByVal sender As Object, ByVal e As System.EventArgs)

        SaveHistory()
        ' Only lstPath is checked here: the call is refused when the path box is empty and lstPath
        ' has no entries.
        If (txtPath.Text = "" And Me.lstPath.Items.Count = 0) Then
            MsgBox(My.Resources.DialogMessage.SP_EmptyPath, MsgBoxStyle.Information)
            BtnSearch.Enabled = True
            txtPath.Focus()
            Exit Sub
        End If

        ' Runs before the event, so the host sees the filled lists and the Cancel button.
        InitSearch()

        RaiseEvent OnSearch(sender, e)
    End Sub
    ''' <summary>
    ''' Opens the shared search database on first use and turns the typed path into a single target
    ''' when both lists are empty. If AddPath rejects that path, the lists stay empty and
    ''' SearchEvent still raises OnSearch.
    ''' </summary>
    Public Sub InitSearch()

        If gSearchDB Is Nothing Then
            gSearchDB = New SearchDB(False)
        End If

        If (Me.lstPath.Items.Count + Me.lstTarget.Items.Count = 0) Then
            AddPath(True)
        End If

        Me.BtnSearch.Visible = False
        Me.BtnCancel.Visible = True
        Me.BtnCancel.Enabled = True
    End Sub
    ''' <summary>
    ''' Clears both lists and the exclusions, marks the shared session as unmodified with no working
    ''' file, and builds the protected-folder list if it does not exist yet. Errors are shown in a
    ''' message box.
    ''' </summary>
    Public Sub NewSession()
        Try
            lstPath.Items.Clear()
            lstTarget.Items.Clear()
            If Not (mdlgExclusion Is Nothing) Then
                mdlgExclusion.ClearAll()
            End If
            ' These reset fields belong to the shared session object, not to this panel.
            gSrchSession.isModified = False
            gSrchSession.WorkingFile = ""
            InitProtectFolders()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub txtPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        ' A folder typed after Browse gets its own EntryID, looked up by its path in AddPath.
        txtPath.Tag = ""
    End Sub

    ''' <summary>
    ''' Only file drops are accepted; other data keeps the default no-drop effect.
    ''' </summary>
    Private Sub txtPath_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtPath.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

    ''' <summary>
    ''' When several items are dropped, only the first goes into the box.
    ''' </summary>
    Private Sub txtPath_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtPath.DragDrop
        Dim PathList() As String = e.Data.GetData(DataFormats.FileDrop, False)
        txtPath.Text = PathList(0)
    End Sub
    ''' <summary>
    ''' Each dropped item goes to lstPath through AddPath, so a dropped file, not being a directory,
    ''' gets the path-not-found message.
    ''' </summary>
    Private Sub lstPath_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstPath.DragDrop
        Dim FilePath() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim File As String
        For Each File In FilePath
            AddPath(False, File)
        Next
    End Sub

    Private Sub lstPath_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstPath.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        End If
    End Sub

    ''' <summary>
    ''' The dialog instance is reused, so exclusions set earlier are still there when it is shown
    ''' again.
    ''' </summary>
    Private Sub LnkExclusion_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkExclusion.LinkClicked

        If mdlgExclusion Is Nothing Then
            mdlgExclusion = New DlgExclusion
        End If
        mdlgExclusion.ShowDialog()
    End Sub
    ''' <summary>
    ''' RefreshHistory fills the combo boxes and sets the path to My Documents. Selecting preset 0
    ''' then fires LstPredefined_SelectedIndexChanged if the index changes, which builds a new
    ''' DlgDefine and writes its definition to the search database. The free edition also loses the
    ''' define, exclusion and add-target links.
    ''' </summary>
    Private Sub SearchPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshHistory()
        Me.LstPredefined.SelectedIndex = 0
        If My.Settings.IsFreeEdition Then
            LnkDefine.Enabled = False
            Me.LnkExclusion.Enabled = False
            Me.LnkAddSearchTarget.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds both combo boxes: the four preset type names come first, then the saved extensions,
    ''' then the saved paths, and the path box is reset to My Documents.
    ''' </summary>
    Public Sub RefreshHistory()

        Me.txtExt.Items.Clear()
        Me.txtPath.Items.Clear()
        With txtExt.Items
            .Add(My.Resources.DialogMessage.SP_ItemAll)
            .Add(My.Resources.DialogMessage.SP_ItemImage)
            .Add(My.Resources.DialogMessage.SP_ItemMovie)
            .Add(My.Resources.DialogMessage.SP_ItemMusic)
        End With
        ' Missing settings collections are created empty so that SaveHistory and the CopyTo calls
        ' below can use them.
        If (My.Settings.PathListHistory Is Nothing) Then
            My.Settings.PathListHistory = New StringCollection()
        End If
        If (My.Settings.FileTypeHistory Is Nothing) Then
            My.Settings.FileTypeHistory = New StringCollection()
        End If

        ' With no history the array is declared with upper bound -1, so it is empty and AddRange
        ' is skipped.
        Dim strHistories(My.Settings.PathListHistory.Count - 1) As String

        My.Settings.PathListHistory.CopyTo(strHistories, 0)
        If My.Settings.PathListHistory.Count > 0 Then
            Me.txtPath.Items.AddRange(strHistories)
        End If
        txtPath.Text = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        Dim strExtHistory(My.Settings.FileTypeHistory.Count - 1) As String
        My.Settings.FileTypeHistory.CopyTo(strExtHistory, 0)
        If My.Settings.FileTypeHistory.Count > 0 Then
            Me.txtExt.Items.AddRange(strExtHistory)
        End If
    End Sub

    ''' <summary>
    ''' Shows a message that depends on the registration type when the folder is a UNC path or on a
    ''' network drive. Unregistered copies get an information box; the home registration gets a
    ''' Yes/No box whose Yes opens the order page. It only informs and blocks nothing.
    ''' </summary>
    Private Sub CheckNetworkPath(ByVal FolderStr As String)
        If RegCode.GetRegType = CRegCode.enumRegType.rtNotReg Then

            If Microsoft.VisualBasic.Left(FolderStr, 2) = "\\" Or IsNetworkDrive(FolderStr) Then
                MsgBox(My.Resources.DialogMessage.SP_TrialVersionFunction + vbCrLf + My.Resources.DialogMessage.Common_Help, MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxHelp, My.Resources.DialogMessage.SP_NetworkPath)
            End If

        ElseIf RegCode.GetRegType = CRegCode.enumRegType.rtHome Then
            If Microsoft.VisualBasic.Left(FolderStr, 2) = "\\" Or IsNetworkDrive(FolderStr) Then
                If MsgBox(My.Resources.DialogMessage.SP_HomeVersionFunction + vbCrLf + My.Resources.DialogMessage.SP_VisitOrderPage + vbCrLf + My.Resources.DialogMessage.Common_Help, MsgBoxStyle.Information + vbMsgBoxHelp + vbYesNo, My.Resources.DialogMessage.SP_NetworkPathNotAllowed) = MsgBoxResult.Yes Then
                    RegHelper.BuyOnline()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' AddPath passes its normalised file path, so "C:\" matches the system drive while "C:\Users\"
    ''' does not; a folder below the root never matches.
    ''' </summary>
    Private Sub CheckSystemDrive(ByVal FolderStr As String)

        'check system drive.
        ' A drive root such as "C:\" (here "/", given as "/\") is compared with the root of the
        ' system folder's drive: "C:\Windows\system32" gives "C:\". The string comparison is
        ' case-sensitive.
        If SystemDirectory() <> "" AndAlso FolderStr.TrimEnd("\"c) = IO.Path.GetPathRoot(SystemDirectory()).TrimEnd("\"c) Then
            ' The tip is shown through MyMsgBoxNSettings with a user setting; when SystemDirectory
            ' is empty the comparison is skipped entirely.
            MyMsgBoxNSettings(gUserSettings.DontShowSrchPersonal, My.Resources.DialogMessage.SP_RecommendSearch, My.Resources.DialogMessage.SP_PersonalData, frmMyMsgBox.enumIconType.icoTips)
        End If

    End Sub

    Private Sub InitProtectFolders()
        ' Created only once. Calling again does not refill or reset the list. AddPath looks the
        ' folders up by key, in its own form with a trailing "\".
        If gProtectDir Is Nothing Then
            gProtectDir = New Collection()
            ' Keys of a VB Collection are matched ignoring case, so "c:\windows\system32\" finds
            ' the entry. Only these exact folders match; their subfolders do not.
            gProtectDir.Add(SystemDirectory(), SystemDirectory() & "\")
            gProtectDir.Add(My.Computer.FileSystem.SpecialDirectories.ProgramFiles, My.Computer.FileSystem.SpecialDirectories.ProgramFiles & "\")
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        ' The UI culture is set before InitializeComponent so that resources loaded by the
        ' designer code use the saved language.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.Language)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CaptionText = My.Resources.DialogMessage.SP_CaptionText
        ' Creates a default definition dialog (type 0) and subscribes to its three events, the
        ' same wiring LstPredefined_SelectedIndexChanged repeats for every new dialog.
        Expanded = False
        mdlgDefine = New DlgDefine(0, False)
        AddHandler mdlgDefine.OnMP3, AddressOf OnMP3
        AddHandler mdlgDefine.OnNonMP3, AddressOf OnNonMP3
        AddHandler mdlgDefine.OnFinish, AddressOf OnFinish

    End Sub

    ''' <summary>
    ''' Unlocks the type box and resets it to all files.
    ''' </summary>
    Private Sub RadSearchType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.txtExt.Enabled = True
        Me.txtExt.Text = "*.*"

    End Sub

    ''' <summary>
    ''' Only raises OnCancel; the buttons stay as InitSearch left them.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        RaiseEvent OnCancel(sender, e)
    End Sub

    ''' <summary>
    ''' Every panel gets the same width, the control width minus 330 integer-divided by twips per
    ''' pixel. At 15 twips per pixel, 330 \ 15 = 22, so a 400-pixel control gives 378.
    ''' </summary>
    Private Sub SearchPanel_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim NewWidth As Integer
        Dim WidthDiff As Integer = 330
        Dim iTwip As Integer = Compatibility.VB6.Support.TwipsPerPixelX
        NewWidth = (Me.Width - WidthDiff \ CInt(iTwip))
        Me.pnlPath.Width = NewWidth
        Me.pnlFileType.Width = NewWidth
        Me.PnlMoreOptions.Width = NewWidth
        Me.pnlPaths.Width = NewWidth
        Me.PnlAddMorePath.Width = NewWidth
        Me.PnlButton.Width = NewWidth
        Me.PnlAddAgainstPath.Width = NewWidth
        Me.PnlNonTargetPath.Width = NewWidth
        Me.pnlSuggest.Width = NewWidth
    End Sub

    ''' <summary>
    ''' Disables Search and leaves the defining step to whoever handles OnDefine.
    ''' </summary>
    Private Sub LnkDefine_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LnkDefine.Click
        BtnSearch.Enabled = False
        ' The first argument is True only for the MP3 preset, and the index itself is passed as well.
        RaiseEvent OnDefine((LstPredefined.SelectedIndex = DlgDefine.DefineType.DuplicateMP3), LstPredefined.SelectedIndex)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Monitor.Enter(SearchStatus)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Monitor.Exit(SearchStatus)
    End Sub

    ''' <summary>
    ''' Adds the current path to the saved path history, and to the combo box, when it is new.
    ''' StringCollection.Contains is case-sensitive, so "C:\Docs" and "c:\docs" are stored as two
    ''' entries. An extension is stored only when it contains a dot, so "*.txt" is kept. The changes
    ''' are made to the settings in memory; nothing here calls Save.
    ''' </summary>
    Private Sub SaveHistory()
        Dim objSetting As My.MySettings = My.Settings
        If Not objSetting.PathListHistory.Contains(Me.txtPath.Text) Then
            objSetting.PathListHistory.Add(Me.txtPath.Text)
            If Not Me.txtPath.Items.Contains(Me.txtPath.Text) Then
                Me.txtPath.Items.Add(Me.txtPath.Text)
            End If
        End If
        ' Uses And, so both tests are always evaluated.
        If Not objSetting.FileTypeHistory.Contains(Me.txtExt.Text) And Me.txtExt.Text.Contains(".") Then
            objSetting.FileTypeHistory.Add(Me.txtExt.Text)
            If Not Me.txtExt.Items.Contains(Me.txtExt.Text) Then
                Me.txtExt.Items.Add(Me.txtExt.Text)
            End If
        End If
        objSetting = Nothing
    End Sub
    ''' <summary>
    ''' Empties both saved histories but leaves the combo box items as they are.
    ''' </summary>
    Private Sub ClearHistory()
        Dim objSetting As My.MySettings = My.Settings
        objSetting.PathListHistory.Clear()
        objSetting.FileTypeHistory.Clear()
        objSetting = Nothing
    End Sub
    ''' <summary>
    ''' Shows or hides the panel holding lstPath.
    ''' </summary>
    Private Sub LnkAddSearchTarget_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkAddSearchTarget.LinkClicked
        Me.PnlNonTargetPath.Visible = Not Me.PnlNonTargetPath.Visible
    End Sub

    ''' <summary>
    ''' Adds the path as a target (lstTarget) after saving history, the counterpart of cmdAdd_Click.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SaveHistory()
        AddPath(True)
    End Sub

    ''' <summary>
    ''' Removes the selected entries from lstTarget only.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim lstItm As ListViewItem
        For Each lstItm In Me.lstTarget.SelectedItems
            lstItm.Remove()
        Next

    End Sub

    ''' <summary>
    ''' Locks the type box to "*.mp3" and removes from both lists every entry that does not end in
    ''' an mp3 extension.
    ''' </summary>
    Public Sub OnMP3(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.txtExt.Enabled = False
        Me.txtExt.Text = "*.mp3"
        RemoveAllNonMP3Path()
    End Sub

    Public Sub OnNonMP3(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.txtExt.Enabled = True
        Me.txtExt.Text = "*.*"
    End Sub

    ''' <summary>
    ''' The value 8 from the dialog maps to the Custom preset; any other value is used directly as
    ''' the preset index, which fires LstPredefined_SelectedIndexChanged when it differs.
    ''' </summary>
    Public Sub OnFinish(ByVal sender As Object, ByVal e As System.EventArgs, ByVal suggested As Integer)
        Me.LstPredefined.SelectedIndex = IIf(suggested = 8, DlgDefine.DefineType.Custom, suggested)
    End Sub
    ''' <summary>
    ''' Keeps entries whose text after the last dot is "mp3", ignoring case. "C:\Music\*.mp3" stays,
    ''' "C:\Docs\*.*" (ending "*") goes, and the music preset "*.mp3; *.rm; *.wav" (ending "wav")
    ''' goes. Text with no dot is compared whole, so mail entries are removed.
    ''' </summary>
    Private Sub RemoveAllNonMP3Path()
        Dim lstItm As ListViewItem
        Dim strPath As String
        For Each lstItm In Me.lstPath.Items
            strPath = lstItm.Text
            If strPath.Substring(strPath.LastIndexOf(".") + 1).ToLower() <> "mp3" Then
                Me.lstPath.Items.Remove(lstItm)
            End If
        Next
        For Each lstItm In Me.lstTarget.Items
            strPath = lstItm.Text
            If strPath.Substring(strPath.LastIndexOf(".") + 1).ToLower() <> "mp3" Then
                Me.lstTarget.Items.Remove(lstItm)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces both lists with saved SearchPath records. SearchMaster records go to lstTarget and
    ''' reveal the path panel; the rest go to lstPath and reveal the non-target panel.
    ''' </summary>
    Public Sub FillPath(ByVal PathList() As SearchEngine.SearchPath)
        lstTarget.Items.Clear()
        lstPath.Items.Clear()
        For Each iPath As SearchEngine.SearchPath In PathList
            If iPath.SearchMaster Then
                With lstTarget
                    .Items.Add(iPath.Path)
                    ' Restored entries get their source's icon, and mail folders their entry ID
                    ' as the Tag, as AddPath gives them, so OnSearch scans a mail folder as mail.
                    ' File entries get no Tag, so they do not count as network in AddPath.
                    .Items(.Items.Count - 1).SubItems.Add(IIf(iPath.Subfolder, My.Resources.DialogMessage.Common_Yes, My.Resources.DialogMessage.Common_No))
                    .Items(.Items.Count - 1).ImageIndex = iPath.SourceType
                    .Items(.Items.Count - 1).Tag = iPath.EntryId
                    Me.pnlPaths.Visible = True
                End With
            Else
                With lstPath
                    .Items.Add(iPath.Path)
                    .Items(.Items.Count - 1).SubItems.Add(IIf(iPath.Subfolder, My.Resources.DialogMessage.Common_Yes, My.Resources.DialogMessage.Common_No))
                    .Items(.Items.Count - 1).ImageIndex = iPath.SourceType
                    .Items(.Items.Count - 1).Tag = iPath.EntryId
                    Me.PnlNonTargetPath.Visible = True
                End With

            End If
        Next

    End Sub
    ''' <summary>
    ''' The e-mail preset needs Outlook; it sets the inbox path, checks RadOL, saves a default mail
    ''' definition and returns. Any other preset switches the radios to the file system, builds a
    ''' DlgDefine for that index with its events wired, applies the MP3 or non-MP3 type settings and
    ''' writes the definition to the search database.
    ''' </summary>
    Private Sub LstPredefined_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstPredefined.SelectedIndexChanged
        If LstPredefined.SelectedIndex = DlgDefine.DefineType.Email Then


            ' Without Outlook the preset goes back to 0, which runs this handler again for the
            ' file branch.
            If Not OLHelper.IsOLAvailable Then
                MsgBox(My.Resources.DialogMessage.SP_NoOutlook, MsgBoxStyle.Information)
                LstPredefined.SelectedIndex = 0
                Exit Sub
            End If
            txtPath.Text = "\\Personal Folders\Inbox"
            If RadOL.Checked = False Then
                RadOL.Checked = True
                RadFS.Checked = False
            End If
            mdlgEmailDefine = New DlgEmailDefine()
            mdlgEmailDefine.SaveData() 'set a default setting for this one
            Exit Sub
        Else
            ' Coming from mail, checking RadFS runs RadFS_CheckedChanged, which selects preset 0,
            ' resets the path to My Documents and clears both lists before this handler continues.
            If RadOL.Checked Then
                RadOL.Checked = False
                RadFS.Checked = True
            End If
            ' The new dialog reads the preset index at this point, after any change the radio
            ' switch above has made.
            mdlgDefine = New DlgDefine(LstPredefined.SelectedIndex, False)

            AddHandler mdlgDefine.OnMP3, AddressOf OnMP3
            AddHandler mdlgDefine.OnNonMP3, AddressOf OnNonMP3
            AddHandler mdlgDefine.OnFinish, AddressOf OnFinish

        End If

        ' Either path sets the type box; the MP3 path also removes non-mp3 entries from the lists.
        If mdlgDefine.ShowMP3Tag = True Then
            OnMP3(sender, e)
        Else
            OnNonMP3(sender, e)
        End If

        ' Opened is True only when this handler had to create the database, and only then is the
        ' save skipped.
        Dim Opened As Boolean = gSearchDB Is Nothing
        If Opened Then gSearchDB = New SearchDB(False)
        ' Marks the mail part of the criteria invalid, then applies the new file definition
        ' and saves it. A database opened here keeps the last run's stored criteria, e-mail ones
        ' say, for Load last session; the search still takes the file definition shown.
        gSearchDB.SrchArg.mEmailArg.Valid = False
        mdlgDefine.ModifySearchArgs(gSearchDB.SrchArg)
        If Not Opened Then gSearchDB.SaveCriteria(gSearchDB.SrchArg)


    End Sub
    ''' <summary>
    ''' The event carries the state from before the flip, so the first click sends False. Afterwards
    ''' the image shows "add" while expanded and "close" otherwise.
    ''' </summary>
    Private Sub PictureBoxClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxClose.Click
        RaiseEvent OnPanelResize(Expanded)
        Expanded = Not Expanded

        If Expanded Then
            PictureBoxClose.BackgroundImage = My.Resources.BuilderDialog_add
        Else
            PictureBoxClose.BackgroundImage = My.Resources.close
        End If

    End Sub

    ''' <summary>
    ''' Runs on both checking and unchecking. Only checking resets the preset and the path, but both
    ''' lists are emptied either way, so switching source discards all entries.
    ''' </summary>
    Private Sub RadFS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadFS.CheckedChanged
        If RadFS.Checked Then
            LstPredefined.SelectedIndex = 0
            txtPath.Text = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        End If
        lstTarget.Items.Clear()
        lstPath.Items.Clear()

    End Sub

    ''' <summary>
    ''' Without Outlook the radio is disabled and the lists are kept; nothing in this class enables
    ''' it again.
    ''' </summary>
    Private Sub RadOL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadOL.CheckedChanged
        If Not OLHelper.IsOLAvailable Then
            MsgBox(My.Resources.DialogMessage.SP_NoOutlook, MsgBoxStyle.Information)
            RadOL.Enabled = False
            Exit Sub
        End If
        If RadOL.Checked Then
            ' Selecting the e-mail preset runs LstPredefined_SelectedIndexChanged, which checks Outlook again,
            ' sets the inbox path and saves a default mail definition.
            LstPredefined.SelectedIndex = DlgDefine.DefineType.Email
            ' The path is set again after the preset change, which leaves it unchanged when the
            ' preset was already e-mail and fires no event.
            txtPath.Text = "\\Personal Folders\Inbox"
        End If
        lstTarget.Items.Clear()
        lstPath.Items.Clear()
    End Sub
End Class
