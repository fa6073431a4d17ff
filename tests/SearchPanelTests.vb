''' <summary>The search panel's target list and the warnings shown when a folder is added.</summary>
Public Class SearchPanelTests

    <Fact>
    Public Sub SearchTargetsAddAndRemoveAsTheirCaptionsSay()
        Using f As MainForm = StartMainWindow()
            Dim panel As SearchPanel = FindControl(Of SearchPanel)(f)
            Dim folder As String = NewFolder()
            panel.txtPath.Text = folder
            TargetButton(panel, "Add").PerformClick()
            Assert.Equal(folder & "\*.*", panel.lstTarget.Items(0).Text)
            panel.lstTarget.Items(0).Selected = True
            TargetButton(panel, "Remove").PerformClick()
            Assert.Equal(0, panel.lstTarget.Items.Count)
            ' The same folder added twice to the compare list, its type a preset (music): once.
            panel.txtExt.Text = NoClone.My.Resources.DialogMessage.SP_ItemMusic
            CallPrivate(panel, "cmdAdd_Click", Nothing, EventArgs.Empty)
            CallPrivate(panel, "cmdAdd_Click", Nothing, EventArgs.Empty)
            Assert.Equal(1, panel.lstPath.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub WarningsForASystemFolderAndTheSystemDriveCanBeTurnedOff()
        Using f As MainForm = StartMainWindow()
            Dim panel As SearchPanel = FindControl(Of SearchPanel)(f)
            Try
                ' The system folder (windir here): "change the exclusions?" No, then the tip that
                ' it is protected, with "don't show again" ticked.
                panel.txtPath.Text = SystemDirectory()
                Dim shown As List(Of Form) = AnswerDialogs({DialogResult.No, DialogResult.OK},
                                                          Sub(d)
                                                              If TypeOf d IsNot frmMyMsgBox Then Return
                                                              CType(d, frmMyMsgBox).chkDontShow.Checked = True
                                                              CType(d, frmMyMsgBox).OKButton.PerformClick()
                                                          End Sub,
                                                          Sub() TargetButton(panel, "Add").PerformClick())
                Assert.IsType(Of frmMyMsgBox)(shown(1))
                ' Added again, in the next run too: the question only.
                MainLib.gUserSettings = New MainLib.UserSettings
                panel.lstTarget.Items.Clear()
                panel.txtPath.Text = SystemDirectory()
                Assert.IsNotType(Of frmMyMsgBox)(AnswerDialog(DialogResult.No, Sub() TargetButton(panel, "Add").PerformClick()))
                Assert.Equal(1, panel.lstTarget.Items.Count)
                ' The root of the system drive: the tip to search personal folders instead.
                panel.txtPath.Text = "/"
                Assert.IsType(Of frmMyMsgBox)(AnswerDialog(DialogResult.OK, Sub() TargetButton(panel, "Add").PerformClick()))
                Assert.Equal(2, panel.lstTarget.Items.Count)
            Finally
                MainLib.gUserSettings.DontShowWarnExcludedWin = False
            End Try
        End Using
    End Sub
End Class
