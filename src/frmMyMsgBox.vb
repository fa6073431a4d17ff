' Shows a message box whose text, caption and icon come from public fields, and reports the user's
' choice through Rtn. Callers set Message, Title and IconType before the form loads, then read Rtn
' after it closes. Each handler sends errors to ReportError and exits.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Friend Class frmMyMsgBox
	Inherits System.Windows.Forms.Form
	Public Enum enumIconType
		icoNo = 0
		icoWarning = 1
		icoTips = 2
	End Enum
	
	Public IconType As enumIconType
	Public Message As String
	Public Title As String
	Public Enum enumMyMsgBoxRtn
		rtnUnchecked = 0
		rtnChecked = 1
		RtnCancel = 2
	End Enum
	''' <summary>
	''' A new instance starts at rtnUnchecked (0), which the close box leaves in place.
	''' </summary>
	Public Rtn As enumMyMsgBoxRtn
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		On Error GoTo ErrHandler
		
		Rtn = enumMyMsgBoxRtn.RtnCancel
		
		Me.Close()
		
		GoTo EventExitSub
ErrHandler: 
		ReportError(Err.Number, My.Resources.DialogMessage.MMB_cmdCancel_ClickError)
		Resume EventExitSub
EventExitSub: 
	End Sub
	
	Private Sub frmMyMsgBox_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		On Error GoTo ErrHandler
		
		lblMsg.Text = Message
		
		' An empty Title falls back to the application's assembly title.
		If Title = "" Then
			Me.Text = My.Application.Info.Title
		Else
			Me.Text = Title
		End If
		
		Select Case IconType
			Case enumIconType.icoTips
				imgTips.Visible = True
				cmdCancel.Visible = False
				' Hides Cancel and centres OK: a 400 px form and 80 px button give (6000 - 1200) /
				' 2 = 2400 twips, or 160 px at 15 twips per pixel.
				OKButton.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Me.Width) - VB6.PixelsToTwipsX(OKButton.Width)) / 2)
			Case enumIconType.icoWarning
				imgWarning.Visible = True
		End Select
		
		GoTo EventExitSub
ErrHandler: 
		ReportError(Err.Number, My.Resources.DialogMessage.MMB_frmMyMsgBoxForm_LoadError)
		Resume EventExitSub
EventExitSub: 
	End Sub
	
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		
		On Error GoTo ErrHandler
		
		' The "don't show" checkbox decides between rtnChecked and rtnUnchecked.
		Rtn = IIf(chkDontShow.CheckState = System.Windows.Forms.CheckState.Checked, enumMyMsgBoxRtn.rtnChecked, enumMyMsgBoxRtn.rtnUnchecked)
		Me.Close()
		
		GoTo EventExitSub
ErrHandler: 
		ReportError(Err.Number, My.Resources.DialogMessage.MMB_OKButtonClickError)
		Resume EventExitSub
EventExitSub: 
	End Sub
End Class
