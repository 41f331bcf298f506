Imports System.ComponentModel
Imports System.IO.Compression

Public Class BuildTests

    ''' <summary>
    ''' Lists the entries of a zip as one string, so a test can check its whole contents with a
    ''' single Equal. Backslashes become slashes and the names are sorted, so the result does not
    ''' depend on separator style or entry order. For example, an archive holding "b\x.cfg" and
    ''' "a.dll" gives "a.dll b/x.cfg".
    ''' </summary>
    Private Shared Function Entries(ZipFileName As String) As String
        Using Archive = ZipFile.OpenRead(ZipFileName)
            Return String.Join(" ", Archive.Entries.Select(Function(E) E.FullName.Replace("\", "/")).OrderBy(Function(N) N))
        End Using
    End Function

    <Fact>
    Public Sub BuildCustomPlugin_OneCheckedPlugin_ZipsItsFilesFlat_WithTheNextFreeNumber()
        Fresh()
        MakeInstallation("Data/PrileMex")
        Dim Form = Open()
        ' Unchecking Bar leaves Foo as the only checked game plugin, which takes the single-plugin
        ' path of the handler.
        Node(Form.TreeView_GamePlugins.Nodes, "Bar").Checked = False
        ' The handler ends by throwing Win32Exception in this host. The assertions below therefore
        ' check what it wrote before that point.
        Assert.Throws(Of Win32Exception)(Sub() Run(Form, "btn_BuildCustomPlugin_Click"))
        ' A second build of the same plugin must take the next free number, Foo2, rather than
        ' overwrite Foo1.
        Assert.Throws(Of Win32Exception)(Sub() Run(Form, "btn_BuildCustomPlugin_Click"))
        ' All entries sit at the root of the zip. Foo's axis assignment files from both
        ' AxisAssignments folders are included, and Bar's are not, because only Foo was built.
        Assert.Equal("Foo_Banner.jpg Foo_GamePlugin.dll Foo_MaxMin.cfg Foo_Offset.xml Foo_Wheel_AxisAssignments1.cfg Foo_Wheel_AxisAssignments2.cfg", Entries("Builds/Foo1_GamePlugin.zip"))
        Assert.True(File.Exists("Builds/Foo2_GamePlugin.zip"))
        ' Exactly two zips are expected, so the build writes nothing else into Builds.
        Assert.Equal(2, Directory.GetFiles("Builds").Length)
        Assert.True(Form.btn_WriteOutput.Enabled And Form.btn_BuildCustomPlugin.Enabled)
        Form.Close()
    End Sub

    <Fact>
    Public Sub BuildCustomPlugin_TwoCheckedPlugins_AskForAGamePackOrOneZipEach()
        Fresh()
        MakeInstallation("Data/PrileMex")
        Dim Form = Open()
        Node(Form.TreeViewAxisAssignmentsPlugins.Nodes, "Wheel").Checked = False
        ' With two plugins checked, the handler builds nothing yet; it shows a panel to choose
        ' between a game pack and one zip each.
        Run(Form, "btn_BuildCustomPlugin_Click")
        Assert.True(Form.pnl_GamePluginsBuild.Visible)
        ' Both build buttons stay disabled while the choice panel is open.
        Assert.False(Form.btn_WriteOutput.Enabled Or Form.btn_BuildCustomPlugin.Enabled)

        Assert.Throws(Of Win32Exception)(Sub() Run(Form, "btn_BuildGamePack_Click"))
        Assert.False(Form.pnl_GamePluginsBuild.Visible)
        ' Unchecking Wheel at the start of this test leaves out Foo's Wheel assignment files,
        ' which the single-plugin test did include.
        Assert.Equal("Bar_GamePlugin.dll Foo_Banner.jpg Foo_GamePlugin.dll Foo_MaxMin.cfg Foo_Offset.xml", Entries("Builds/GamePack1.zip"))
        Assert.True(Form.btn_WriteOutput.Enabled And Form.btn_BuildCustomPlugin.Enabled)

        Assert.Throws(Of Win32Exception)(Sub() Run(Form, "btn_BuildGamePlugins_Click"))
        ' Bar1 and Foo1 both get the number 1, because numbering is counted per name. GamePack1
        ' from the step above does not affect them.
        Assert.Equal("Bar_GamePlugin.dll", Entries("Builds/Bar1_GamePlugin.zip"))
        Assert.Equal("Foo_Banner.jpg Foo_GamePlugin.dll Foo_MaxMin.cfg Foo_Offset.xml", Entries("Builds/Foo1_GamePlugin.zip"))
        Form.Close()
    End Sub

    <Fact>
    Public Sub OpenBuildsFolder_AsksForTheBuildsFolder()
        Fresh()
        Dim Form = Open()
        ' Mono cannot open a folder: its Win32Exception shows that the handler asked for one.
        Assert.Throws(Of Win32Exception)(Sub() Run(Form, "btn_OpenBuilds_Click"))
        Form.Close()
    End Sub

    <Fact>
    Public Sub BuildCustomInstaller_NeedsPrileMexExeAndConfiguration()
        Fresh()
        Dim Form = Open()
        ' The first call has neither PrileMex.exe nor Data/PrileMex, so it gets the installation
        ' message. The second call has the exe but no Data/PrileMex, so it gets the configuration
        ' message.
        Run(Form, "btn_WriteOutput_Click")
        Write("Data/PrileMex.exe")
        Run(Form, "btn_WriteOutput_Click")
        Assert.StartsWith("No PrileMex installation found for this build.", Messages(0))
        Assert.StartsWith("No PrileMex Configuration Files found for this build.", Messages(1))
        ' A refused build leaves no Out or Build folder behind.
        Assert.False(Directory.Exists("Out") Or Directory.Exists("Build"))
        Form.Close()
    End Sub

    <Fact>
    Public Sub BuildCustomInstaller_PacksTheChosenFilesIntoTheSetupProject()
        Fresh()
        MakeInstallation("Data/PrileMex")
        ' A real file version is used, so PrileMex.exe is a valid exe rather than placeholder
        ' text.
        File.Copy(Versioned, "Data/PrileMex.exe")
        Dim Form = Open()
        Node(Form.TreeView_GamePlugins.Nodes, "Bar").Checked = False
        Node(Node(Form.TreeView_GamePlugins.Nodes, "Foo").Nodes, "Wet").Checked = False
        Node(Form.TreeViewAxisAssignmentsPlugins.Nodes, "Wheel").Nodes(0).Checked = False
        Node(Form.TreeView_InterfacePlugins.Nodes, "Dash").Checked = False
        Form.chk_PrileMexLauncher.Checked = True
        Dim Backup = "", Compile = "", Setup = False
        ' Build is removed once the message box closes, as the end of this test checks. The zip
        ' and batch file must therefore be read while the box is still open.
        WhileOpen = Sub()
                        Backup = Entries("Build/Simulator_Setup/Resources/Backup.zip")
                        Compile = File.ReadAllText("Build/Compile.bat")
                        Setup = File.Exists("Build/Simulator_Setup.sln") And File.Exists("Build/Simulator_Setup/Simulator_Setup.vbproj")
                    End Sub
        Assert.Throws(Of Win32Exception)(Sub() Run(Form, "btn_WriteOutput_Click"))
        Assert.Equal("Compile.bat could not be started?", Messages.Single())
        Assert.True(Setup)
        Assert.Contains("msbuild """ + Application.StartupPath + "\Build\Simulator_Setup.sln"" /t:Rebuild /p:Configuration=Release /p:Platform=""Any CPU""" + Environment.NewLine, Compile)
        ' Splitting on "msbuild" gives one more piece than there are matches, so this checks that
        ' the batch calls msbuild exactly once.
        Assert.Equal(1, Compile.Split({"msbuild"}, StringSplitOptions.None).Length - 1)
        For Each Name In {"Install.exe", "PrileMex Launcher.exe", "PrileMex_Launcher/SavedSettings.cfg", "PrileMex.exe", "PrileMex/GamePlugins/Foo_GamePlugin.dll",
                          "PrileMex/GameManager/GameProfiles/Profiles/Foo/Foo_Sport.pro", "PrileMex/GameManager/GameProfiles/Profiles/Bar/Bar_Slow.pro",
                          "PrileMex/GameEngine/AxisAssignmentsPlugins/Wheel_AxisAssignmentsPlugin.dll", "PrileMex/GameEngine/InterfacePlugins/Default_InterfacePlugin.dll"}
            ' Padding both sides with spaces makes each name match a whole entry, not part of a
            ' longer one.
            Assert.Contains(" " + Name + " ", " " + Backup + " ")
        Next
        ' Unchecked items (Bar's dll, the Wet profile, the Race preset, the Dash plugin) must be
        ' absent. While both settings options are off, so must the AxisAssignments and Interface
        ' folders.
        For Each Name In {"PrileMex/GamePlugins/Bar_GamePlugin.dll", "Foo_WET.pro", "Race_Wheel", "Dash_Interface", "Dash_Presets", "AxisAssignments1/", "AxisAssignments2/", "Interface1/"}
            Assert.DoesNotContain(Name, Backup)
        Next

        Form = Open()
        Form.chk_PrileMexLauncher.Checked = False
        ' The second run flips the options: the launcher is off, and the axis and interface
        ' settings are included.
        Form.cb_AxisAssignSettingstoBuild.Checked = True
        Form.cb_InterfaceSettingstoBuild.Checked = True
        WhileOpen = Sub() Backup = Entries("Build/Simulator_Setup/Resources/Backup.zip")
        Assert.Throws(Of Win32Exception)(Sub() Run(Form, "btn_WriteOutput_Click"))
        Assert.DoesNotContain("Launcher", Backup)
        Assert.Contains("PrileMex/GameEngine/AxisAssignments2/Wheel/Foo_Wheel_AxisAssignments2.cfg", Backup)
        Assert.Contains("PrileMex/GameEngine/Interface1/Dash.cfg", Backup)
        ' Out and Build are cleaned up after each run.
        Assert.False(Directory.Exists("Out") Or Directory.Exists("Build"))
    End Sub

End Class
