''' <summary>
''' A results panel that is shown after a search: it summarizes the criteria that were used and the
''' number of logged errors, and offers links to further actions. Navigation goes back to the host
''' through the OnBack, OnNewSearch and OnPanelResize events. Other links call MainForm,
''' AppLogHelper or open modal dialogs directly. The host must call RefreshSearchCriteria with the
''' finished search's arguments to fill the labels; until then they keep their designer text. The
''' expanded field is the only state the panel keeps between clicks, and it drives the show/hide
''' icon.
''' </summary>
Public Class ReportPanel
    ''' <summary>
    ''' The button's own sender and event args are forwarded unchanged, so handlers in the host see
    ''' the button as sender rather than the panel.
    ''' </summary>
    Public Event OnBack(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event OnNewSearch(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' The argument is the expanded state as it was before the click that raised the event; see
    ''' PictureBoxClose_Click.
    ''' </summary>
    Public Event OnPanelResize(ByVal expand As Boolean)

    ''' <summary>
    ''' The UI culture is set before InitializeComponent so that resource strings, including the
    ''' caption read afterwards, resolve in the language stored in My.Settings.Language.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(My.Settings.Language)
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CaptionText = My.Resources.DialogMessage.RP_CaptionText

        ' The smart-marker action is unavailable in the free edition, so its link is greyed out
        ' rather than hidden.
        LnkSmartMarker.Enabled = Not My.Settings.IsFreeEdition
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        RaiseEvent OnBack(sender, e)
    End Sub

    Private Sub btnNewSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewSearch.Click
        RaiseEvent OnNewSearch(sender, e)
    End Sub

    Private Sub LnkSmartMarker_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkSmartMarker.LinkClicked
        MainForm.DoSmartMarker()
    End Sub

    Private Sub LnkSaveSpace_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkSaveSpace.LinkClicked
        MainForm.DoSaveSpace()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' This log is also the source of the error count shown by RefreshSearchCriteria.
        AppLogHelper.OpenLogFile()
    End Sub

    Private Sub ReportPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Rebuilds all report text on every call. LabelSearchCriteria is cleared first, so repeated
    ''' calls replace the text instead of adding to it. Every appended entry starts with CR LF, so
    ''' the text begins with a blank line. Email arguments decide the branch: when they are not
    ''' valid, the file, MP3 and filter sections are written; otherwise only the email criteria are.
    ''' </summary>
    Public Sub RefreshSearchCriteria(ByVal pSearchArgs As SearchEngine.SearchArgs)
        lblReport.Text = My.Resources.DialogMessage.RP_MainReport2 & vbCr & vbLf & My.Resources.DialogMessage.RP_MainReport3 & vbCr & vbLf & My.Resources.DialogMessage.RP_MainReport4 & vbCr & vbLf & My.Resources.DialogMessage.RP_MainReport5

        ' A count of zero turns the label green and anything else turns it red. For example, 3 is
        ' placed into the RP_MainReport1 format and shown in red.
        Dim numOfError As Integer = AppLogHelper.GetNumOfError
        LabelErrors.Text = String.Format(My.Resources.DialogMessage.RP_MainReport1, numOfError)
        If numOfError = 0 Then
            LabelErrors.ForeColor = Color.Green
        Else
            LabelErrors.ForeColor = Color.Red
        End If

        LabelSearchCriteria.Text = ""


        If pSearchArgs.mEmailArg.Valid = False Then
            LabelSearchCriteria.Text &= vbCr & vbLf & My.Resources.DialogMessage.RP_DupeDefinition

            If pSearchArgs.SameFileContent = True Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_DupeFileContent
            End If

            If pSearchArgs.SimilarContent = True Then
                ' Similarity fills the placeholder in RP_SimilarContent; with 80 the line reads
                ' that text with 80 in the placeholder, inside parentheses. This line or the
                ' exact-content note is written whether or not SameFileContent is set.
                LabelSearchCriteria.Text &= vbCr & vbLf & " (" & String.Format(My.Resources.DialogMessage.RP_SimilarContent, pSearchArgs.Similarity) & ")"
            Else
                LabelSearchCriteria.Text &= vbCr & vbLf & " (" & My.Resources.DialogMessage.RP_ExactContent & ")"
            End If

            If pSearchArgs.SameModDate = True Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_DupeModifiedDate
            End If

            If pSearchArgs.SameFileExt = True Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_DupeFileExt
            End If

            If pSearchArgs.SameFileName = True Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_DupeFileName
            End If

            If pSearchArgs.SameFileSize = True Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_DupeFileSize
            End If

            ' The MP3 tag criteria form a subsection of the file report and appear only when the
            ' MP3 arguments are valid.
            If pSearchArgs.mMP3Arg.Valid Then
                LabelSearchCriteria.Text &= vbCr & vbLf & My.Resources.DialogMessage.RP_MP3Session

                If pSearchArgs.mMP3Arg.SameAlbum Then
                    LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameAlbum
                End If

                If pSearchArgs.mMP3Arg.SameArtist Then
                    LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameArtist
                End If

                If pSearchArgs.mMP3Arg.SameComment Then
                    LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameComment
                End If

                If pSearchArgs.mMP3Arg.SameGenre Then
                    LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameGenre
                End If

                If pSearchArgs.mMP3Arg.SameSongName Then
                    LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameSongName
                End If

                If pSearchArgs.mMP3Arg.SameTrack Then
                    LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameTrackNo
                End If

                If pSearchArgs.mMP3Arg.SameYear Then
                    LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameYear
                End If
            End If

            ' The extra CR LF leaves a blank line between the duplicate criteria and the filter
            ' range section.
            LabelSearchCriteria.Text &= vbCr & vbLf
            LabelSearchCriteria.Text &= vbCr & vbLf & My.Resources.DialogMessage.RP_FilterRange


            ' Both -1 and Integer.MaxValue mean no upper limit. Any other value is printed as
            ' stored with a KB suffix, so 2048 gives " - " plus RP_MaxFileSize plus "2048KB".
            If pSearchArgs.MaxSize <> -1 And pSearchArgs.MaxSize <> Integer.MaxValue Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_MaxFileSize & pSearchArgs.MaxSize & "KB"
            End If
            ' Only -1 means no lower limit, so a MinSize of 0 is still listed.
            If pSearchArgs.MinSize <> -1 Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_MinFileSize & pSearchArgs.MinSize & "KB"
            End If

            'time range
            If pSearchArgs.DateChoice <> SearchEngine.DateChoice.NoChoice Then
                ' A DateChoice outside these four cases adds nothing here.
                Select Case pSearchArgs.DateChoice
                    Case SearchEngine.DateChoice.Today
                        LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_ModifiedDate1
                    Case SearchEngine.DateChoice.ThisWeek
                        LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_ModifiedDate2
                    Case SearchEngine.DateChoice.ThisMonth
                        LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_ModifiedDate3
                    Case SearchEngine.DateChoice.CustomRange
                        LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_ModifiedDate4
                End Select
            End If

            ' Explicit dates are described only when DateChoice is NotSet, which is a separate
            ' value from NoChoice. A date equal to Nothing, the type's default, counts as absent.
            If (pSearchArgs.StartDate <> Nothing Or pSearchArgs.EndDate <> Nothing) And _
                    pSearchArgs.DateChoice = SearchEngine.DateChoice.NotSet Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_ModifiedDate
                If pSearchArgs.StartDate <> Nothing Then
                    ' The start date is appended to the RP_ModifiedDate line itself and ends with
                    ' CR LF, so an end date starts on the next line.
                    LabelSearchCriteria.Text &= My.Resources.DialogMessage.RP_From & " " & pSearchArgs.StartDate & vbCr & vbLf
                End If
                If pSearchArgs.EndDate <> Nothing Then
                    LabelSearchCriteria.Text &= My.Resources.DialogMessage.RP_To & " " & pSearchArgs.EndDate & " "
                End If
            End If

        Else
            ' The email branch writes no section header and no filter range, only one line per
            ' selected email criterion.
            If pSearchArgs.mEmailArg.SameTitle Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameTitle
            End If

            If pSearchArgs.mEmailArg.SameMailBody Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameMailBody
            End If

            If pSearchArgs.mEmailArg.SameReceivedDate Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameReceivedDate
            End If

            If pSearchArgs.mEmailArg.SameAttachment Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameAttachment
            End If

            If pSearchArgs.mEmailArg.SameFrom Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameFrom
            End If

            If pSearchArgs.mEmailArg.SameTo Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameTo
            End If

            If pSearchArgs.mEmailArg.SameBodySize Then
                LabelSearchCriteria.Text &= vbCr & vbLf & " - " & My.Resources.DialogMessage.RP_SameBodySize
            End If

        End If
    End Sub

    Private Sub LnkTellFriends_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkTellFriends.LinkClicked
        ' CInt needs Label_NumberOfFiles to hold an integer when the link is clicked; empty or
        ' non-numeric text makes the conversion throw. The total size is passed on as displayed
        ' text.
        Dim dialog As New DlgTellFriend(CInt(Label_NumberOfFiles.Text), Label_TotalFileSize.Text, "Scan for Duplicate files", False)
        dialog.ShowDialog()
    End Sub


    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim dialog As New DlgStat
        dialog.ShowDialog()
    End Sub

    ''' <summary>
    ''' Starts as False, so the first click raises OnPanelResize(False).
    ''' </summary>
    Dim expanded As Boolean

    Private Sub PictureBoxClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxClose.Click
        ' The event is raised before the toggle. The first click sends False, sets expanded to
        ' True and shows the add image; the next click sends True and restores the close image.
        RaiseEvent OnPanelResize(expanded)
        expanded = Not expanded

        If expanded Then
            PictureBoxClose.BackgroundImage = My.Resources.BuilderDialog_add
        Else
            PictureBoxClose.BackgroundImage = My.Resources.close
        End If
    End Sub
End Class
