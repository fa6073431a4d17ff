Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensOnTheSearchPanel()
        Using f As MainForm = StartMainWindow()
            Dim panel As SearchPanel = FindControl(Of SearchPanel)(f)
            Assert.NotNull(panel)
            Assert.True(panel.Visible)
            ' SearchPanel_Load selected the first preset, which built the working database.
            Assert.Equal(0, panel.LstPredefined.SelectedIndex)
            Assert.NotNull(MainLib.gSearchDB)
            ' The window takes input: the search button is enabled and the splash is gone.
            Assert.True(f.Enabled AndAlso panel.BtnSearch.Enabled)
            Assert.Equal(New Form() {f}, Application.OpenForms.Cast(Of Form).Where(Function(w) w.Visible).ToArray())
            ' The Action menu opens with no working database too.
            MainLib.gSearchDB = Nothing
            CallPrivate(f, "ActionToolStripMenuItem_DropDownOpening", Nothing, EventArgs.Empty)
            Assert.False(f.MoveToolStripMenuItem.Enabled)
            f.Close()
        End Using
    End Sub
End Class
