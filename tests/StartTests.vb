Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensOnTheSearchPanel()
        Using f As New MainForm()
            f.Show()
            Application.DoEvents()
            Dim panel As SearchPanel = FindControl(Of SearchPanel)(f)
            Assert.NotNull(panel)
            Assert.True(panel.Visible)
            ' SearchPanel_Load selected the first preset, which built the working database.
            Assert.Equal(0, panel.LstPredefined.SelectedIndex)
            Assert.NotNull(MainLib.gSearchDB)
            f.Close()
        End Using
    End Sub
End Class
