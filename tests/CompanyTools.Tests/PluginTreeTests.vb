''' <summary>
''' Covers the plugin trees. Importing copies the PrileMex installation found under Home into
''' Data/PrileMex, strips the per-user files, and builds the three trees of plugins with their
''' profiles or presets. Check states are saved when the form closes and restored when it opens
''' again. A newly found profile starts unchecked, and an empty state file under Settings makes
''' startup report a read error.
''' </summary>
Public Class PluginTreeTests

    <Fact>
    Public Sub Import_CopiesTheInstallation_RemovesPerUserFiles_AndFillsTheTreesOnce()
        Dim Installation = Fresh()
        Dim Form = Open()
        ' No installation exists under Home yet, so the import only reports this and copies
        ' nothing.
        Run(Form, "btn_GetBackup_Click")
        Assert.Equal({"No PrileMex Installation was found on thie PC?"}, Messages)
        Assert.False(Directory.Exists("Data/PrileMex"))

        MakeInstallation(Installation)
        Run(Form, "btn_GetBackup_Click")
        ' A second import must not add duplicate nodes, which the tree strings below would show.
        Run(Form, "btn_GetBackup_Click")
        Assert.True(File.Exists("Data/PrileMex/GamePlugins/Foo_GamePlugin.dll"))
        For Each Gone In {"Path.ini", "GameManager/GamePathSaves", "GameManager/UseVibe.cfg", "GameManager/UseDash.cfg", "GameManager/UseRemoteProfiling.cfg",
                          "GameEngine/InterfaceTools", "GameEngine/Config", "GameEngine/MaxMinSettings"}
            Assert.False(File.Exists("Data/PrileMex/" + Gone) OrElse Directory.Exists("Data/PrileMex/" + Gone), Gone)
        Next
        ' The last-used profile file is rewritten to "Default".
        Assert.Equal("Default", File.ReadAllText("Data/PrileMex/GameManager/GameProfiles/LastUsed/Foo_LastUsedPro.cfg").Trim())
        ' Profile nodes come from Foo_Sport.pro and Foo_WET.pro; Foo_default.pro gives no node.
        Assert.Equal("Bar[Slow] Foo[Sport Wet]", Tree(Form.TreeView_GamePlugins))
        Assert.Equal("Wheel[Race]", Tree(Form.TreeViewAxisAssignmentsPlugins))
        Assert.Equal("Dash[Night]", Tree(Form.TreeView_InterfacePlugins))
        Form.Close()
    End Sub

    <Fact>
    Public Sub CheckStates_ComeBack_NewProfilesComeUpUnchecked_AndAnEmptyFileIsReported()
        Fresh()
        MakeInstallation("Data/PrileMex")
        Dim Form = Open()
        Dim Foo = Node(Form.TreeView_GamePlugins.Nodes, "Foo")
        Foo.Checked = False
        Node(Foo.Nodes, "Sport").Checked = False
        Form.TreeViewAxisAssignmentsPlugins.Nodes(0).Nodes(0).Checked = False
        Form.TreeView_InterfacePlugins.Nodes(0).Checked = False
        ' Closing the form is what saves these check states.
        Form.Close()
        ' A profile added while the form is closed must appear unchecked on the next open.
        Write("Data/PrileMex/GameManager/GameProfiles/Profiles/Foo/Foo_New.pro")

        Form = Open()
        Foo = Node(Form.TreeView_GamePlugins.Nodes, "Foo")
        Assert.False(Foo.Checked)
        Assert.Equal("New:False Sport:False Wet:True", String.Join(" ", Foo.Nodes.Cast(Of TreeNode).Select(Function(N) N.Text + ":" + N.Checked.ToString()).OrderBy(Function(T) T)))
        Assert.True(Node(Form.TreeView_GamePlugins.Nodes, "Bar").Checked)
        Assert.True(Form.TreeViewAxisAssignmentsPlugins.Nodes(0).Checked)
        Assert.False(Form.TreeViewAxisAssignmentsPlugins.Nodes(0).Nodes(0).Checked)
        Assert.False(Form.TreeView_InterfacePlugins.Nodes(0).Checked)
        ' A child keeps its own state even when its parent is unchecked.
        Assert.True(Form.TreeView_InterfacePlugins.Nodes(0).Nodes(0).Checked)
        Form.Close()

        ' An empty state file for Bar makes the next startup report that it cannot read it.
        File.WriteAllText("Settings/GamePlugins/Bar.cfg", "")
        Form = Open()
        Assert.Equal("The file could not be read:", Messages(0))
        Form.Close()
    End Sub

End Class
