' Lets the user pick a preset or custom set of file-search criteria and writes them into the
' shared search arguments. Picking a list entry fills the checkboxes through the preset handler.
' On first show, the Load event then overlays stored criteria from gSearchDB or My.Settings and
' clears the change flag, so those edits made in code don't count. User clicks on criteria switch
' the list to Custom and set HasChangedDefinition. OK checks the size and similarity boxes, may
' save to My.Settings, copies the controls into gSearchDB.SrchArg, raises the result events and,
' if criteria changed after a scan, restarts the main background search.
Imports System
Imports System.IO
Imports System.Windows.Forms

Imports System.Globalization
Imports System.Threading


Public Class DlgDefine
    Inherits Form

    ''' <summary>
    ''' Shared by every instance of the dialog. User edits, chkFileContent's handler and the radio
    ''' handlers set it, the end of Load clears it, and OK reads it to decide whether to rerun a
    ''' scan that has already finished.
    ''' </summary>
    Public Shared HasChangedDefinition As Boolean
    ''' <summary>
    ''' Values 0 to 7 match LstPredefined indices. The preset handler turns index 8 into Custom (9),
    ''' so it never yields Email (8).
    ''' </summary>
    Enum DefineType
        ExactDupesFiles = 0
        SameNameExactDupeFiles
        DuplicateMP3
        LargeDupeFiles
        LargeFiles
        ZeroSizeFile
        AllFiles
        SimilarFiles
        Email
        Custom
    End Enum

    Private mdlgProgress As dlgProgress
    Private mMySearchArgs As SearchEngine.SearchArgs

    ''' <summary>
    ''' True until the first Load has overlaid stored criteria, so any later Load keeps the controls
    ''' as they are.
    ''' </summary>
    Private FirstLoad As Boolean
    ''' <summary>
    ''' The DefineType of the current list selection; the preset handler rewrites it on every list
    ''' change.
    ''' </summary>
    Private searchOption As Integer
    ''' <summary>
    ''' Copies the controls into My.Settings; OK calls it only when the remember box is ticked.
    ''' Exact matching is always stored as on, and fuzzy and truncated matching as off.
    ''' </summary>
    Private Sub SaveAllSetting()
        With My.Settings
            .SameExactMatch = True
            .SameFileContent = chkFileContent.Checked
            .SameFileDate = ChkDateModified.Checked
            .SameFileExt = chkSameFileExt.Checked
            .SameFileName = chkFilename.Checked
            .SameFileSize = chkFileSize.Checked
            .SameFuzzyMatch = False
            .SameIncludeTruncated = False
            .UniqueFiles = RadUnique.Checked

            ' LoadSettings later uses this one value both for chkMP3 and for ShowMP3Tag.
            .SearchMP3 = chkMP3.Checked
            'if search Duplicate MP3 is on.


            ' The radio, as ModifySearchArgs reads it: the hidden box is not cleared by a preset
            ' whose content box was already ticked.
            .SimilarContent = RadSimilar.Checked
            ' OK has already rejected text that CInt cannot convert before this runs.
            .Similarity = CInt(TxtSim.Text)


            With My.Settings
                .SameAlbum = chkAlbum.Checked
                .SameArtist = chkArtist.Checked
                .SameComment = chkComment.Checked
                .SameGenre = chkGenre.Checked
                .SameSongName = chkSongName.Checked
                .SameTrack = chkTrack.Checked
                .SameYear = chkYear.Checked


            End With

            .StoreSearchCriteria = ChkRememberSetting.Checked
            ' An empty box stores -1 as "no limit", and LoadSettings turns -1 back into an empty
            ' box. For example, a blank minimum and a maximum of 500 store -1 and 500.
            .MaxFileSize = IIf(txtMaxSz.Text <> "", txtMaxSz.Text, -1)
            .MinFileSize = IIf(txtMinSz.Text <> "", txtMinSz.Text, -1)
            ' With a relative choice only the combo index is stored, and ModDateFrom and ModDateTo
            ' keep their earlier values. With a range, ModDate is -1 and an unticked picker stores
            ' Nothing.
            If RadLastDate.Checked = True Then
                .ModDate = cmbDate.SelectedIndex
            Else
                .ModDate = -1
                If DateFrom.Checked = True Then
                    .ModDateFrom = DateFrom.Value
                Else
                    .ModDateFrom = Nothing
                End If
                If DateTo.Checked = True Then
                    .ModDateTo = DateTo.Value
                Else
                    .ModDateTo = Nothing
                End If
            End If
        End With
    End Sub
    ''' <summary>
    ''' Each box is parsed only to test it. A failure shows a message, focuses the box and leaves
    ''' the dialog open with nothing written.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Try
            If txtMinSz.Text <> "" Then
                Dim MinSize As Int64 = Convert.ToInt64(txtMinSz.Text)
            End If

        Catch ex As Exception
            MsgBox(My.Resources.DialogMessage.DD_InvalidMin)
            txtMinSz.Focus()
            Exit Sub
        End Try

        Try
            If txtMaxSz.Text <> "" Then
                Dim MaxSize As Int64 = Convert.ToInt64(txtMaxSz.Text)
            End If
        Catch ex As Exception
            MsgBox(My.Resources.DialogMessage.DD_InvalidMax)
            txtMaxSz.Focus()
            Exit Sub
        End Try

        ' The similarity is read with CInt when the settings and arguments are written below.
        Try
            ' TxtSim is tested even while disabled, so it must hold an integer whichever content
            ' mode is chosen.
            Dim Similarity As Integer = CInt(TxtSim.Text)
        Catch ex As Exception
            MsgBox(String.Format(My.Resources.DialogMessage.DMF_FieldInvalid, "Similarity"))
            TxtSim.Focus()
            Exit Sub
        End Try


        If ChkRememberSetting.Checked Then
            SaveAllSetting()
        End If

        ' Creates the search store on first use, so SrchArg exists before the controls are copied
        ' into it.
        If gSearchDB Is Nothing Then gSearchDB = New SearchDB(False)
        ModifySearchArgs(gSearchDB.SrchArg)
        gSearchDB.SaveCriteria(gSearchDB.SrchArg)

        ' ShowMP3Tag follows chkMP3 through its CheckedChanged handler, so the MP3 box decides
        ' which of the two events listeners get.
        If Me.ShowMP3Tag Then
            RaiseEvent OnMP3(sender, e)
        Else
            RaiseEvent OnNonMP3(sender, e)
        End If
        ' Passes the list index, not the DefineType, so Custom arrives as 8, not 9.
        RaiseEvent OnFinish(sender, e, LstPredefined.SelectedIndex)


        ' Reruns only when the criteria changed and a scan has already happened; the worker gets
        ' the same SrchArg that was just saved.
        If HasChangedDefinition = True And (gHaveScanned = True) Then
            My.Forms.MainForm.MainBgWork.RunWorkerAsync(gSearchDB.SrchArg)
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Copies the controls into a SearchArgs, marks it as a post-scan search and turns the email
    ''' search off. Sizes follow the same rule as SaveAllSetting: txtMinSz "1024" gives 1024 and an
    ''' empty box gives -1. A relative date stores only DateChoice; a range stores NotSet and leaves
    ''' an unticked end as Nothing.
    ''' </summary>
    Sub ModifySearchArgs(ByRef SrchArgs As SearchEngine.SearchArgs)

        With SrchArgs
            .SameFileContent = chkFileContent.Checked
            .SameModDate = ChkDateModified.Checked
            .SameFileExt = chkSameFileExt.Checked
            .SameFileName = chkFilename.Checked
            .SameFileSize = chkFileSize.Checked
            .UniqueFiles = RadUnique.Checked
            .SimilarContent = RadSimilar.Checked
            .Similarity = CInt(TxtSim.Text)

            .mMP3Arg.SameSongName = chkSongName.Checked
            .mMP3Arg.SameAlbum = chkAlbum.Checked
            .mMP3Arg.SameArtist = chkArtist.Checked
            .mMP3Arg.SameYear = chkYear.Checked
            .mMP3Arg.SameComment = chkComment.Checked
            .mMP3Arg.SameTrack = chkTrack.Checked
            .mMP3Arg.SameGenre = chkGenre.Checked
            .mMP3Arg.Valid = chkMP3.Checked
            .MaxSize = IIf(txtMaxSz.Text <> "", txtMaxSz.Text, -1)
            .MinSize = IIf(txtMinSz.Text <> "", txtMinSz.Text, -1)
            If RadLastDate.Checked = True Then
                .DateChoice = cmbDate.SelectedIndex
            Else
                .DateChoice = SearchEngine.DateChoice.NotSet
                If DateFrom.Checked = True Then
                    .StartDate = DateFrom.Value
                Else
                    .StartDate = Nothing
                End If
                If DateTo.Checked = True Then
                    .EndDate = DateTo.Value
                Else
                    .EndDate = Nothing
                End If
            End If
            .PostScan = True
            .mEmailArg.Valid = False

        End With
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Comparing content implies equal size, so the size box is forced on and locked while content
    ''' is ticked. It also clears ChkSimilar, so code that wants similar matching must set
    ''' ChkSimilar after ticking content. Because this reacts to CheckedChanged, changes made in
    ''' code also show the notice and set the flag, which Load resets.
    ''' </summary>
    Private Sub chkFileContent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFileContent.CheckedChanged
        chkFileSize.Enabled = Not chkFileContent.Checked
        RadSimilar.Enabled = chkFileContent.Checked
        RadExactContent.Enabled = chkFileContent.Checked
        TxtSim.Enabled = chkFileContent.Checked

        If chkFileContent.Checked Then
            chkFileSize.Checked = True
            ChkSimilar.Checked = False
        End If

        LabelNotice.Visible = True
        HasChangedDefinition = True
    End Sub
    ''' <summary>
    ''' Listens to Click, so only user clicks, not values set in code, switch the list to index 8.
    ''' The preset case for that index leaves the controls untouched.
    ''' </summary>
    Private Sub AnyClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkDateModified.Click, chkFilename.Click, chkFilename.Click, chkSameFileExt.Click, chkFileSize.Click, chkGenre.Click, chkComment.Click, chkYear.Click, chkAlbum.Click, chkArtist.Click, chkSongName.Click, chkTrack.Click, chkMP3.Click, RadSimilar.Click
        LstPredefined.SelectedIndex = 8
        LabelNotice.Visible = True
        HasChangedDefinition = True
    End Sub

    ''' <summary>
    ''' Reads gSearchDB.SrchArg when it exists and LoadFromSetting is False, otherwise My.Settings.
    ''' Content is set before size, and ChkSimilar after it, so the stored values overwrite the size
    ''' the content handler forces and the similar box it clears. The remember box always ends up
    ''' ticked.
    ''' </summary>
    Private Sub LoadSettings(Optional ByVal LoadFromSetting As Boolean = False)

        With My.Settings
            If gSearchDB IsNot Nothing And Not LoadFromSetting Then

                With gSearchDB
                    chkFileContent.Checked = .SrchArg.SameFileContent
                    ChkDateModified.Checked = .SrchArg.SameModDate
                    chkSameFileExt.Checked = .SrchArg.SameFileExt
                    chkFilename.Checked = .SrchArg.SameFileName
                    chkFileSize.Checked = .SrchArg.SameFileSize


                    ChkSimilar.Checked = .SrchArg.SimilarContent
                    RadSimilar.Checked = .SrchArg.SimilarContent
                    RadExactContent.Checked = Not .SrchArg.SimilarContent
                    TxtSim.Text = .SrchArg.Similarity
                    ChkRememberSetting.Checked = True

                    ' Assigned directly as well, because chkMP3's handler only runs if the box
                    ' actually changes state.
                    ShowMP3Tag = .SrchArg.mMP3Arg.Valid
                    chkMP3.Checked = .SrchArg.mMP3Arg.Valid
                    chkSongName.Checked = .SrchArg.mMP3Arg.SameSongName
                    chkArtist.Checked = .SrchArg.mMP3Arg.SameArtist
                    chkAlbum.Checked = .SrchArg.mMP3Arg.SameAlbum
                    chkTrack.Checked = .SrchArg.mMP3Arg.SameTrack
                    chkComment.Checked = .SrchArg.mMP3Arg.SameComment
                    chkGenre.Checked = .SrchArg.mMP3Arg.SameGenre
                    chkYear.Checked = .SrchArg.mMP3Arg.SameYear

                    RadUnique.Checked = .SrchArg.UniqueFiles

                    ' Both -1 and Integer.MaxValue show as an empty box, and OK then writes -1, so an
                    ' Int32.MaxValue maximum comes back as -1.
                    txtMaxSz.Text = IIf(Not (.SrchArg.MaxSize = -1) And Not (.SrchArg.MaxSize = Integer.MaxValue), .SrchArg.MaxSize, "")
                    txtMinSz.Text = IIf(Not (.SrchArg.MinSize = -1), .SrchArg.MinSize, "")
                    ' A range is shown when no relative choice is stored. Dates equal to Nothing
                    ' are not pushed, so the pickers keep their current values.
                    RadDateRange.Checked = (.SrchArg.DateChoice = SearchEngine.DateChoice.NotSet)
                    If Not .SrchArg.StartDate = Nothing Then DateFrom.Value = .SrchArg.StartDate
                    If Not .SrchArg.EndDate = Nothing Then DateTo.Value = .SrchArg.EndDate
                    If .SrchArg.DateChoice <> SearchEngine.DateChoice.NotSet Then cmbDate.SelectedIndex = .SrchArg.DateChoice
                End With
            Else 'gSearchDB is Nothing or LoadFromSetting = True

                chkFileContent.Checked = .SameFileContent
                ChkDateModified.Checked = .SameFileDate
                chkSameFileExt.Checked = .SameFileExt
                chkFilename.Checked = .SameFileName
                chkFileSize.Checked = .SameFileSize

                ChkSimilar.Checked = .SimilarContent
                RadSimilar.Checked = .SimilarContent
                TxtSim.Text = .Similarity
                RadExactContent.Checked = Not .SimilarContent

                ChkRememberSetting.Checked = True

                chkMP3.Checked = .SearchMP3
                ShowMP3Tag = .SearchMP3
                'if search Duplicate MP3 is on.


                chkSongName.Checked = .SameSongName
                chkArtist.Checked = .SameArtist
                chkAlbum.Checked = .SameAlbum
                chkTrack.Checked = .SameTrack
                chkComment.Checked = .SameComment
                chkGenre.Checked = .SameGenre
                chkYear.Checked = .SameYear

                RadUnique.Checked = .UniqueFiles

                txtMaxSz.Text = IIf(Not (.MaxFileSize = -1), .MaxFileSize, "")
                txtMinSz.Text = IIf(Not (.MinFileSize = -1), .MinFileSize, "")

                ' A ModDate of -1 marks a range, matching what SaveAllSetting writes.
                RadDateRange.Checked = (.ModDate = -1)
                If Not .ModDateFrom = Nothing Then DateFrom.Value = .ModDateFrom
                If Not .ModDateTo = Nothing Then DateTo.Value = .ModDateTo
                If .ModDate <> -1 Then cmbDate.SelectedIndex = .ModDate

            End If
        End With
    End Sub
    ''' <summary>
    ''' The UI culture is set before InitializeComponent so the localized control resources load in
    ''' the chosen language; the culture stays set on the calling thread.
    ''' </summary>
    Sub New(Optional ByVal Suggested As Integer = DefineType.ExactDupesFiles, Optional ByVal ShowMP3Option As Boolean = False)

        System.Threading.Thread.CurrentThread.CurrentUICulture = New CultureInfo(My.Settings.Language)

        InitializeComponent()

        FirstLoad = True
        searchOption = Suggested
        ' Setting the index fires the preset handler, which fills the controls. A suggestion equal
        ' to the list's item count selects the entry before it.
        LstPredefined.SelectedIndex = IIf(Suggested = LstPredefined.Items.Count, Suggested - 1, Suggested)

        ShowMP3Tag = ShowMP3Option
        ' The MP3 preset turns the MP3 option on whatever ShowMP3Option says.
        If Suggested = DefineType.DuplicateMP3 Then ShowMP3Tag = True

        ' Custom has no preset to apply, so the stored My.Settings criteria are loaded here, and
        ' Load reads them again on first show.
        If Suggested = DefineType.Custom Then LoadSettings(True)

    End Sub

    Private Sub DlgDefine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Starts at the first choice, and LoadSettings may then select a stored one.
        cmbDate.SelectedIndex = 0

        If FirstLoad Then
            ' Runs after the preset handler has filled the controls, so stored criteria override
            ' the preset. Custom (list index 8, which the preset handler maps to DefineType.Custom)
            ' reads My.Settings; every other preset reads gSearchDB when it exists.
            LoadSettings((searchOption = DefineType.Custom))
            FirstLoad = False
        End If
        ' Clearing the flag and the notice after loading means only edits made after Load count as
        ' a definition change.
        HasChangedDefinition = False

        LabelNotice.Visible = False

        ' grpMP3 and chkMP3 follow ShowMP3Tag as it stands once loading is done.
        grpMP3.Enabled = ShowMP3Tag
        chkMP3.Checked = ShowMP3Tag

    End Sub

    Private Sub LstPredefined_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstPredefined.SelectedIndexChanged

        ' Index 8 becomes Custom and every other index maps straight to DefineType; the matching
        ' case then overwrites the controls.
        searchOption = IIf(LstPredefined.SelectedIndex = 8, DefineType.Custom, LstPredefined.SelectedIndex)

        Select Case searchOption
            Case DefineType.ExactDupesFiles '"Exact duplicate files"
                GrpDupe.Enabled = True
                RadDuplicate.Checked = True
                chkFileContent.Checked = True
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = True
                chkFilename.Checked = False
                chkFileSize.Checked = True
                RadSimilar.Checked = False
                TxtSim.Enabled = False
                RadExactContent.Checked = True
                chkMP3.Checked = False
                txtMaxSz.Text = ""
                txtMinSz.Text = ""
                RadLastDate.Checked = True
                cmbDate.SelectedIndex = 0
            ' Same as the exact preset but with a minimum of 1024 and no extension match.
            Case DefineType.LargeDupeFiles '"Large duplicate files"
                GrpDupe.Enabled = True
                RadDuplicate.Checked = True

                chkFileContent.Checked = True
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = False
                chkFilename.Checked = False
                chkFileSize.Checked = True
                RadSimilar.Checked = False
                TxtSim.Enabled = False
                RadExactContent.Checked = True
                chkMP3.Checked = False
                txtMinSz.Text = 1024
                txtMaxSz.Text = ""
                RadLastDate.Checked = True
                cmbDate.SelectedIndex = 0

            ' Only song name and artist are ticked; the other tag boxes keep whatever state they
            ' had.
            Case DefineType.DuplicateMP3 'Same MP3
                GrpDupe.Enabled = True
                RadDuplicate.Checked = True

                chkFileContent.Checked = False
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = False
                chkFilename.Checked = False
                chkFileSize.Checked = False
                RadSimilar.Checked = False
                TxtSim.Enabled = False
                RadExactContent.Checked = True
                chkMP3.Checked = True
                chkSongName.Checked = True
                chkArtist.Checked = True
                txtMaxSz.Text = ""
                txtMinSz.Text = ""
                RadLastDate.Checked = True
                cmbDate.SelectedIndex = 0

            ' Checking RadAll runs its handler, which clears every criterion. GrpDupe is disabled
            ' again at the end because the RadDuplicate handler enables it.
            Case DefineType.LargeFiles '"Large files"
                GrpDupe.Enabled = False
                RadDuplicate.Checked = True
                chkFileContent.Checked = False
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = False
                chkFilename.Checked = False
                chkFileSize.Checked = False
                chkMP3.Checked = False
                txtMinSz.Text = 1024
                txtMaxSz.Text = ""
                RadAll.Checked = True
                RadLastDate.Checked = True
                RadDateRange.Checked = False
                cmbDate.SelectedIndex = 0
                GrpDupe.Enabled = False

            Case DefineType.SameNameExactDupeFiles '"Sames name exact duplicate files"
                GrpDupe.Enabled = True
                RadDuplicate.Checked = True
                chkFileContent.Checked = False
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = True
                chkFilename.Checked = True
                chkFileSize.Checked = False
                chkMP3.Checked = False
                txtMaxSz.Text = ""
                txtMinSz.Text = ""
                GrpDupe.Enabled = True
                RadLastDate.Checked = True
                cmbDate.SelectedIndex = 0


            ' A maximum of 0 with no minimum, and RadAll clears the comparison boxes.
            Case DefineType.ZeroSizeFile '"Zero size files"
                GrpDupe.Enabled = False
                RadDuplicate.Checked = True
                chkFileContent.Checked = False
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = False
                chkFilename.Checked = False
                chkFileSize.Checked = False
                chkMP3.Checked = False
                txtMaxSz.Text = "0"
                txtMinSz.Text = ""
                RadAll.Checked = True
                RadLastDate.Checked = True
                RadDateRange.Checked = False
                cmbDate.SelectedIndex = 0
            Case DefineType.AllFiles '"All Files"
                GrpDupe.Enabled = False
                RadDuplicate.Checked = True
                chkFileContent.Checked = False
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = False
                chkFilename.Checked = False
                chkFileSize.Checked = False
                chkMP3.Checked = False
                txtMaxSz.Text = ""
                txtMinSz.Text = ""
                RadAll.Checked = True
                RadLastDate.Checked = True
                RadDateRange.Checked = False
                cmbDate.SelectedIndex = 0
            Case DefineType.Custom '"Custom"
                'done when load
            Case DefineType.SimilarFiles '"Similar Files"
                GrpDupe.Enabled = True
                RadDuplicate.Checked = True
                chkFileContent.Checked = True
                ChkDateModified.Checked = False
                chkSameFileExt.Checked = True
                chkFilename.Checked = False
                chkFileSize.Checked = False
                chkMP3.Checked = False

                ChkSimilar.Checked = True
                RadSimilar.Checked = True
                TxtSim.Enabled = True
                RadExactContent.Checked = False

                txtMaxSz.Text = ""
                txtMinSz.Text = ""
                RadLastDate.Checked = True
                RadDateRange.Checked = False
                cmbDate.SelectedIndex = 0
        End Select
    End Sub


    Private Sub cmbDate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Select Case cmbDate.SelectedIndex
            Case 0
                cmbDate.Tag = ""
            Case 1 'yesterday
                cmbDate.Tag = CStr(Date.FromOADate(DateValue(Now()).ToOADate - 1))
            Case 2 'past week
                cmbDate.Tag = CStr(Date.FromOADate(DateValue(Now()).ToOADate - 7))
            Case 3 '1 month ago
                cmbDate.Tag = CStr(DateAdd(DateInterval.Month, -1, DateValue(Now())))
            Case 4 'past year
                cmbDate.Tag = CStr(DateAdd(DateInterval.Year, -1, DateValue(Now())))
        End Select
    End Sub


    Private Sub RadLastDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmbDate.Enabled = RadLastDate.Checked
    End Sub

    Private Sub RadDateRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        DateFrom.Enabled = RadDateRange.Checked
        DateTo.Enabled = RadDateRange.Checked

    End Sub
    ''' <summary>
    ''' Handles both radios, so on either change the pickers are enabled for a range and the combo
    ''' for a relative choice.
    ''' </summary>
    Private Sub RadDateRange_CheckedChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadDateRange.CheckedChanged, RadLastDate.CheckedChanged

        If RadDateRange.Checked Then 'use date range
            DateFrom.Enabled = True
            DateTo.Enabled = True
            cmbDate.Enabled = False
        Else 'use last scan date
            DateFrom.Enabled = False
            DateTo.Enabled = False
            cmbDate.Enabled = True
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        MsgBox("TODO: BackgroundWorker1_DoWork")
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' The bar's Value must stay within its Minimum and Maximum, so the worker's reported
        ' percentage must too.
        mdlgProgress.ProgressBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        mdlgProgress.Close()
    End Sub

    Public ShowMP3Tag As Boolean
    Private Sub ButtonDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDefault.Click

        ' LoadSettings(True) reads My.Settings rather than gSearchDB, so the values
        ' RestoreDefaultSetting leaves there are what the dialog shows.
        My.Application.RestoreDefaultSetting()
        LoadSettings(True)
    End Sub

    ''' <summary>
    ''' Runs on every change of RadAll, checked or not, and clears all comparison and MP3 tag boxes
    ''' while leaving chkMP3 itself as it is.
    ''' </summary>
    Private Sub RadAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadAll.CheckedChanged
        Me.GrpDupe.Enabled = False

        Me.ChkDateModified.Checked = False
        Me.chkFileContent.Checked = False
        Me.chkFilename.Checked = False
        Me.chkFileSize.Checked = False

        Me.chkSameFileExt.Checked = False

        Me.ChkSimilar.Checked = False
        Me.chkSongName.Checked = False
        Me.chkTrack.Checked = False
        Me.chkYear.Checked = False
        Me.chkArtist.Checked = False
        Me.chkAlbum.Checked = False
        Me.chkGenre.Checked = False
        Me.chkComment.Checked = False


    End Sub

    ''' <summary>
    ''' OK raises exactly one of OnMP3 and OnNonMP3, chosen by ShowMP3Tag, and then OnFinish.
    ''' </summary>
    Public Event OnMP3(ByVal sender As Object, ByVal e As EventArgs)
    Public Event OnNonMP3(ByVal sender As Object, ByVal e As EventArgs)
    Public Event OnFinish(ByVal sender As Object, ByVal e As EventArgs, ByVal suggested As Integer)

    ''' <summary>
    ''' Keeps ShowMP3Tag in step with the box, which OK uses to choose between OnMP3 and OnNonMP3.
    ''' </summary>
    Private Sub chkMP3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMP3.CheckedChanged
        grpMP3.Enabled = chkMP3.Checked
        Me.ShowMP3Tag = chkMP3.Checked
    End Sub

    ''' <summary>
    ''' Also fires for presets set in code, so picking another preset after Load counts as a
    ''' definition change.
    ''' </summary>
    Private Sub RadDuplicate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadDuplicate.CheckedChanged
        GrpDupe.Enabled = True
        LabelNotice.Visible = True
        HasChangedDefinition = True
    End Sub

    Private Sub RadUnique_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadUnique.CheckedChanged
        GrpDupe.Enabled = True
        LabelNotice.Visible = True
        HasChangedDefinition = True
    End Sub

    Private Sub ChkSimilar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSimilar.CheckedChanged

    End Sub

    ''' <summary>
    ''' The percentage box is editable only for similar matching, but OK checks it regardless.
    ''' </summary>
    Private Sub RadSimilar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadSimilar.CheckedChanged
        TxtSim.Enabled = RadSimilar.Checked
    End Sub
End Class
