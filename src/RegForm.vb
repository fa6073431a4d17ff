' Runs the registration dialog, which either accepts a user name and registration code or shows
' how long the trial has left. On load it asks the shared RegCode object for the registration
' type. When nothing is registered, it starts or reads the install day stored in settings to work
' out elapsed trial days. On OK the entered pair is validated. A valid pair is saved to the
' per-application registry settings and the dialog closes with DialogResult.OK for the caller.
' Other buttons and links open purchase, help or web pages.
Option Strict Off
Option Explicit On
Public Class RegForm

    ''' <summary>
    ''' Days allowed before the trial counts as expired; the remaining days shown are this value
    ''' minus nTrialDay.
    ''' </summary>
    Public Const MaxTrialDay As Short = 30
    Dim RegCode As New CRegCode

#Region "Form Events"

Private Sub cmdBuy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuy.Click

        On Error Resume Next
        RegHelper.BuyOnline()

    End Sub

    Private Sub cmdTry_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTry.Click
        Try
            Me.Close()
        Catch ex As Exception
            ExpHelper.ErrorReport(ex, "")
        End Try

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim userName As String
        Dim userRegCode As String
        userName = txtRegCode1.Text
        userRegCode = txtRegCode2.Text

        ' A valid pair is stored under the application title, section "Reg", so later runs can
        ' find it.
        If RegCode.isValRegCode(userName, userRegCode) = True Then
            SaveSetting(My.Application.Info.Title, "Reg", "UserName", userName)
            SaveSetting(My.Application.Info.Title, "Reg", "RegCode", userRegCode)
            MsgBox(String.Format(My.Resources.DialogMessage.RF_ThxPurchase, _
                                IIf(RegHelper.GetEdition = RegHelper.FinalEdition.Home, My.Resources.DialogMessage.Home_Edition, My.Resources.DialogMessage.Enterprise_Edition)), _
                                 MsgBoxStyle.Information, My.Resources.DialogMessage.RF_Registered)
            If My.Settings.IsFreeEdition Then
                If MsgBox(String.Format("You need to download NoClone {0} Edition. Do you want to download it now?", IIf(RegHelper.GetEdition = RegHelper.FinalEdition.Home, My.Resources.DialogMessage.Home_Edition, My.Resources.DialogMessage.Enterprise_Edition)), MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                   End If
            End If
            ' Setting DialogResult lets a caller using ShowDialog tell success from a plain close.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox(My.Resources.Resources.frmReg_cmdOK_Click_InvalidRegCode + My.Resources.Resources.IDR_EMAIL + ControlChars.NewLine + _
                   My.Resources.DialogMessage.RF_PreventMistake, _
                MsgBoxStyle.Information, My.Resources.DialogMessage.RF_Registration)
            ' After a rejected code, focus returns to the name box with its text selected, ready
            ' to retype.
            txtRegCode1.Focus()
            txtRegCode1.SelectAll()
        End If
    End Sub

    Private Sub frmReg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim InstallDay As String
        Try
            If RegCode.GetRegType = CRegCode.enumRegType.rtHome Then
                Me.lblIntro.Text = My.Resources.DialogMessage.RF_Thx4purchase
                Me.lblEnterReg.Text = My.Resources.DialogMessage.RF_EnterRegInfo
                Me.cmdTry.Text = My.Resources.DialogMessage.RF_Return2HomeEd
            End If

            If RegCode.GetRegType = CRegCode.enumRegType.rtNotReg Then  ' registration code not entered
                InstallDay = My.Settings.InstallSignature
                ' With Option Strict Off the stored string is compared as a number. On first run
                ' today's OLE date is saved, but the local InstallDay still holds the old value,
                ' so the trial count starts at 0.
                If InstallDay = 0 Then
                    My.Settings.InstallSignature = Convert.ToInt32(Now.ToOADate)
                End If

                If Val(InstallDay) = 0 Then
                    Me.nTrialDay = 0
                Else
                    ' Whole days since install. For example, an install day of 45000 and a current
                    ' time of 45010.6 gives Int(10.6) = 10.
                    Me.nTrialDay = Int(CSng(Now.ToOADate) - Val(InstallDay))
                End If

                ' Day 30 still counts as in trial, showing 0 days left, and -1 also passes. For
                ' the 10-day example above, the title shows 30 - 10 = 20 days remaining.
                If Me.nTrialDay > MaxTrialDay Or Me.nTrialDay < -1 Then
                    Me.LblExpired.Visible = True
                    Me.lblIntro.Visible = False
                    Me.Text = "Trial Expired - if mistakes, contact cs@software-vendor.example"
                Else
                    Me.Text = Me.Text & " - " & String.Format(My.Resources.DialogMessage.RF_TrialDaysRemind, Int(MaxTrialDay - nTrialDay))
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Elapsed trial days, filled in only when the load finds no registration.
    ''' </summary>
    Public nTrialDay As Single
    Private Sub lblReg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblReg.Click
        On Error Resume Next

        ' Opens the registration help page from the application folder; On Error Resume Next means
        ' a failure here is ignored.
        Call HTMLHelp_BaseCall(CInt(0), Application.StartupPath + My.Resources.Resources.HTML_HELP_REGISTER, CInt(0), CInt(0))

    End Sub

    Private Sub txtRegCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRegCode1.KeyPress, txtRegCode2.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        On Error Resume Next

        ' Keys in either box are upper-cased only while the first box holds fewer than 17
        ' characters.
        If Len(txtRegCode1.Text) < 17 Then KeyAscii = Asc(UCase(Chr(KeyAscii)))
        eventArgs.KeyChar = Chr(KeyAscii)

    End Sub

    Private Sub LnkLostReg_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkLostReg.LinkClicked
        Try
            Process.Start("http://software-vendor.example/fwdlink.aspx?link=lost_reg")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub


    Private Sub LnkNoClone3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkNoClone3.LinkClicked
        Process.Start(My.Resources.Resources.IDR_UPGRADE_URL)
    End Sub
End Class
