' Lets the user email friends a report about duplicate files, built from an HTML template whose
' placeholders are filled from the constructor's values and from accumulated statistics. The
' constructor stores the counts and chooses between file-action and scanning mode, and
' CreatePreviewMail turns the matching template into message text while writing a preview copy
' under the user's application data folder. Btn_Send_Click validates the fields, stores the
' sender's details in settings, and sends the message through a web service, then sends one more
' per named row of an optional DlgMoreFriends dialog. BtnPreview_Click rebuilds the preview file
' and shows it in the embedded browser.
Imports System.Globalization.CultureInfo
Imports System.IO
Imports System.Threading.Thread
Public Class DlgTellFriend
    Private mNumofDupe As Integer 'How many duplicates are involved
    Private mSizeOfDupe As String 'String for total size of duplicates
    Private mAction As String     'What action is taken on duplicates. It has patter "Do something".
    ''' <summary>
    ''' True when the action text starts with the save-space action resource; it selects the
    ''' file-action template and the recovery totals instead of the duplicate totals.
    ''' </summary>
    Private IsFileAction As Boolean

    ''' <summary>
    ''' Kept between link clicks so rows typed there last until Send; it is reset to Nothing when
    ''' that dialog is cancelled, and Send then mails only the main friend.
    ''' </summary>
    Private mDlgMoreFriends As DlgMoreFriends
    ''' <summary>
    ''' When True, the general template is used, and accumulated totals fill the duplicate
    ''' placeholders in place of the constructor's counts.
    ''' </summary>
    Private mIsGeneral As Boolean

    Public Sub New(ByVal NumOfDupe As Integer _
                   , ByVal SizeOfDupe As String _
                   , ByVal Action As String _
                   , Optional ByVal IsGeneral As Boolean = False)

        ' This call is required by the Windows Form Designer.
        CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.MySettings.Default.Language)
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mNumofDupe = NumOfDupe
        mSizeOfDupe = SizeOfDupe
        mAction = Action
        ' IndexOf returning 0 means the resource text sits at the very start of Action; a match
        ' later in the string leaves scanning mode.
        IsFileAction = mAction.IndexOf(My.Resources.DialogMessage.RD_SaveSpaceAction) = 0
        mIsGeneral = IsGeneral
        'Fill in your name and your email if it was saved in last email
        TxtYourName.Text = My.MySettings.Default.UserName
        TXTYourEmail.Text = My.MySettings.Default.UserEmail
    End Sub


    Private Sub Btn_Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Send.Click

        Dim message As String

        'Validation
        If TxtYourName.Text = "" Or TxtFriendName.Text = "" _
            Or TXTYourEmail.Text = "" Or TextFriendEmail.Text = "" Then
            ' Any empty field stops here, before settings are touched, and the dialog stays open.
            MsgBox(My.Resources.DialogMessage.TF_FieldMissing, MsgBoxStyle.Exclamation)
            Exit Sub
        ElseIf Not MainLib.EmailIsValid(TXTYourEmail.Text) Or Not MainLib.EmailIsValid(TextFriendEmail.Text) Then
            MsgBox(My.Resources.DialogMessage.TF_InvalidEmail, MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            'Save your name and your email to save it for the furture use
            My.MySettings.Default.UserName = TxtYourName.Text
            My.MySettings.Default.UserEmail = TXTYourEmail.Text
        End If

        'Create preview mail which will be send via this method
        message = CreatePreviewMail()

        'Send mail by calling web service
        If My.Computer.Network.IsAvailable Then
            ' Any exception from the first send or from the extra sends lands in the Catch and
            ' shows the failure message.
            Try
                'Send mail
                Dim RetStr As String = My.WebServices.Service.TellFriend _
                    (TxtYourName.Text, TXTYourEmail.Text, TxtFriendName.Text, TextFriendEmail.Text, message)

                ' Extra rows are sent only when the more-friends dialog exists and was not
                ' cancelled; each row with a non-empty name gets a message carrying its own name,
                ' its email is not validated, and its return value is discarded.
                If Not mDlgMoreFriends Is Nothing Then
                    If Not mDlgMoreFriends.Cancelled Then
                        With mDlgMoreFriends
                            If .TxtName1.Text <> "" Then
                                message = CreatePreviewMail(.TxtName1.Text)
                                My.WebServices.Service.TellFriend _
                    (TxtYourName.Text, TXTYourEmail.Text, .TxtName1.Text, .TxtEmail1.Text, message)
                            End If
                            If .TxtName2.Text <> "" Then
                                message = CreatePreviewMail(.TxtName2.Text)
                                My.WebServices.Service.TellFriend _
                    (TxtYourName.Text, TXTYourEmail.Text, .TxtName2.Text, .TxtEmail2.Text, message)
                            End If
                            If .TxtName3.Text <> "" Then
                                message = CreatePreviewMail(.TxtName3.Text)
                                My.WebServices.Service.TellFriend _
                    (TxtYourName.Text, TXTYourEmail.Text, .TxtName3.Text, .TxtEmail3.Text, message)
                            End If
                            If .TxtName4.Text <> "" Then
                                message = CreatePreviewMail(.TxtName4.Text)
                                My.WebServices.Service.TellFriend _
                    (TxtYourName.Text, TXTYourEmail.Text, .TxtName4.Text, .TxtEmail4.Text, message)
                            End If
                            If .TxtName5.Text <> "" Then
                                message = CreatePreviewMail(.TxtName5.Text)
                                My.WebServices.Service.TellFriend _
                    (TxtYourName.Text, TXTYourEmail.Text, .TxtName5.Text, .TxtEmail5.Text, message)
                            End If
                        End With
                    End If
                End If

                ' Only the main friend's reply decides success; "OK" is the one reply treated as
                ' success.
                If RetStr = "OK" Then
                    MsgBox(My.Resources.DialogMessage.DT_Success)
                Else
                    MsgBox(My.Resources.DialogMessage.DT_Failure)
                End If
            Catch ex As Exception
                MsgBox(My.Resources.DialogMessage.DT_Failure)
            End Try
        Else
            MsgBox(My.Resources.DialogMessage.DT_Failure)
        End If

        ' Reached after every send attempt, whatever the outcome; only validation failures keep
        ' the dialog open.
        Me.Close()
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the filled template text and also writes it to the preview file; with an empty
    ''' FriendName the main friend's name is used.
    ''' </summary>
    Private Function CreatePreviewMail(Optional ByVal FriendName As String = "") As String
        Dim message As String

        'Read template into preview file
        Dim TemplateFileName As String
        TemplateFileName = Application.StartupPath _
            & IIf(IsFileAction, "\mailtemplate\fileactionreport.htm", _
                  "\mailtemplate\scanningreport.htm")
        ' General mode overrides the file-action choice; for example IsFileAction True and
        ' mIsGeneral False gives StartupPath\mailtemplate\fileactionreport.htm, while mIsGeneral
        ' True always gives generalreport.htm.
        TemplateFileName = IIf(mIsGeneral, Application.StartupPath & "\mailtemplate\generalreport.htm", _
                  TemplateFileName)

        Dim PreviewFileName As String
        PreviewFileName = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData _
            & IIf(IsFileAction, "\fileactionreport.htm", "\scanningreport.htm")
        PreviewFileName = IIf(mIsGeneral, My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData _
                              & "\generalreport.htm", PreviewFileName)
        Dim PreMailTemplate As StreamReader = New StreamReader(TemplateFileName)
        ' False overwrites the preview on every call, so after sending to extra friends the file
        ' holds the last friend's message.
        Dim PreMailPreview As StreamWriter = New StreamWriter(PreviewFileName, False)
        message = PreMailTemplate.ReadToEnd()
        PreMailTemplate.Close()

        ' These locals are handed to StatHelper.GetAccumStat, and the replacements below read them
        ' as running totals.
        Dim NumOfDupe, NumOfMark, NumOfRecover As Integer
        Dim SizeOfDupe, SizeOfRecover As Long
        'Get accum stat
        StatHelper.GetAccumStat(NumOfDupe, SizeOfDupe, NumOfRecover, SizeOfRecover, NumOfMark)

        'Replace some patterns
        'With more friends, each friend gets his own name
        message = message.Replace("[FriendName]", IIf(FriendName = "", TxtFriendName.Text, FriendName))
        message = message.Replace("[NoCloneHomeLink]", My.Resources.Resources.Lnk_NoCloneHome)
        message = message.Replace("[NoCloneEnterpriseLink]", My.Resources.Resources.Lnk_NoCloneEnterprise)
        message = message.Replace("[YourName]", TxtYourName.Text)
        message = message.Replace("[Message]", Txtmessage.Text)
        If Not mIsGeneral Then
            ' Integer and Long arguments here are converted to text, so a count of 12 replaces
            ' [NumOfDupe] with "12"; mSizeOfDupe is already formatted text.
            message = message.Replace("[NumOfDupe]", mNumofDupe)
            message = message.Replace("[TotalSize]", mSizeOfDupe)
            ' In file-action mode the accumulated placeholders show recovered files and size; in
            ' scanning mode they show duplicate files and size.
            message = message.Replace("[AccumNumOfDupe]", IIf(IsFileAction, NumOfRecover, NumOfDupe))
            message = message.Replace("[AccumTotalSize]", MainLib.FormatFileSize(CLng(IIf(IsFileAction, SizeOfRecover, SizeOfDupe))))
        Else
            ' The general template gets both duplicate and recovery totals from the accumulated
            ' statistics.
            message = message.Replace("[NumOfDupe]", NumOfDupe)
            message = message.Replace("[TotalSize]", MainLib.FormatFileSize(SizeOfDupe))
            message = message.Replace("[NumOfRecover]", NumOfRecover)
            message = message.Replace("[RecoverTotalSize]", MainLib.FormatFileSize(SizeOfRecover))
        End If
        PreMailPreview.WriteLine(message)
        PreMailPreview.Close()

        CreatePreviewMail = message
    End Function

    Private Sub BtnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPreview.Click
        ' The path below repeats the rule in CreatePreviewMail, so both must be kept in step or
        ' the browser opens a stale or missing file.
        CreatePreviewMail()
        Dim PreviewFileName As String
        PreviewFileName = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData _
            & IIf(IsFileAction, "\fileactionreport.htm", "\scanningreport.htm")
        PreviewFileName = IIf(mIsGeneral, My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData _
                            & "\generalreport.htm", PreviewFileName)
        WebBrowser1.Url = New System.Uri(PreviewFileName)
        WebBrowser1.Show()
    End Sub

    Private Sub LnkMoreFirend_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkMoreFirend.LinkClicked
        If mDlgMoreFriends Is Nothing Then mDlgMoreFriends = New DlgMoreFriends
        ' Cancel disposes the dialog and forgets its rows; OK keeps the instance, so reopening
        ' shows the earlier entries.
        If mDlgMoreFriends.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            mDlgMoreFriends.Dispose()
            mDlgMoreFriends = Nothing
        End If
    End Sub
End Class
