''' <summary>
''' A user control that subscribes an email address to a mailing list through a web service with
''' double opt-in. The button is disabled while a click is handled. It is enabled again only when
''' the address fails validation. Any valid address raises HasPressButton, whether or not the
''' subscription succeeded, and SubscriptionForm closes on that event.
''' </summary>
Public Class UCSubscritpionBox

    Public Event HasPressButton()

    Private Sub btnSubscribe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubscribe.Click

        btnSubscribe.Enabled = False
        Try

            If Not MainLib.EmailIsValid(txtEmail.Text) Then
                MsgBox(My.Resources.DialogMessage.SB_InvalidEmail, MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, Nothing)
                btnSubscribe.Enabled = True
            Else

                ' Both settings are saved before any network call, so a failed or offline attempt
                ' still stops future prompts. SuccessSubcribe becomes True only when the service
                ' reports success.
                My.Settings.AskForSubcription = False
                My.Settings.SubcribeEmail = txtEmail.Text

                Dim ws As com.beltarix.service.SpreadWebService

                ' When no network is available, the service is never created and the same failure
                ' message is shown.
                If My.Computer.Network.IsAvailable Then
                    ws = New com.beltarix.service.SpreadWebService
                    If ws.addSubscriberByEmail(My.Resources.Spread_LoginEmail, My.Resources.Spread_LoginPassword, txtEmail.Text, My.Resources.Spread_Subscription, com.beltarix.service.DoubleOptIn.On) Then

                        MsgBox(String.Format(My.Resources.DialogMessage.QF_ConfirmSubscription, txtEmail.Text), MsgBoxStyle.Information, "Confirm your subscription")


                        My.Settings.SuccessSubcribe = True
                    Else
                        MsgBox(My.Resources.DialogMessage.QF_CannotSubcribe, MsgBoxStyle.Exclamation, Nothing)
                    End If
                Else
                    MsgBox(My.Resources.DialogMessage.QF_CannotSubcribe, MsgBoxStyle.Exclamation, Nothing)
                End If

                RaiseEvent HasPressButton()
            End If

        Catch ex As Exception
            ' An exception skips RaiseEvent and leaves the button disabled.
            MsgBox(ex.ToString & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Nothing)

        End Try
    End Sub

    Public Sub New()

        ' The UI culture is set before InitializeComponent so the control's localized resources
        ' load in the chosen language.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.Language)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub lnkSpread_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSpread.LinkClicked
        System.Diagnostics.Process.Start(My.Resources.Lnk_Spread)
    End Sub

    Private Sub lnkAllSubscriptions_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAllSubscriptions.LinkClicked
        System.Diagnostics.Process.Start(My.Resources.Lnk_OtherSubcription)
    End Sub
End Class
