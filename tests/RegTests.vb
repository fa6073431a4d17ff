''' <summary>Registration and the edition gates: the copy runs unregistered, in its trial.</summary>
Public Class RegTests

    <Fact>
    Public Sub EveryKeyIsRefusedAndNothingIsSaved()
        Using f As New RegForm
            f.Show()
            f.txtRegCode1.Text = "Ann Example"
            f.txtRegCode2.Text = "ABCDE-12345-FGHIJ"
            ' The refusal raises a message box, which is answered with OK.
            AnswerDialog(DialogResult.OK, Sub() CallPrivate(f, "cmdOK_Click", Nothing, EventArgs.Empty))
        End Using
        ' An empty string, the default passed in, means no code was stored under Reg/RegCode.
        Assert.Equal("", GetSetting(My.Application.Info.Title, "Reg", "RegCode", ""))
        Dim reg As New CRegCode
        Assert.False(reg.isValRegCode("Ann Example", "ABCDE-12345-FGHIJ"))
        Assert.Equal(CRegCode.enumRegType.rtNotReg, reg.GetRegType())
        Assert.False(reg.isRegistered)
    End Sub

    <Fact>
    Public Sub HelpUpgradeToEnterpriseOpensTheUpgradeDialogWhichRefusesAMadeUpKey()
        Using f As MainForm = StartMainWindow()
            ' Help > Upgrade to Enterprise...
            Assert.IsType(Of dlgUpgrade)(AnswerDialog(DialogResult.Cancel, Sub() f.UpgradeToEnterpriseToolStripMenuItem.PerformClick()))
        End Using
        ' A made-up name and key, OK: the refusal, and the dialog stays open.
        Using d As New dlgUpgrade
            d.Show()
            d.txtRegName.Text = "Ann Example"
            d.TxtRegCode.Text = "ABCDE-12345-FGHIJ"
            AnswerDialog(DialogResult.OK, Sub() CallPrivate(d, "OK_Button_Click", Nothing, EventArgs.Empty))
            Assert.True(d.Visible)
        End Using
        Assert.Equal("", GetSetting(My.Application.Info.Title, "Reg", "RegCode", ""))
    End Sub

    <Fact>
    Public Sub TrialCapsHardLinksAtFifteenGroupsAfterTheBuyPrompt()
        ' Up to 15 groups pass with -1 and no prompt. At 16 the buy prompt appears, is answered
        ' No, and 15 comes back as the cap.
        Assert.Equal(-1, RegHelper.CheckFileActionLimitNTFSLink(15))
        Dim cap As Integer
        AnswerDialog(DialogResult.No, Sub() cap = RegHelper.CheckFileActionLimitNTFSLink(16))
        Assert.Equal(15, cap)
    End Sub

    <Fact>
    Public Sub HomeEditionLimitsNetworkPaths()
        ' The default edition is Enterprise; setting "H" switches to Home. The Finally block puts
        ' "E" back, because the setting outlives this test.
        Assert.Equal(RegHelper.FinalEdition.Enterprise, RegHelper.GetEdition())
        NoClone.My.MySettings.Default.Edition = "H"
        Try
            Assert.Equal(RegHelper.FinalEdition.Home, RegHelper.GetEdition())
            ' Two network paths pass without a prompt. A third raises a prompt, which is answered
            ' No, and the check returns False.
            Assert.True(RegHelper.CheckNetworkPathCount(2))
            Dim allowed As Boolean = True
            AnswerDialog(DialogResult.No, Sub() allowed = RegHelper.CheckNetworkPathCount(3))
            Assert.False(allowed)
        Finally
            NoClone.My.MySettings.Default.Edition = "E"
        End Try
    End Sub

    <Fact>
    Public Sub BuyUrlFollowsTheVendorOfTheIniFile()
        ' With no ini file beside the program, the default buy URL is returned. The Finally block
        ' deletes the file so later tests again find none.
        Dim ini As String = Path.Combine(Application.StartupPath, "NoClone.ini")
        Try
            Assert.Equal(NoClone.My.Resources.Resources.IDR_MY_BUY_URL, CallPrivate(GetType(RegHelper), "GetBuyURL"))
            File.WriteAllText(ini, "[Main]" & vbLf & "Ref=BlueSquad" & vbLf & "Lang=FRA" & vbLf)
            ' A known Ref takes its own resource URL, with "lang" replaced by the Lang value in
            ' lower case.
            Assert.Equal(NoClone.My.Resources.Resources.IDR_BLUESQUAD_URL.Replace("lang", "fra"), CallPrivate(GetType(RegHelper), "GetBuyURL"))
            File.WriteAllText(ini, "[Main]" & vbLf & "Ref=other" & vbLf)
            ' An unknown Ref is appended to the prefix URL as it is.
            Assert.Equal(NoClone.My.Resources.Resources.IDR_BUY_PREFIX_URL & "other", CallPrivate(GetType(RegHelper), "GetBuyURL"))
        Finally
            File.Delete(ini)
        End Try
    End Sub
End Class
