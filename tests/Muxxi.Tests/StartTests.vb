Imports Muxxi.UI

Public Class StartTests
    <Fact>
    Sub StartOpensProjectWindowWithOneNewProject()
        ' Main reads Muxxi.ini from the program's folder, so deleting it makes this start fall
        ' back to the defaults and write them back, which the last assertion checks.
        Dim Ini As String = Path.Combine(Application.StartupPath, "Muxxi.ini")
        File.Delete(Ini)
        Dim Project As Muxxi.Data.Project = Nothing
        ' The handler is registered before RunMain, which blocks until Main's thread ends; the
        ' project is captured here so it can be checked after Main has returned.
        WhenShown(Of ProjectDialog)(Sub(Dialog)
                                        Project = Dialog.ProjectList.SelectedItem.Project
                                        Assert.Equal(1, Dialog.ProjectList.Items.Count)
                                        Dialog.DialogResult = DialogResult.Cancel
                                    End Sub)
        RunMain()

        ' The new project's name begins with the current date in this format.
        Assert.StartsWith("Projekt " & Now.ToString("yyyy-MM-dd"), Project.Text)
        Assert.Equal("Neuer Film", Project.Movies(0).Text)
        ' Without Muxxi.ini the defaults are read, and written back for the next start.
        Assert.Equal(Muxxi.Data.ProjectType.DVD, Project.Type)
        Assert.Contains("Output Folder=DVD", File.ReadAllText(Ini))
    End Sub
End Class
