''' <summary>
''' Checks startup and saved options. Opening the form creates its working folders, and closing it
''' saves the launcher option and both install labels to Saved_Settings.cfg; a new form brings them
''' back.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_CreatesFolders_AndOptionsComeBack()
        Fresh()
        Dim Form = Open()
        For Each Name In {"Settings/GamePlugins", "Settings/AxisAssignmentsPlugins", "Settings/InterfacePlugins", "Builds", "Data"}
            Assert.True(Directory.Exists(Name), Name)
        Next
        Form.chk_PrileMexLauncher.Checked = True
        ' The label text itself is what gets saved, even though no file was dropped.
        Form.lbl_BeforeInstall.Text = " Driver Install: Before.exe"
        Form.lbl_AfterInstall.Text = " After Install: After.exe"
        Form.Close()

        Form = Open()
        Assert.True(Form.chk_PrileMexLauncher.Checked)
        Assert.False(Form.cb_AxisAssignSettingstoBuild.Checked)
        Assert.Equal(" Driver Install: Before.exe", Form.lbl_BeforeInstall.Text)
        Assert.Equal(" After Install: After.exe", Form.lbl_AfterInstall.Text)
        Form.Close()
    End Sub

End Class
