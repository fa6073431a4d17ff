' Shows a randomly chosen line from a tips text file in the application folder. On load, the form
' checks its startup box, seeds the random generator and calls LoadTips. LoadTips reads every line
' into the Tips collection and then picks and shows one, and the Next button picks again.
' CurrentTip holds the 1-based index shared by the picker and DisplayCurrentTip. Each handler
' reports errors through ReportError with its own message.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmTip
	Inherits System.Windows.Forms.Form
#Region " Form1 "
    Dim Tips As New Collection
    Const TIP_FILE As String = "TIPOFDAY.TXT"
	Dim CurrentTip As Integer
	
	Private Sub DoNextTip()
		
		On Error GoTo ErrorHandler
		
		' Tips.Count * Rnd() lies in [0, Count), so adding 1 and truncating gives 1 to Count, the
		' Collection's 1-based range; with 5 tips and Rnd 0.9 this is Int(5.5) = 5.
		CurrentTip = VB.Int(Tips.Count * Rnd() + 1)
		DisplayCurrentTip()
		
		Exit Sub
ErrorHandler: 
		
        ReportError(Err.Number, My.Resources.DialogMessage.FT_DoNextTipError)
	End Sub
	
	Public Function LoadTips(ByRef sFile As String) As Boolean
		
		On Error GoTo ErrorHandler
		
		Dim iFileNum As Short
		Dim sNextLine As String
		
		iFileNum = FreeFile()
		
		If sFile = "" Then
			LoadTips = False
			Exit Function
		End If
		
		' Dir returns an empty string when no file matches, so a missing file returns False before
		' any open is tried.
		If Dir(sFile) = "" Then
			LoadTips = False
			Exit Function
		End If
		
		FileOpen(iFileNum, sFile, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
		While Not EOF(iFileNum)
			sNextLine = LineInput(iFileNum)
			Tips.Add(sNextLine)
		End While
		
		FileClose(iFileNum)
		' The first tip is picked only after every line is in the collection.
		DoNextTip()
		
		LoadTips = True
		
		Exit Function
ErrorHandler: 
		LoadTips = False
        ReportError(Err.Number, My.Resources.DialogMessage.FT_LoadTipsError)
	End Function
#End Region
#Region " Controls "
    Private Sub chkLoadTipsAtStartup_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLoadTipsAtStartup.CheckStateChanged
        On Error GoTo ErrorHandler

        'Update the User Settings
        gUserSettings.ShowAtStartup = chkLoadTipsAtStartup.CheckState

        'Update the Application Settings
        SaveSetting(My.Application.Info.Title, "Options", "Show Tips at Startup", CStr(chkLoadTipsAtStartup.CheckState))

        Exit Sub
ErrorHandler:

        ReportError(Err.Number, My.Resources.DialogMessage.FT_chkLoadTipsAtStartup_ClickError)
    End Sub

    Private Sub cmdNextTip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNextTip.Click
        On Error GoTo ErrorHandler

        DoNextTip()

        Exit Sub
ErrorHandler:

        ReportError(Err.Number, My.Resources.DialogMessage.FT_cmdNextTip_ClickError)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        On Error GoTo ErrorHandler

        Me.Close()
        Exit Sub
ErrorHandler:

        ReportError(Err.Number, My.Resources.DialogMessage.FT_cmdOK_ClickError)
    End Sub

#End Region
#Region " Events "
    Private Sub frmTip_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler

        Me.chkLoadTipsAtStartup.CheckState = System.Windows.Forms.CheckState.Checked
        Randomize()

        ' On failure the label shows a resource message with the file name filled in for both
        ' placeholders.
        If LoadTips(My.Application.Info.DirectoryPath + "\" + TIP_FILE) = False Then _
           Me.lblTipText.Text = String.Format(My.Resources.DialogMessage.FT_TipsFileNotFound, TIP_FILE, TIP_FILE)

        Exit Sub
ErrorHandler:

        ReportError(Err.Number, My.Resources.DialogMessage.FT_LoadError)
    End Sub

    Public Sub DisplayCurrentTip()

        On Error GoTo ErrorHandler

        ' When no tips loaded, the label is left untouched, since Item would fail on an empty
        ' collection.
        If Tips.Count > 0 Then
            Me.lblTipText.Text = CStr(Tips.Item(CurrentTip))
        End If

        Exit Sub
ErrorHandler:

        ReportError(Err.Number, My.Resources.DialogMessage.FT_DisplayCurrentTipError)
    End Sub
#End Region
End Class
