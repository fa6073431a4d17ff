' Dialog for editing a list of excluded paths. The constructor fills the list from
' gSearchDB.SrchArg.ExclFolders. The browse button puts a chosen folder into the folder box. Add
' joins the folder and file-type text into one lowercased entry, and Remove drops the selected
' entry. OK and Cancel only set DialogResult and close; neither writes the list anywhere.
Imports System.Threading
Imports System.Globalization

Public Class DlgExclusion


    Public Property MainForm() As MainForm
        Get
        End Get
        Set(ByVal value As MainForm)
        End Set
    End Property


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()


    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub DlgExclusion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click

        Dim Path As String

        If txtFolder.Text <> "" Then
            ' A trailing backslash is not doubled: folder "C:\Temp\" or "C:\Temp" with type
            ' "*.log" both give "C:\Temp\*.log".
            If txtFolder.Text.Chars(txtFolder.Text.Length - 1) = "\" Then
                Path = txtFolder.Text & TxtFileType.Text
            Else
                Path = txtFolder.Text & "\" & TxtFileType.Text
            End If
        Else
            ' With no folder, the file-type text alone becomes the entry.
            Path = TxtFileType.Text
        End If

        ' Contains is case-sensitive, so the lowercased path is compared against entries that are
        ' all stored lowercase, which makes the duplicate check ignore case.
        If LstExclude.Items.Contains(Path.ToLower) = False Then
            LstExclude.Items.Add(Path.ToLower)
        Else
            MsgBox(My.Resources.DialogMessage.DE_PathExistAlready)
        End If

    End Sub

    Private Sub BtnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRemove.Click
        LstExclude.Items.Remove(LstExclude.SelectedItem)
    End Sub

    Sub New()

        Thread.CurrentThread.CurrentUICulture = New CultureInfo(My.Settings.Language)

        ' This call is required by the Windows Form Designer. 
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call. 

        LoadPaths()

    End Sub

    Private Sub LoadPaths()
        Dim ThisPath As String

        ' Stored folders that differ only in case collapse into one lowercase entry.
        For Each ThisPath In gSearchDB.SrchArg.ExclFolders

            If LstExclude.Items.Contains(ThisPath.ToLower) = False Then
                LstExclude.Items.Add(ThisPath.ToLower)
            End If

        Next

    End Sub

    Sub ClearAll()
        LstExclude.Items.Clear()
    End Sub

    Private Sub chkProtectSystemFiles_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProtectSystemFiles.CheckedChanged

        If Me.chkProtectSystemFiles.Checked = False Then
            ' Answering No re-checks the box, which raises CheckedChanged again, but with Checked
            ' True, so no second prompt appears.
            If MsgBox(My.Resources.DialogMessage.DE_PromptSystemFolder, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Me.chkProtectSystemFiles.Checked = True
            End If
        End If

    End Sub
End Class
