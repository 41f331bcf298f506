' Stages a copied application folder under .\Data, lets the user pick which plugin DLLs and
' profile or preset files go into a build, and writes the results into .\Builds. Three tree views
' are filled from the staged folder at load and after each import, and their check states
' round-trip through one .cfg file per top-level node under .\Settings, written only when the form
' closes. A full build copies Data into a scratch .\Out folder, deletes unchecked items there,
' zips Out into a solution extracted into .\Build, runs Compile.bat and copies the compiled setup
' into Builds. The custom plugin build instead gathers the files of checked game plugins into Out
' and zips them per plugin or as one pack. Relative paths resolve against the working directory
' while the Zip, UnZip and batch paths use Application.StartupPath, so both must name the same
' folder.
Imports System.IO
Imports System.ComponentModel
Imports System.IO.Compression
Imports System.Security.Permissions
Imports System.Threading
Imports System.Xml

''' <summary>
''' Main window. It imports a PrileMex configuration into .\Data, keeps per-plugin check states in
''' .\Settings, and writes installers and plugin zips into .\Builds.
''' </summary>
Public Class frm_Main

    ''' <summary>
    ''' Source folder for imports. btn_GetBackup copies it recursively into .\Data\PrileMex.
    ''' </summary>
    Private ReadOnly SavePath_PrileMex As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\PrileMex"

    ''' <summary>
    ''' Startup order matters: the Settings, Builds and Data folders are created first because later
    ''' code writes into them without creating them, such as the SaveChecked methods on closing, the
    ''' drop handlers copying into Data and the build steps copying into Builds. The plugin trees
    ''' are filled next, each loader reapplying check states already saved under Settings, before
    ''' the picture boxes, saved options and version label are restored.
    ''' </summary>
    Private Sub frm_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Create the folders if they are not found
        If Not Directory.Exists(".\Settings\GamePlugins") Then Directory.CreateDirectory(".\Settings\GamePlugins")
        If Not Directory.Exists(".\Settings\AxisAssignmentsPlugins") Then Directory.CreateDirectory(".\Settings\AxisAssignmentsPlugins")
        If Not Directory.Exists(".\Settings\InterfacePlugins") Then Directory.CreateDirectory(".\Settings\InterfacePlugins")

        ' Builds receives each finished setup exe and plugin zip, and Process.Start opens it after
        ' every build.
        If Not Directory.Exists(".\Builds") Then Directory.CreateDirectory(".\Builds")
        ' Data must exist before any drop, since the jpg and exe drop handlers write straight into
        ' it and the full build copies all of it into Out.
        If Not Directory.Exists(".\Data") Then Directory.CreateDirectory(".\Data")

        ' Each loader returns without adding nodes when its staged folder is absent, so before the
        ' first import the trees stay empty until btn_GetBackup_Click fills them.
        Load_GamePlugins()
        Load_AxisAssignmentsPlugins()
        Load_InterfacePlugins()

        ' PictureBox does not show AllowDrop in the designer's property grid, so it is set in
        ' code; while it is False the DragEnter and DragDrop handlers below never run.
        pic_Splash_Installer.AllowDrop = True
        pic_Info_Installer.AllowDrop = True
        pic_Splash_PrileMex.AllowDrop = True
        pic_GameEngine_PrileMex.AllowDrop = True

        ' Image.FromFile holds each file open for as long as the image lives. The double-click
        ' and drop handlers dispose the image before deleting or replacing the file.
        If File.Exists(".\Data\Splash_Installer.jpg") Then pic_Splash_Installer.BackgroundImage = Image.FromFile(Path.Combine("Data", "Splash_Installer.jpg"))
        If File.Exists(".\Data\Info_Installer.jpg") Then pic_Info_Installer.BackgroundImage = Image.FromFile(Path.Combine("Data", "Info_Installer.jpg"))
        If File.Exists(".\Data\Splash_PrileMex.jpg") Then pic_Splash_PrileMex.BackgroundImage = Image.FromFile(Path.Combine("Data", "Splash_PrileMex.jpg"))
        If File.Exists(".\Data\GameEngine_PrileMex.jpg") Then pic_GameEngine_PrileMex.BackgroundImage = Image.FromFile(Path.Combine("Data", "GameEngine_PrileMex.jpg"))

        ' The whole file is read as one string, including the line break that WriteLine added on
        ' closing, and handed to mod_Lib.DeSerializeString. Assigning the check boxes and labels
        ' raises their CheckedChanged or TextChanged handlers whenever the value differs from the
        ' current one, which recolours the matching panels. When the file is absent the controls
        ' keep the values they had before Load.
        If File.Exists(".\Saved_Settings.cfg") = True Then
            Dim SR1 As StreamReader = New StreamReader(".\Saved_Settings.cfg")
            Dim str1 As String = SR1.ReadToEnd()
            SR1.Close()

            Saved_Settings = mod_Lib.DeSerializeString(str1)
            chk_PrileMexLauncher.Checked = Saved_Settings.Add_PrileMexLauncher
            cb_AxisAssignSettingstoBuild.Checked = Saved_Settings.Add_AxisAssignments
            cb_InterfaceSettingstoBuild.Checked = Saved_Settings.Add_InterfaceAssignmnets
            lbl_BeforeInstall.Text = Saved_Settings.BeforeInstall_Filename
            lbl_AfterInstall.Text = Saved_Settings.AfterInstall_Filename
        End If

        ' The label is set only when the exe exists; GetFileVersionInfo supplies either the dotted
        ' version or Unknown.
        If File.Exists(".\Data\PrileMex.exe") Then
            lbl_PrileMexVer.Text = " Current Prilemex Version: v" + GetFileVersionInfo()
        End If



    End Sub

    ''' <summary>
    ''' Runs on every close, including one started by Start_Wait after a failed launch. Tree check
    ''' states go to one file per top-level node, then the options are copied back into
    ''' Saved_Settings and serialized. This is the only place check states are written, so changes
    ''' survive a restart only if the form closes through this event.
    ''' </summary>
    Private Sub frm_Main_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        SaveChecked_GamePlugins()
        SaveChecked_AxisAssignmentsPlugins()
        SaveChecked_InterfacePlugins()

        Saved_Settings.Add_PrileMexLauncher = chk_PrileMexLauncher.Checked
        Saved_Settings.Add_AxisAssignments = cb_AxisAssignSettingstoBuild.Checked
        Saved_Settings.Add_InterfaceAssignmnets = cb_InterfaceSettingstoBuild.Checked
        Saved_Settings.BeforeInstall_Filename = lbl_BeforeInstall.Text
        Saved_Settings.AfterInstall_Filename = lbl_AfterInstall.Text

        ' A StreamWriter opened with just a path replaces the previous Saved_Settings.cfg rather
        ' than appending to it.
        Dim Sw1 As New StreamWriter(".\Saved_Settings.cfg")
        Sw1.WriteLine(mod_Lib.SerializeString(Saved_Settings))
        Sw1.Close()

    End Sub

    ''' <summary>
    ''' Imports a fresh staged copy: the previous .\Data\PrileMex is deleted, the source folder is
    ''' copied in, listed files and folders are removed from the copy, LastUsed profile files are
    ''' reset, and the three trees are rebuilt before the plugin panel is shown. Only the copy under
    ''' Data is changed; the source is only read.
    ''' </summary>
    Private Sub btn_GetBackup_Click(sender As System.Object, e As System.EventArgs) Handles btn_GetBackup.Click

        btn_Focus.Focus()
        If Not Directory.Exists(SavePath_PrileMex) Then
            MessageBox.Show("No PrileMex Installation was found on thie PC?", "Files not found", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        ' The button stays disabled while the copy runs; everything here runs on the UI thread, so
        ' the form does not respond until the handler returns.
        btn_GetBackup.Enabled = False

        ' The old copy is deleted first because DirectoryCopy only adds and overwrites files;
        ' without this, files removed from the source since the last import would stay in Data and
        ' end up in later builds.
        If Directory.Exists(".\Data\PrileMex\") Then Directory.Delete(".\Data\PrileMex\", True)
        DirectoryCopy(SavePath_PrileMex, ".\Data\PrileMex\")

        'Path.ini can be deleted
        If File.Exists(".\Data\PrileMex\Path.ini") Then File.Delete(".\Data\PrileMex\Path.ini")
        'GamePathSaves folder can be deleted
        If Directory.Exists(".\Data\PrileMex\GameManager\GamePathSaves\") Then Directory.Delete(".\Data\PrileMex\GameManager\GamePathSaves\", True)

        ' These deletions touch only the staged copy under Data, so the files are left out of
        ' every later build while the source installation keeps them.
        If File.Exists(".\Data\PrileMex\GameManager\UseVibe.cfg") Then File.Delete(".\Data\PrileMex\GameManager\UseVibe.cfg")
        If File.Exists(".\Data\PrileMex\GameManager\UseDash.cfg") Then File.Delete(".\Data\PrileMex\GameManager\UseDash.cfg")
        If File.Exists(".\Data\PrileMex\GameManager\UseRemoteProfiling.cfg") Then File.Delete(".\Data\PrileMex\GameManager\UseRemoteProfiling.cfg")
        If Directory.Exists(".\Data\PrileMex\GameEngine\InterfaceTools\") Then Directory.Delete(".\Data\PrileMex\GameEngine\InterfaceTools\", True)
        If Directory.Exists(".\Data\PrileMex\GameEngine\Config\") Then Directory.Delete(".\Data\PrileMex\GameEngine\Config\", True)
        If Directory.Exists(".\Data\PrileMex\GameEngine\MaxMinSettings\") Then Directory.Delete(".\Data\PrileMex\GameEngine\MaxMinSettings\", True)

        'Disable the LastUsed Profile from loading
        If Directory.Exists(".\Data\PrileMex\GameManager\GameProfiles\LastUsed\") Then
            'Manipulate the files here
            Dim LastUsed_Files() As String = Directory.GetFiles(".\Data\PrileMex\GameManager\GameProfiles\LastUsed\")
            Dim FileSearch As String
            For Each FileSearch In LastUsed_Files
                If FileSearch.Contains("_LastUsedPro.cfg") Then
                    ' Each file in LastUsed whose path contains "_LastUsedPro.cfg" is overwritten
                    ' with one line. The True argument selects the WriteLine(format, arg)
                    ' overload, and since "Default" has no placeholder only that word is written.
                    Dim Sw1 As New StreamWriter(FileSearch)
                    Sw1.WriteLine("Default", True)
                    Sw1.Close()
                End If
            Next
        End If

        ' The loaders only append nodes, so the trees are cleared first or each import would
        ' duplicate every entry. Check changes made in this session are not saved yet, so the
        ' reload reapplies the states written at the last close, and plugins without a saved file
        ' start checked.
        TreeView_GamePlugins.Nodes.Clear()
        TreeViewAxisAssignmentsPlugins.Nodes.Clear()
        TreeView_InterfacePlugins.Nodes.Clear()
        Load_GamePlugins()
        Load_AxisAssignmentsPlugins()
        Load_InterfacePlugins()

        btn_GetBackup.Enabled = True

        ' Reuses the tab handler to bring the plugin panel to the front once the import is done.
        btn_PluginConfiguration_Click(sender, e)

    End Sub

#Region "Game Plugins Utilities"

    ''' <summary>
    ''' Builds the game plugin tree: one top-level node per *_GamePlugin.dll in the staged
    ''' GamePlugins folder, and under it one node per .pro file in the profile folder of the same
    ''' name. Nodes are added checked, and SetChecked_GamePlugins then overrides those states from
    ''' Settings.
    ''' </summary>
    Private Sub Load_GamePlugins()
        If Not Directory.Exists(".\Data\PrileMex\GamePlugins") Then
            Exit Sub
        End If


        Dim GamePlugin_Info As New System.IO.DirectoryInfo(".\Data\PrileMex\GamePlugins")
        Dim GamePluginFiles As System.IO.FileInfo()
        GamePluginFiles = GamePlugin_Info.GetFiles("*_GamePlugin.dll", SearchOption.TopDirectoryOnly)
        Dim i As Integer
        For i = 0 To (GamePluginFiles.Count) - 1
            Dim BuildString As String
            ' Example: "Race_GamePlugin.dll" gives the node text "Race", which also names the
            ' profile folder, the Settings file Race.cfg and the DLL looked up again when
            ' building.
            BuildString = Replace(GamePluginFiles(i).Name, "_GamePlugin.dll", "")
            TreeView_GamePlugins.Nodes.Add(BuildString).Checked = True


            ' Nodes(i) is the node just added only while the tree starts empty, as it does after
            ' the Clear in btn_GetBackup_Click; no plugin name is skipped here, unlike the other
            ' two loaders.
            If Directory.Exists(".\Data\PrileMex\GameManager\GameProfiles\Profiles\" + BuildString) Then
                Dim GameProfiles_Info As New System.IO.DirectoryInfo(".\Data\PrileMex\GameManager\GameProfiles\Profiles\" + BuildString)
                Dim GameProfilesFiles As System.IO.FileInfo()
                GameProfilesFiles = GameProfiles_Info.GetFiles("*.pro", SearchOption.TopDirectoryOnly)
                Dim j As Integer
                For j = 0 To (GameProfilesFiles.Count) - 1
                    Dim ProfileString As String

                    ' Profile names are derived in lower case: with plugin "Race", "Race_Wet.pro"
                    ' becomes "race_wet.pro", then "wet.pro" once "race_" is removed, then "wet",
                    ' shown as "Wet" after the proper-case conversion. "Race_Default.pro" reduces
                    ' to "default" and gets no node. Replace removes every occurrence, so a later
                    ' "race_" inside the name goes too.
                    ProfileString = Replace(Replace(GameProfilesFiles(j).Name.ToLower(), BuildString.ToLower() + "_", ""), ".pro", "")
                    If Not ProfileString = "default" Then
                        TreeView_GamePlugins.Nodes(i).Nodes.Add(StrConv(ProfileString, VbStrConv.ProperCase)).Checked = True
                    End If
                Next
            End If
        Next


        'Set checked = False here when reading the settings out of a file
        SetChecked_GamePlugins()

    End Sub

    ''' <summary>
    ''' Overwrites Settings\GamePlugins\&lt;plugin&gt;.cfg for each top-level node: the first line
    ''' holds the plugin name and its check state, then one line per profile node, each as text,
    ''' comma and Boolean.ToString, for example "Race,True" followed by "Wet,False". Files for
    ''' plugins no longer in the tree are left in place.
    ''' </summary>
    Private Sub SaveChecked_GamePlugins()
        Dim BuildString As String
        For i = 0 To (TreeView_GamePlugins.Nodes.Count) - 1
            BuildString = TreeView_GamePlugins.Nodes(i).Text

            Dim Sw1 As New StreamWriter(".\Settings\GamePlugins\" + BuildString + ".cfg")
            Sw1.WriteLine(BuildString + "," + TreeView_GamePlugins.Nodes(i).Checked.ToString())

            For j = 0 To (TreeView_GamePlugins.Nodes(i).Nodes.Count) - 1
                Sw1.WriteLine(TreeView_GamePlugins.Nodes(i).Nodes(j).Text + "," + TreeView_GamePlugins.Nodes(i).Nodes(j).Checked.ToString())
            Next

            Sw1.Close()
        Next

    End Sub

    ''' <summary>
    ''' Reads the files written by SaveChecked_GamePlugins. The plugin is checked when its first
    ''' line contains "True" anywhere, and plugins without a file keep the checked state the loader
    ''' gave them. An empty file makes ReadLine return Nothing, Contains then throws and the error
    ''' is shown, and the profile loop meets EndOfStream at once, leaving each profile as it was.
    ''' </summary>
    Private Sub SetChecked_GamePlugins()
        Dim BuildString As String
        Dim SubString As String
        For i = 0 To (TreeView_GamePlugins.Nodes.Count) - 1
            BuildString = TreeView_GamePlugins.Nodes(i).Text

            If File.Exists(".\Settings\GamePlugins\" + BuildString + ".cfg") Then
                Try
                    Using SR As StreamReader = New StreamReader(".\Settings\GamePlugins\" + BuildString + ".cfg")
                        If SR.ReadLine().Contains("True") Then
                            TreeView_GamePlugins.Nodes(i).Checked = True
                        Else
                            TreeView_GamePlugins.Nodes(i).Checked = False
                        End If
                    End Using
                Catch Ex As Exception
                    MessageBox.Show("The file could not be read:", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show(Ex.Message)
                End Try

                ' Each profile reopens the file and scans from the top, header line included. The
                ' first line containing both the profile text and "True" checks it; each line
                ' passed before that unchecks it, so a profile absent from a non-empty file ends
                ' unchecked. Matching is by substring: with lines "Race,True" and "Wet,False",
                ' profile "Wet" ends unchecked, while a profile named "Race" would be checked by
                ' the header line.
                For j = 0 To (TreeView_GamePlugins.Nodes(i).Nodes.Count) - 1
                    SubString = TreeView_GamePlugins.Nodes(i).Nodes(j).Text
                    Try
                        Using SR As StreamReader = New StreamReader(".\Settings\GamePlugins\" + BuildString + ".cfg")
                            While Not SR.EndOfStream
                                Dim strLine = SR.ReadLine()
                                If strLine.Contains(SubString) AndAlso strLine.Contains("True") Then
                                    TreeView_GamePlugins.Nodes(i).Nodes(j).Checked = True
                                    Exit While
                                End If
                                TreeView_GamePlugins.Nodes(i).Nodes(j).Checked = False

                            End While
                        End Using
                    Catch Ex As Exception
                        MessageBox.Show("The file could not be read:", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(Ex.Message)
                    End Try
                Next
            End If


        Next

    End Sub
#End Region

#Region "Axis Assignments Plugins Utilities"
    ''' <summary>
    ''' Builds the axis assignments tree like Load_GamePlugins, but a plugin named Default gets no
    ''' node, and presets come from AxisAssignmentsPresets\&lt;plugin&gt;_Presets\*.pre. Because a
    ''' skipped file adds no node, the file index i can run ahead of the node count, so presets
    ''' attach to Nodes(Count - 1), the node added just before.
    ''' </summary>
    Private Sub Load_AxisAssignmentsPlugins()
        If Not Directory.Exists(".\Data\PrileMex\GameEngine\AxisAssignmentsPlugins") Then
            Exit Sub
        End If

        Dim AxisAssignmentsPlugin_Info As New System.IO.DirectoryInfo(".\Data\PrileMex\GameEngine\AxisAssignmentsPlugins")
        Dim AxisAssignmentsPluginFiles As System.IO.FileInfo()
        AxisAssignmentsPluginFiles = AxisAssignmentsPlugin_Info.GetFiles("*_AxisAssignmentsPlugin.dll", SearchOption.TopDirectoryOnly)
        Dim i As Integer
        For i = 0 To (AxisAssignmentsPluginFiles.Count) - 1
            Dim BuildString As String
            BuildString = Replace(AxisAssignmentsPluginFiles(i).Name, "_AxisAssignmentsPlugin.dll", "")

            If Not BuildString = "Default" Then
                TreeViewAxisAssignmentsPlugins.Nodes.Add(BuildString).Checked = True


                If Directory.Exists(".\Data\PrileMex\GameEngine\AxisAssignmentsPresets\" + BuildString + "_Presets") Then
                    Dim AxisAssignmentsPreset_Info As New System.IO.DirectoryInfo(".\Data\PrileMex\GameEngine\AxisAssignmentsPresets\" + BuildString + "_Presets")
                    Dim AxisAssignmentsPresetFiles As System.IO.FileInfo()
                    AxisAssignmentsPresetFiles = AxisAssignmentsPreset_Info.GetFiles("*.pre", SearchOption.TopDirectoryOnly)
                    Dim j As Integer
                    For j = 0 To (AxisAssignmentsPresetFiles.Count) - 1
                        Dim ProfileString As String

                        ' Preset names keep their file casing: for plugin "Motion",
                        ' "Heavy_Motion_AxisAssignments.pre" becomes "Heavy". A .pre file without
                        ' that ending keeps its full file name as node text.
                        ' RemoveUnchecked_AxisAssignmentsPlugins rebuilds the file name from this
                        ' text, so the round trip only holds for names in this pattern.
                        ProfileString = Replace(AxisAssignmentsPresetFiles(j).Name, "_" + BuildString + "_AxisAssignments.pre", "")

                        TreeViewAxisAssignmentsPlugins.Nodes(TreeViewAxisAssignmentsPlugins.Nodes.Count - 1).Nodes.Add(ProfileString).Checked = True

                    Next
                End If
            End If
        Next

        'Set checked = False here when reading the settings out of a file
        SetChecked_AxisAssignmentsPlugins()

    End Sub

    ''' <summary>
    ''' Same file layout as SaveChecked_GamePlugins, written to
    ''' Settings\AxisAssignmentsPlugins\&lt;plugin&gt;.cfg with one line per preset node.
    ''' </summary>
    Private Sub SaveChecked_AxisAssignmentsPlugins()
        Dim BuildString As String
        For i = 0 To (TreeViewAxisAssignmentsPlugins.Nodes.Count) - 1
            BuildString = TreeViewAxisAssignmentsPlugins.Nodes(i).Text

            Dim Sw1 As New StreamWriter(".\Settings\AxisAssignmentsPlugins\" + BuildString + ".cfg")
            Sw1.WriteLine(BuildString + "," + TreeViewAxisAssignmentsPlugins.Nodes(i).Checked.ToString())

            For j = 0 To (TreeViewAxisAssignmentsPlugins.Nodes(i).Nodes.Count) - 1
                Sw1.WriteLine(TreeViewAxisAssignmentsPlugins.Nodes(i).Nodes(j).Text + "," + TreeViewAxisAssignmentsPlugins.Nodes(i).Nodes(j).Checked.ToString())
            Next

            Sw1.Close()
        Next
    End Sub

    ''' <summary>
    ''' Applies saved states with the same rules as SetChecked_GamePlugins: the header line decides
    ''' the plugin, and each preset is checked only by the first line holding both its text and
    ''' "True", otherwise unchecked when the file has any lines.
    ''' </summary>
    Private Sub SetChecked_AxisAssignmentsPlugins()
        Dim BuildString As String
        Dim SubString As String
        For i = 0 To (TreeViewAxisAssignmentsPlugins.Nodes.Count) - 1
            BuildString = TreeViewAxisAssignmentsPlugins.Nodes(i).Text

            If File.Exists(".\Settings\AxisAssignmentsPlugins\" + BuildString + ".cfg") Then
                Try
                    Using SR As StreamReader = New StreamReader(".\Settings\AxisAssignmentsPlugins\" + BuildString + ".cfg")
                        If SR.ReadLine().Contains("True") Then
                            TreeViewAxisAssignmentsPlugins.Nodes(i).Checked = True
                        Else
                            TreeViewAxisAssignmentsPlugins.Nodes(i).Checked = False
                        End If
                    End Using
                Catch Ex As Exception
                    MessageBox.Show("The file could not be read:", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show(Ex.Message)
                End Try

                For j = 0 To (TreeViewAxisAssignmentsPlugins.Nodes(i).Nodes.Count) - 1
                    SubString = TreeViewAxisAssignmentsPlugins.Nodes(i).Nodes(j).Text
                    Try
                        Using SR As StreamReader = New StreamReader(".\Settings\AxisAssignmentsPlugins\" + BuildString + ".cfg")
                            While Not SR.EndOfStream
                                Dim strLine = SR.ReadLine()
                                If strLine.Contains(SubString) AndAlso strLine.Contains("True") Then
                                    TreeViewAxisAssignmentsPlugins.Nodes(i).Nodes(j).Checked = True
                                    Exit While
                                End If
                                TreeViewAxisAssignmentsPlugins.Nodes(i).Nodes(j).Checked = False

                            End While
                        End Using
                    Catch Ex As Exception
                        MessageBox.Show("The file could not be read:", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(Ex.Message)
                    End Try
                Next
            End If


        Next
    End Sub
#End Region

#Region "Interface Plugins Utilities"

    ''' <summary>
    ''' Builds the interface tree with the same rules as Load_AxisAssignmentsPlugins: Default is
    ''' skipped and presets from InterfacePresets\&lt;plugin&gt;_Presets attach to the last added
    ''' node.
    ''' </summary>
    Private Sub Load_InterfacePlugins()
        If Not Directory.Exists(".\Data\PrileMex\GameEngine\InterfacePlugins") Then
            Exit Sub
        End If


        Dim InterfacePlugin_Info As New System.IO.DirectoryInfo(".\Data\PrileMex\GameEngine\InterfacePlugins")
        Dim InterfacePluginFiles As System.IO.FileInfo()
        InterfacePluginFiles = InterfacePlugin_Info.GetFiles("*_InterfacePlugin.dll", SearchOption.TopDirectoryOnly)
        Dim i As Integer
        For i = 0 To (InterfacePluginFiles.Count) - 1
            Dim BuildString As String
            BuildString = Replace(InterfacePluginFiles(i).Name, "_InterfacePlugin.dll", "")
            If Not BuildString = "Default" Then
                TreeView_InterfacePlugins.Nodes.Add(BuildString).Checked = True

                If Directory.Exists(".\Data\PrileMex\GameEngine\InterfacePresets\" + BuildString + "_Presets") Then
                    Dim InterfacePreset_Info As New System.IO.DirectoryInfo(".\Data\PrileMex\GameEngine\InterfacePresets\" + BuildString + "_Presets")
                    Dim InterfacePresetFiles As System.IO.FileInfo()
                    InterfacePresetFiles = InterfacePreset_Info.GetFiles("*.pre", SearchOption.TopDirectoryOnly)
                    Dim j As Integer
                    For j = 0 To (InterfacePresetFiles.Count) - 1
                        Dim ProfileString As String

                        ' For plugin "Panel", "Left_Panel_InterfaceAssignments.pre" becomes
                        ' "Left"; RemoveUnchecked_InterfacePlugins rebuilds that same file name
                        ' from the node text.
                        ProfileString = Replace(InterfacePresetFiles(j).Name, "_" + BuildString + "_InterfaceAssignments.pre", "")

                        TreeView_InterfacePlugins.Nodes(TreeView_InterfacePlugins.Nodes.Count - 1).Nodes.Add(ProfileString).Checked = True
                    Next
                End If
            End If
        Next

        'Set checked = False here when reading the settings out of a file
        SetChecked_InterfacePlugins()

    End Sub

    ''' <summary>
    ''' Overwrites Settings\InterfacePlugins\&lt;plugin&gt;.cfg in the same layout as the other two
    ''' save methods.
    ''' </summary>
    Private Sub SaveChecked_InterfacePlugins()
        Dim BuildString As String
        For i = 0 To (TreeView_InterfacePlugins.Nodes.Count) - 1
            BuildString = TreeView_InterfacePlugins.Nodes(i).Text

            Dim Sw1 As New StreamWriter(".\Settings\InterfacePlugins\" + BuildString + ".cfg")
            Sw1.WriteLine(BuildString + "," + TreeView_InterfacePlugins.Nodes(i).Checked.ToString())

            For j = 0 To (TreeView_InterfacePlugins.Nodes(i).Nodes.Count) - 1
                Sw1.WriteLine(TreeView_InterfacePlugins.Nodes(i).Nodes(j).Text + "," + TreeView_InterfacePlugins.Nodes(i).Nodes(j).Checked.ToString())
            Next

            Sw1.Close()
        Next
    End Sub

    ''' <summary>
    ''' Same reading rules as SetChecked_GamePlugins, applied to the interface tree and its Settings
    ''' folder.
    ''' </summary>
    Private Sub SetChecked_InterfacePlugins()
        Dim BuildString As String
        Dim SubString As String
        For i = 0 To (TreeView_InterfacePlugins.Nodes.Count) - 1
            BuildString = TreeView_InterfacePlugins.Nodes(i).Text

            If File.Exists(".\Settings\InterfacePlugins\" + BuildString + ".cfg") Then
                Try
                    Using SR As StreamReader = New StreamReader(".\Settings\InterfacePlugins\" + BuildString + ".cfg")
                        If SR.ReadLine().Contains("True") Then
                            TreeView_InterfacePlugins.Nodes(i).Checked = True
                        Else
                            TreeView_InterfacePlugins.Nodes(i).Checked = False
                        End If
                    End Using
                Catch Ex As Exception
                    MessageBox.Show("The file could not be read:", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show(Ex.Message)
                End Try

                For j = 0 To (TreeView_InterfacePlugins.Nodes(i).Nodes.Count) - 1
                    SubString = TreeView_InterfacePlugins.Nodes(i).Nodes(j).Text
                    Try
                        Using SR As StreamReader = New StreamReader(".\Settings\InterfacePlugins\" + BuildString + ".cfg")
                            While Not SR.EndOfStream
                                Dim strLine = SR.ReadLine()
                                If strLine.Contains(SubString) AndAlso strLine.Contains("True") Then
                                    TreeView_InterfacePlugins.Nodes(i).Nodes(j).Checked = True
                                    Exit While
                                End If
                                TreeView_InterfacePlugins.Nodes(i).Nodes(j).Checked = False

                            End While
                        End Using
                    Catch Ex As Exception
                        MessageBox.Show("The file could not be read:", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(Ex.Message)
                    End Try
                Next
            End If


        Next


    End Sub

#End Region

    ''' <summary>
    ''' Copies a folder tree recursively, overwriting files of the same name but leaving any extra
    ''' files already in the destination. The source must exist or DirectoryNotFoundException is
    ''' thrown; the destination is created when missing. Each copied file goes through
    ''' FileUnblocker.Unblock and is then set to Normal attributes, which clears ReadOnly and Hidden
    ''' so later overwrites and deletes of the copies in Data and Out do not fail on read-only
    ''' files.
    ''' </summary>
    Private Shared Sub DirectoryCopy(ByVal SourceDirName As String, ByVal DestDirName As String)
        Dim dir As DirectoryInfo = New DirectoryInfo(SourceDirName)

        If Not dir.Exists Then
            Throw New DirectoryNotFoundException("Source directory does not exist or could not be found" + SourceDirName)
        End If

        ' Get the subdirectories for the specified directory.
        Dim dirs As DirectoryInfo() = dir.GetDirectories()

        If Not Directory.Exists(DestDirName) Then
            Directory.CreateDirectory(DestDirName)
        End If

        Dim files As FileInfo() = dir.GetFiles()
        For Each FileItem As FileInfo In files
            Dim temppath As String = Path.Combine(DestDirName, FileItem.Name)
            ' CopyTo with True overwrites, so copying into a non-empty destination replaces files
            ' instead of throwing IOException.
            FileItem.CopyTo(temppath, True)
            Dim UR As FileUnblocker = New FileUnblocker
            UR.Unblock(temppath)
            File.SetAttributes(temppath, FileAttributes.Normal)
        Next FileItem

        For Each subdir As DirectoryInfo In dirs
            Dim temppath As String = Path.Combine(DestDirName, subdir.Name)
            ' Recursion follows the source depth, recreating each subfolder under the same name
            ' below the destination.
            DirectoryCopy(subdir.FullName, temppath)
        Next subdir
    End Sub

    ''' <summary>
    ''' Process.Start with a folder path opens that folder in the shell's file browser.
    ''' </summary>
    Private Sub btn_OpenBuilds_Click(sender As System.Object, e As System.EventArgs) Handles btn_OpenBuilds.Click
        btn_Focus.Focus()
        Process.Start(".\Builds")
    End Sub

    ''' <summary>
    ''' Full installer build. It needs PrileMex.exe and a staged configuration under Data, otherwise
    ''' a message is shown and nothing is touched. Data is copied to Out, Install.exe and the
    ''' optional launcher are added, unchecked plugins and settings are deleted from Out, the
    ''' solution archive is extracted into Build, Compile.bat is pointed at it, Out is zipped into
    ''' the project's Resources, the batch is run, and the compiled exe is copied into Builds under
    ''' the next free number. Build and Out are deleted at the end.
    ''' </summary>
    Private Sub btn_WriteOutput_Click(sender As System.Object, e As System.EventArgs) Handles btn_WriteOutput.Click

        btn_Focus.Focus()

        ' The wait cursor is reset on each early exit and at the end.
        Me.Cursor = Cursors.WaitCursor

        If Not File.Exists(".\Data\PrileMex.exe") Then
            MessageBox.Show("No PrileMex installation found for this build." _
                            + vbCrLf _
                            + "Please Download and include a PrileMex.exe for this build.", "PrileMex installation Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If


        If Not Directory.Exists(".\Data\PrileMex\") Then
            MessageBox.Show("No PrileMex Configuration Files found for this build." _
                            + vbCrLf _
                            + "Please Import Configuration Files for this build.", "PrileMex Configuration Files Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Both build buttons are disabled and repainted at once; Refresh forces the paint because
        ' the rest of the handler runs synchronously and blocks message processing until it
        ' returns.
        btn_WriteOutput.Enabled = False
        btn_BuildCustomPlugin.Enabled = False

        btn_WriteOutput.Refresh()
        btn_BuildCustomPlugin.Refresh()

        ' Out is cleared first so files from an earlier build, including ones since removed from
        ' Data, cannot slip into this package.
        If Directory.Exists(".\Out\") Then ForceDeleteDirectory(".\Out\")

        ' Everything under Data, including PrileMex.exe, the splash jpgs and
        ' BeforeInstall.exe/AfterInstall.exe, becomes part of the package.
        DirectoryCopy(".\Data\", ".\Out\")

        ' My.Resources.Install is a byte array written at the root of Out beside the copied Data
        ' content.
        File.WriteAllBytes(".\Out\Install.exe", My.Resources.Install)

        'Launcher
        If chk_PrileMexLauncher.Checked = True Then
            ' The launcher exe and its SavedSettings.cfg, both resource bytes, are added only when
            ' the launcher option is checked.
            File.WriteAllBytes(".\Out\PrileMex Launcher.exe", My.Resources.PrileMex_Launcher)
            If Not Directory.Exists(".\Out\PrileMex_Launcher") Then Directory.CreateDirectory(".\Out\PrileMex_Launcher")
            File.WriteAllBytes(".\Out\PrileMex_Launcher\SavedSettings.cfg", My.Resources.SavedSettings)
        End If


        'Remove Unchecked GamePlugins
        RemoveUnchecked_GamePlugins()

        'Remove Unchecked AxisAssignPlugins
        RemoveUnchecked_AxisAssignmentsPlugins()

        'Remove Unchecked InterfacePlugins
        RemoveUnchecked_InterfacePlugins()

        'RemoveSettingsFromBuild
        If Not cb_AxisAssignSettingstoBuild.Checked Then
            ' With these boxes unchecked the numbered settings folders are removed from Out only;
            ' Data keeps them. ForceDeleteDirectory returns at once for a folder that is not
            ' there.
            ForceDeleteDirectory(".\Out\PrileMex\GameEngine\AxisAssignments1\")
            ForceDeleteDirectory(".\Out\PrileMex\GameEngine\AxisAssignments2\")
        End If

        If Not cb_InterfaceSettingstoBuild.Checked Then
            ForceDeleteDirectory(".\Out\PrileMex\GameEngine\Interface1\")
            ForceDeleteDirectory(".\Out\PrileMex\GameEngine\Interface2\")
            ForceDeleteDirectory(".\Out\PrileMex\GameEngine\Interface3\")
            ForceDeleteDirectory(".\Out\PrileMex\GameEngine\Interface4\")
            ForceDeleteDirectory(".\Out\PrileMex\GameEngine\Interface5\")
            ForceDeleteDirectory(".\Out\PrileMex\GameEngine\Interface6\")
        End If

        ' Build is removed and recreated so the extraction starts from an empty folder.
        If Directory.Exists(".\Build\") Then ForceDeleteDirectory(".\Build\")


        If Not Directory.Exists(".\Build\") Then
            Directory.CreateDirectory(".\Build\")
        End If

        ' WriteAllText stores the Compile resource string as a new batch file whose msbuild line
        ' MyFileEditor rewrites below.
        File.WriteAllText(".\Build\Compile.bat", My.Resources.Compile)

        File.WriteAllBytes(".\Build\Simulator_Setup.zip", My.Resources.Simulator_Setup)

        ' UnZip gets absolute paths under Application.StartupPath while the nearby steps use
        ' relative .\Build paths; the later steps expect Simulator_Setup.sln and a Simulator_Setup
        ' project folder inside Build afterwards.
        UnZip(Application.StartupPath + "\Build\Simulator_Setup.zip", Application.StartupPath + "\Build\")

        ' The archive is deleted once extracted so it does not stay beside the solution.
        If File.Exists(Application.StartupPath + "\Build\Simulator_Setup.zip") Then File.Delete(Application.StartupPath + "\Build\Simulator_Setup.zip")

        ' Points the first msbuild line of Compile.bat at the extracted solution. The quotes keep a
        ' StartupPath with spaces, and "Any CPU", as single arguments.
        MyFileEditor(".\Build\Compile.bat", "msbuild", "msbuild " + ControlChars.Quote + Application.StartupPath + "\Build\Simulator_Setup.sln" + ControlChars.Quote + " /t:Rebuild /p:Configuration=Release /p:Platform=" + ControlChars.Quote + "Any CPU" + ControlChars.Quote)

        ' Any Backup.zip that came with the extracted project is removed before Out is zipped to
        ' that path.
        If File.Exists(".\Build\Simulator_Setup\Resources\Backup.zip") Then File.Delete(".\Build\Simulator_Setup\Resources\Backup.zip")

        ' At this point Out holds the final package contents, already stripped of unchecked
        ' plugins, presets and settings folders.
        Zip(Application.StartupPath + "\Build\Simulator_Setup\Resources\Backup.zip", Application.StartupPath + "\Out\")

        ' Start_Wait blocks until Compile.bat exits; when the batch is missing or cannot start, it
        ' shows an error and closes the form.
        Start_Wait(Application.StartupPath + "\Build\Compile.bat")

        ' 334 calls to Thread.Sleep(1) pause the UI thread; each call lasts at least a millisecond
        ' and often a whole system timer tick, so the pause is at least a third of a second and
        ' may reach several seconds.
        For i = 0 To 333
            Thread.Sleep(1)
        Next

        ' Picks the first unused number: with Simulator_Setup1.exe and Simulator_Setup2.exe
        ' already in Builds, Suffix ends at 3, so earlier builds are kept.
        Dim Suffix As Integer = 1
        While File.Exists(".\Builds\Simulator_Setup" & Suffix & ".exe") = True
            Suffix += 1
        End While

        ' The copy happens only when msbuild left a Release exe; when it did not, no message is
        ' shown and Builds opens without a new file.
        If File.Exists(".\Build\Simulator_Setup\bin\Release\Simulator_Setup.exe") Then File.Copy(".\Build\Simulator_Setup\bin\Release\Simulator_Setup.exe", ".\Builds\Simulator_Setup" & Suffix & ".exe", True)

        ' Both scratch folders are removed, leaving Data as the only lasting copy of the package
        ' contents.
        If Directory.Exists(".\Build\") Then ForceDeleteDirectory(".\Build\")
        If Directory.Exists(".\Out\") Then ForceDeleteDirectory(".\Out\")

        Process.Start(".\Builds")

        btn_WriteOutput.Enabled = True
        btn_BuildCustomPlugin.Enabled = True

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes a folder tree even when entries carry ReadOnly, Hidden or Archive attributes: a
    ''' stack walks every folder, clears those flags on folders and files, deletes the files, and
    ''' finally removes the emptied tree with Delete(True). Any exception restarts the whole walk
    ''' from the root after 25 ms, and the method returns only once the deletion succeeds.
    ''' </summary>
    Public Shared Sub ForceDeleteDirectory(ByVal path As String)
        ' A missing path returns at once, which lets callers delete optional folders without
        ' checking first.
        If Not Directory.Exists(path) Then Exit Sub

        Dim Deleted As Boolean = False
        While Not Deleted
            Try
                Dim RootDir As DirectoryInfo
                Dim DirStack As Stack(Of DirectoryInfo) = New Stack(Of DirectoryInfo)
                RootDir = New DirectoryInfo(path)
                DirStack.Push(RootDir)
                While DirStack.Count > 0
                    Dim CurrentDir As DirectoryInfo = DirStack.Pop()
                    ' Clearing ReadOnly on the folder itself lets the final Delete(True) remove
                    ' it; And Not leaves every other attribute bit as it was.
                    CurrentDir.Attributes = CurrentDir.Attributes And Not (FileAttributes.Archive Or FileAttributes.ReadOnly Or FileAttributes.Hidden)
                    Dim SubDirs As DirectoryInfo() = CurrentDir.GetDirectories()
                    Dim SubDir As DirectoryInfo
                    For Each SubDir In SubDirs
                        DirStack.Push(SubDir)
                    Next
                    For Each FileItem As FileInfo In CurrentDir.GetFiles()
                        FileItem.Attributes = FileItem.Attributes And Not (FileAttributes.Archive Or FileAttributes.ReadOnly Or FileAttributes.Hidden)
                        ' Files are deleted as each folder is popped, so by the time
                        ' RootDir.Delete(True) runs only empty folders remain.
                        FileItem.Delete()
                    Next
                End While
                RootDir.Delete(True)
                Deleted = True
            Catch ex As Exception
                ' A locked or vanished entry lands here; the next pass rebuilds the stack from the
                ' root and no longer meets files already deleted.
                Thread.Sleep(25)
            End Try
        End While
    End Sub

#Region "Delete Plugin from out Functions"
    ''' <summary>
    ''' Trims Out by the game tree: an unchecked plugin loses only its DLL, and each unchecked
    ''' profile loses its .pro file. Errors are swallowed per item, so a missing profile folder,
    ''' which makes Directory.GetFiles throw, just skips that plugin's profiles.
    ''' </summary>
    Private Sub RemoveUnchecked_GamePlugins()

        For i = 0 To (TreeView_GamePlugins.Nodes.Count) - 1
            Dim OuterString As String
            OuterString = TreeView_GamePlugins.Nodes(i).Text
            If TreeView_GamePlugins.Nodes(i).Checked = False Then
                Try
                    If File.Exists(".\Out\PrileMex\GamePlugins\" + OuterString + "_GamePlugin.dll") Then File.Delete(".\Out\PrileMex\GamePlugins\" + OuterString + "_GamePlugin.dll")
                Catch ex As Exception
                    'Dont Handle Exception
                End Try
            End If
            For j = 0 To (TreeView_GamePlugins.Nodes(i).Nodes.Count) - 1
                Dim InnerString As String
                InnerString = TreeView_GamePlugins.Nodes(i).Nodes(j).Text
                If TreeView_GamePlugins.Nodes(i).Nodes(j).Checked = False Then
                    Try
                        ' The profile name is rebuilt from the proper-cased node text, so its own
                        ' file is found among the folder's .pro files without regard to case. Each
                        ' profile is judged by its own check, so unchecking the plugin alone leaves
                        ' its profiles in place.
                        For Each ProFile In Directory.GetFiles(".\Out\PrileMex\GameManager\GameProfiles\Profiles\" + OuterString + "\", "*.pro")
                            ' Example: node "Wet" under "Race" is compared with "Race_Wet.pro",
                            ' which matches a file named "race_wet.pro" or "RACE_WET.PRO" alike.
                            If String.Equals(Path.GetFileName(ProFile), OuterString + "_" + InnerString + ".pro", StringComparison.OrdinalIgnoreCase) Then File.Delete(ProFile)
                        Next
                    Catch ex As Exception
                        'Dont Handle Exception
                    End Try
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Trims Out by the axis tree. An unchecked plugin loses its DLL and, only when that DLL was
    ''' present in Out, its whole _Presets folder. Each unchecked preset is then deleted by its
    ''' rebuilt file name; after the folder delete File.Exists is False and nothing more happens.
    ''' </summary>
    Private Sub RemoveUnchecked_AxisAssignmentsPlugins()

        For i = 0 To (TreeViewAxisAssignmentsPlugins.Nodes.Count) - 1
            Dim OuterString As String
            OuterString = TreeViewAxisAssignmentsPlugins.Nodes(i).Text
            If TreeViewAxisAssignmentsPlugins.Nodes(i).Checked = False Then
                Try
                    If File.Exists(".\Out\PrileMex\GameEngine\AxisAssignmentsPlugins\" + OuterString + "_AxisAssignmentsPlugin.dll") Then
                        File.Delete(".\Out\PrileMex\GameEngine\AxisAssignmentsPlugins\" + OuterString + "_AxisAssignmentsPlugin.dll")
                        If Directory.Exists(".\Out\PrileMex\GameEngine\AxisAssignmentsPresets\" + OuterString + "_Presets\") Then Directory.Delete(".\Out\PrileMex\GameEngine\AxisAssignmentsPresets\" + OuterString + "_Presets\", True)
                    End If

                Catch ex As Exception
                    'Dont Handle Exception
                End Try
            End If
            For j = 0 To (TreeViewAxisAssignmentsPlugins.Nodes(i).Nodes.Count) - 1
                Dim InnerString As String
                InnerString = TreeViewAxisAssignmentsPlugins.Nodes(i).Nodes(j).Text


                If TreeViewAxisAssignmentsPlugins.Nodes(i).Nodes(j).Checked = False Then
                    Try
                        ' Example: preset "Heavy" under "Motion" maps to
                        ' Motion_Presets\Heavy_Motion_AxisAssignments.pre, the reverse of the name
                        ' stripping in Load_AxisAssignmentsPlugins.
                        If File.Exists(".\Out\PrileMex\GameEngine\AxisAssignmentsPresets\" + OuterString + "_Presets\" + InnerString + "_" + OuterString + "_AxisAssignments.pre") Then File.Delete(".\Out\PrileMex\GameEngine\AxisAssignmentsPresets\" + OuterString + "_Presets\" + InnerString + "_" + OuterString + "_AxisAssignments.pre")
                    Catch ex As Exception
                        'Dont Handle Exception
                    End Try
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same rules as RemoveUnchecked_AxisAssignmentsPlugins, applied to the interface DLLs and
    ''' their InterfacePresets folders.
    ''' </summary>
    Private Sub RemoveUnchecked_InterfacePlugins()

        For i = 0 To (TreeView_InterfacePlugins.Nodes.Count) - 1
            Dim OuterString As String
            OuterString = TreeView_InterfacePlugins.Nodes(i).Text
            If TreeView_InterfacePlugins.Nodes(i).Checked = False Then
                Try
                    If File.Exists(".\Out\PrileMex\GameEngine\InterfacePlugins\" + OuterString + "_InterfacePlugin.dll") Then
                        File.Delete(".\Out\PrileMex\GameEngine\InterfacePlugins\" + OuterString + "_InterfacePlugin.dll")
                        If Directory.Exists(".\Out\PrileMex\GameEngine\InterfacePresets\" + OuterString + "_Presets\") Then Directory.Delete(".\Out\PrileMex\GameEngine\InterfacePresets\" + OuterString + "_Presets\", True)
                    End If

                Catch ex As Exception
                    'Dont Handle Exception
                End Try
            End If
            For j = 0 To (TreeView_InterfacePlugins.Nodes(i).Nodes.Count) - 1
                Dim InnerString As String
                InnerString = TreeView_InterfacePlugins.Nodes(i).Nodes(j).Text
                If TreeView_InterfacePlugins.Nodes(i).Nodes(j).Checked = False Then
                    Try
                        ' Example: preset "Left" under "Panel" maps to
                        ' Panel_Presets\Left_Panel_InterfaceAssignments.pre.
                        If File.Exists(".\Out\PrileMex\GameEngine\InterfacePresets\" + OuterString + "_Presets\" + InnerString + "_" + OuterString + "_InterfaceAssignments.pre") Then File.Delete(".\Out\PrileMex\GameEngine\InterfacePresets\" + OuterString + "_Presets\" + InnerString + "_" + OuterString + "_InterfaceAssignments.pre")
                    Catch ex As Exception
                        'Dont Handle Exception
                    End Try
                End If
            Next
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Replaces the first line of a text file that contains LinetoEdit anywhere, by a
    ''' case-sensitive substring match, with the given text, then rewrites the whole file. When no
    ''' line matches the file is rewritten with the same lines. WriteLine ends every line, the last
    ''' included, with a line break.
    ''' </summary>
    Private Sub MyFileEditor(ByVal FileName As String, ByVal LinetoEdit As String, ByVal StingReplacment As String)

        Dim Strings_List As List(Of String) = New List(Of String)
        Dim i As Integer = 0
        Using sr As System.IO.StreamReader = New System.IO.StreamReader(FileName)
            While sr.EndOfStream = False
                Strings_List.Add(sr.ReadLine)
            End While
        End Using

        For Each line As String In Strings_List
            If line.Contains(LinetoEdit) Then
                ' Changing a list inside For Each makes the enumerator throw on its next step;
                ' Exit For leaves the loop right after the change, before that step, and i tracks
                ' the index because For Each supplies none.
                Strings_List.RemoveAt(i)
                Strings_List.Insert(i, StingReplacment)
                Exit For
            End If
            i += 1
        Next

        Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(FileName)
            For Each line As String In Strings_List
                sw.WriteLine(line)
            Next
        End Using

        Strings_List.Clear()

    End Sub

    ''' <summary>
    ''' Runs a file and blocks the calling thread until it exits. A missing file or a failed start
    ''' shows the file name and closes the form; the name is everything after the last backslash, so
    ''' "C:\App\Build\Compile.bat" shows "Compile.bat", and a path with no backslash shows whole
    ''' because LastIndexOf returns -1.
    ''' </summary>
    Public Sub Start_Wait(ByVal ProcessPath As String)
        If File.Exists(ProcessPath) Then
            Try
                Dim Process1 As System.Diagnostics.Process = New Process()
                With Process1
                    .StartInfo.FileName = ProcessPath
                    .StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    ' With UseShellExecute False the file is started directly as a process rather
                    ' than through the shell; a .bat still starts this way.
                    .StartInfo.UseShellExecute = False
                    .Start()
                    ' WaitForExit keeps the form frozen for the whole compile, since this runs on
                    ' the UI thread.
                    .WaitForExit()
                    .Close()
                End With
            Catch
                Dim NameStart As Integer = ProcessPath.LastIndexOf("\"c) + 1
                MessageBox.Show(ProcessPath.Substring(NameStart, ProcessPath.Length - NameStart) + " could not be started?", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Close raises FormClosing, so settings and check states are saved before the form
                ' goes away.
                Me.Close()
            End Try
        Else
            Dim NameStart As Integer = ProcessPath.LastIndexOf("\"c) + 1
            MessageBox.Show(ProcessPath.Substring(NameStart, ProcessPath.Length - NameStart) + " could not be found?", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Tab switching: the chosen panel is brought to the front and the other two sent back, the
    ''' chosen button gets ControlLight and the others ScrollBar. Hover and press colours are set
    ''' equal to the back colour so a flat button keeps its colour when pointed at or pressed.
    ''' </summary>
    Private Sub btn_PluginConfiguration_Click(sender As System.Object, e As System.EventArgs) Handles btn_PluginConfiguration.Click
        btn_Focus.Focus()
        pnl_PluginsConfig.BringToFront()

        pnl_InstallerConfig.SendToBack()
        pnl_PrileMexConfig.SendToBack()

        btn_InstallerOptions.BackColor = System.Drawing.SystemColors.ScrollBar
        btn_InstallerOptions.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ScrollBar
        btn_InstallerOptions.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ScrollBar

        btn_PrileMexOptions.BackColor = System.Drawing.SystemColors.ScrollBar
        btn_PrileMexOptions.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ScrollBar
        btn_PrileMexOptions.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ScrollBar

        btn_PluginConfiguration.BackColor = System.Drawing.SystemColors.ControlLight
        btn_PluginConfiguration.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlLight
        btn_PluginConfiguration.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlLight
    End Sub

    ''' <summary>
    ''' Same pattern as btn_PluginConfiguration_Click, with pnl_PrileMexConfig in front and
    ''' btn_PrileMexOptions highlighted.
    ''' </summary>
    Private Sub btn_PrileMexOptions_Click(sender As System.Object, e As System.EventArgs) Handles btn_PrileMexOptions.Click
        btn_Focus.Focus()
        pnl_PrileMexConfig.BringToFront()

        pnl_InstallerConfig.SendToBack()
        pnl_PluginsConfig.SendToBack()

        btn_PluginConfiguration.BackColor = System.Drawing.SystemColors.ScrollBar
        btn_PluginConfiguration.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ScrollBar
        btn_PluginConfiguration.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ScrollBar

        btn_InstallerOptions.BackColor = System.Drawing.SystemColors.ScrollBar
        btn_InstallerOptions.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ScrollBar
        btn_InstallerOptions.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ScrollBar

        btn_PrileMexOptions.BackColor = System.Drawing.SystemColors.ControlLight
        btn_PrileMexOptions.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlLight
        btn_PrileMexOptions.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlLight
    End Sub

    ''' <summary>
    ''' Same pattern as btn_PluginConfiguration_Click, with pnl_InstallerConfig in front and
    ''' btn_InstallerOptions highlighted.
    ''' </summary>
    Private Sub btn_InstallerOptions_Click(sender As System.Object, e As System.EventArgs) Handles btn_InstallerOptions.Click
        btn_Focus.Focus()
        pnl_InstallerConfig.BringToFront()

        pnl_PluginsConfig.SendToBack()
        pnl_PrileMexConfig.SendToBack()

        btn_PluginConfiguration.BackColor = System.Drawing.SystemColors.ScrollBar
        btn_PluginConfiguration.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ScrollBar
        btn_PluginConfiguration.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ScrollBar

        btn_PrileMexOptions.BackColor = System.Drawing.SystemColors.ScrollBar
        btn_PrileMexOptions.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ScrollBar
        btn_PrileMexOptions.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ScrollBar

        btn_InstallerOptions.BackColor = System.Drawing.SystemColors.ControlLight
        btn_InstallerOptions.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlLight
        btn_InstallerOptions.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlLight
    End Sub

    ''' <summary>
    ''' Starts a custom plugin build. Both build buttons stay disabled until CreateGamePackPlugin
    ''' re-enables them, so they remain disabled while pnl_GamePluginsBuild waits for a choice. With
    ''' more than one checked game plugin the user picks pack or per-plugin; with one or none,
    ''' per-plugin runs directly, and with none it only recreates and removes Out and opens Builds.
    ''' </summary>
    Private Sub btn_BuildCustomPlugin_Click(sender As System.Object, e As System.EventArgs) Handles btn_BuildCustomPlugin.Click
        btn_Focus.Focus()
        btn_WriteOutput.Enabled = False
        btn_BuildCustomPlugin.Enabled = False

        btn_WriteOutput.Refresh()
        btn_BuildCustomPlugin.Refresh()

        ' Only top-level nodes are counted; profile checks play no part here.
        Dim NumberChecked As Integer = 0
        For i = 0 To (TreeView_GamePlugins.Nodes.Count) - 1
            If TreeView_GamePlugins.Nodes(i).Checked = True Then NumberChecked += 1
        Next

        If NumberChecked > 1 Then
            pnl_GamePluginsBuild.Visible = True
        Else
            CreateGamePackPlugin(True)
        End If

    End Sub

    ''' <summary>
    ''' Collects files for checked game plugins into a flat Out folder: the banner, MaxMin config,
    ''' DLL and offset XML when present, plus both axis assignment files for each checked axis
    ''' plugin. With IsGamePlugin True each plugin is zipped alone and Out is reset after it; with
    ''' False everything accumulates and one GamePack zip is written at the end. Interface plugins
    ''' and profile or preset checks play no part.
    ''' </summary>
    Private Sub CreateGamePackPlugin(ByVal IsGamePlugin As Boolean)
        If Directory.Exists(".\Out\") Then ForceDeleteDirectory(".\Out\")
        Directory.CreateDirectory(".\Out\")

        'Copy the checked GamePlugins
        For i = 0 To (TreeView_GamePlugins.Nodes.Count) - 1
            If TreeView_GamePlugins.Nodes(i).Checked = True Then
                Dim PluginName As String = TreeView_GamePlugins.Nodes(i).Text
                ' File.Copy without overwrite throws if the name already exists in Out; each
                ' copied name starts with the plugin name, so different plugins do not collide in
                ' pack mode.
                If File.Exists(".\Data\PrileMex\GameManager\GameBanners\" + PluginName + "_Banner.jpg") Then File.Copy(".\Data\PrileMex\GameManager\GameBanners\" + PluginName + "_Banner.jpg", ".\Out\" + PluginName + "_Banner.jpg")
                If File.Exists(".\Data\PrileMex\GameEngine\MaxMinProfiles\" + PluginName + "_MaxMin.cfg") Then File.Copy(".\Data\PrileMex\GameEngine\MaxMinProfiles\" + PluginName + "_MaxMin.cfg", ".\Out\" + PluginName + "_MaxMin.cfg")
                If File.Exists(".\Data\PrileMex\GamePlugins\" + PluginName + "_GamePlugin.dll") Then File.Copy(".\Data\PrileMex\GamePlugins\" + PluginName + "_GamePlugin.dll", ".\Out\" + PluginName + "_GamePlugin.dll")
                If File.Exists(".\Data\PrileMex\GamePlugins\" + PluginName + "_Offset.xml") Then File.Copy(".\Data\PrileMex\GamePlugins\" + PluginName + "_Offset.xml", ".\Out\" + PluginName + "_Offset.xml")

                'Copy the checked AxisAssignPlugins
                For j = 0 To (TreeViewAxisAssignmentsPlugins.Nodes.Count) - 1
                    If TreeViewAxisAssignmentsPlugins.Nodes(j).Checked = True Then
                        Dim AxisAssignName As String = TreeViewAxisAssignmentsPlugins.Nodes(j).Text
                        ' Example: game plugin "Race" with axis plugin "Motion" looks for
                        ' AxisAssignments1\Motion\Race_Motion_AxisAssignments1.cfg and copies it
                        ' to Out under that same name.
                        If File.Exists(".\Data\PrileMex\GameEngine\AxisAssignments1\" + AxisAssignName + "\" + PluginName + "_" + AxisAssignName + "_AxisAssignments1.cfg") Then
                            File.Copy(".\Data\PrileMex\GameEngine\AxisAssignments1\" + AxisAssignName + "\" + PluginName + "_" + AxisAssignName + "_AxisAssignments1.cfg", ".\Out\" + PluginName + "_" + AxisAssignName + "_AxisAssignments1.cfg")
                        End If
                        If File.Exists(".\Data\PrileMex\GameEngine\AxisAssignments2\" + AxisAssignName + "\" + PluginName + "_" + AxisAssignName + "_AxisAssignments2.cfg") Then
                            File.Copy(".\Data\PrileMex\GameEngine\AxisAssignments2\" + AxisAssignName + "\" + PluginName + "_" + AxisAssignName + "_AxisAssignments2.cfg", ".\Out\" + PluginName + "_" + AxisAssignName + "_AxisAssignments2.cfg")
                        End If
                    End If
                Next

                If IsGamePlugin Then
                    Dim GamePackName As String = PluginName
                    Dim Suffix As Integer = 1
                    ' Example: with Race1_GamePlugin.zip already in Builds the new file is
                    ' Race2_GamePlugin.zip; the number sits between the plugin name and the
                    ' suffix.
                    While File.Exists(".\Builds\" + GamePackName + Suffix.ToString() + "_GamePlugin.zip") = True
                        Suffix += 1
                    End While

                    GamePackName += (Suffix.ToString() + "_GamePlugin.zip")

                    Zip(Application.StartupPath + "\Builds\" + GamePackName, Application.StartupPath + "\Out\")

                    ' Out is emptied after each zip so the next plugin's archive holds only its
                    ' own files.
                    If Directory.Exists(".\Out\") Then ForceDeleteDirectory(".\Out\")
                    Directory.CreateDirectory(".\Out\")
                End If
            End If

        Next
        ' Pack mode writes one GamePackN.zip with the first free N, for example GamePack1.zip when
        ' Builds has none yet.
        If Not IsGamePlugin Then
            Dim GamePackName As String = "GamePack"
            Dim Suffix As Integer = 1
            While File.Exists(".\Builds\" + GamePackName + Suffix.ToString() + ".zip") = True
                Suffix += 1
            End While

            GamePackName += (Suffix.ToString() + ".zip")

            Zip(Application.StartupPath + "\Builds\" + GamePackName, Application.StartupPath + "\Out\")
        End If

        ' Removes the scratch folder whichever mode ran; the buttons disabled by
        ' btn_BuildCustomPlugin_Click are re-enabled below.
        If Directory.Exists(".\Out\") Then ForceDeleteDirectory(".\Out\")

        btn_WriteOutput.Enabled = True
        btn_BuildCustomPlugin.Enabled = True

        Process.Start(".\Builds")
    End Sub

    ''' <summary>
    ''' Only file drops get the Copy effect; any other data gets None and the DragDrop handler is
    ''' not called.
    ''' </summary>
    Private Sub pic_Splash_Installer_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pic_Splash_Installer.DragEnter

        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None

    End Sub

    ''' <summary>
    ''' Uses only the first dropped file. After the Save, the box's image still holds the dropped
    ''' source file open through Image.FromFile, not the Data copy, which is opened again only at
    ''' the next start.
    ''' </summary>
    Private Sub pic_Splash_Installer_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pic_Splash_Installer.DragDrop

        Dim PicBox As PictureBox = CType(sender, PictureBox)
        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)

        If files.Length <> 0 Then
            Try
                ' ToLower makes the extension test case-insensitive; any other type is refused
                ' with a message and the box keeps its image.
                If files(0).ToLower.EndsWith(".jpg") Then
                    ' The image it replaces may hold the Data file open, so it is disposed before the Save.
                    Dim OldImage As Image = PicBox.BackgroundImage
                    PicBox.BackgroundImage = Image.FromFile(files(0))
                    If OldImage IsNot Nothing Then OldImage.Dispose()
                    PicBox.BackgroundImage.Save(Path.Combine("Data", "Splash_Installer.jpg"))
                Else
                    MessageBox.Show("Only '.jpg' files are supported at this time.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Catch ex As Exception
                MessageBox.Show("Problem opening file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

    End Sub

    Private Sub pic_Info_Installer_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pic_Info_Installer.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Same steps as pic_Splash_Installer_DragDrop, saving into Data\Info_Installer.jpg.
    ''' </summary>
    Private Sub pic_Info_Installer_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pic_Info_Installer.DragDrop
        Dim PicBox As PictureBox = CType(sender, PictureBox)
        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)

        If files.Length <> 0 Then
            Try
                If files(0).ToLower.EndsWith(".jpg") Then
                    Dim OldImage As Image = PicBox.BackgroundImage
                    PicBox.BackgroundImage = Image.FromFile(files(0))
                    If OldImage IsNot Nothing Then OldImage.Dispose()
                    PicBox.BackgroundImage.Save(Path.Combine("Data", "Info_Installer.jpg"))
                Else
                    MessageBox.Show("Only '.jpg' files are supported at this time.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show("Only '.jpg' files are supported at this time.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Private Sub pic_Splash_PrileMex_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pic_Splash_PrileMex.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Same steps as pic_Splash_Installer_DragDrop, saving into Data\Splash_PrileMex.jpg.
    ''' </summary>
    Private Sub pic_Splash_PrileMex_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pic_Splash_PrileMex.DragDrop
        Dim PicBox As PictureBox = CType(sender, PictureBox)
        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)

        If files.Length <> 0 Then
            Try
                If files(0).ToLower.EndsWith(".jpg") Then
                    Dim OldImage As Image = PicBox.BackgroundImage
                    PicBox.BackgroundImage = Image.FromFile(files(0))
                    If OldImage IsNot Nothing Then OldImage.Dispose()
                    PicBox.BackgroundImage.Save(Path.Combine("Data", "Splash_PrileMex.jpg"))
                Else
                    MessageBox.Show("Only '.jpg' files are supported at this time.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show("Only '.jpg' files are supported at this time.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Private Sub pic_GameEngine_PrileMex_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pic_GameEngine_PrileMex.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Same steps as pic_Splash_Installer_DragDrop, saving into Data\GameEngine_PrileMex.jpg.
    ''' </summary>
    Private Sub pic_GameEngine_PrileMex_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles pic_GameEngine_PrileMex.DragDrop
        Dim PicBox As PictureBox = CType(sender, PictureBox)
        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)

        If files.Length <> 0 Then
            Try
                If files(0).ToLower.EndsWith(".jpg") Then
                    Dim OldImage As Image = PicBox.BackgroundImage
                    PicBox.BackgroundImage = Image.FromFile(files(0))
                    If OldImage IsNot Nothing Then OldImage.Dispose()
                    PicBox.BackgroundImage.Save(Path.Combine("Data", "GameEngine_PrileMex.jpg"))
                Else
                    MessageBox.Show("Only '.jpg' files are supported at this time.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show("Only '.jpg' files are supported at this time.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' With no image set, Dispose on Nothing throws NullReferenceException, which the Catch
    ''' absorbs, so double-clicking an empty box does nothing. Otherwise the Data file is deleted
    ''' and the box cleared.
    ''' </summary>
    Private Sub pic_Splash_Installer_DoubleClick(sender As Object, e As System.EventArgs) Handles pic_Splash_Installer.DoubleClick
        Try
            pic_Splash_Installer.BackgroundImage.Dispose()

            If File.Exists(".\Data\Splash_Installer.jpg") Then File.Delete(".\Data\Splash_Installer.jpg")

            pic_Splash_Installer.BackgroundImage = Nothing
        Catch ex As Exception
            'Background already cleared
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as pic_Splash_Installer_DoubleClick for Data\GameEngine_PrileMex.jpg.
    ''' </summary>
    Private Sub pic_GameEngine_PrileMex_DoubleClick(sender As Object, e As System.EventArgs) Handles pic_GameEngine_PrileMex.DoubleClick
        Try
            pic_GameEngine_PrileMex.BackgroundImage.Dispose()

            If File.Exists(".\Data\GameEngine_PrileMex.jpg") Then File.Delete(".\Data\GameEngine_PrileMex.jpg")

            pic_GameEngine_PrileMex.BackgroundImage = Nothing
        Catch ex As Exception
            'Background already cleared
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as pic_Splash_Installer_DoubleClick for Data\Info_Installer.jpg.
    ''' </summary>
    Private Sub pic_Info_Installer_DoubleClick(sender As Object, e As System.EventArgs) Handles pic_Info_Installer.DoubleClick
        Try
            pic_Info_Installer.BackgroundImage.Dispose()

            If File.Exists(".\Data\Info_Installer.jpg") Then File.Delete(".\Data\Info_Installer.jpg")

            pic_Info_Installer.BackgroundImage = Nothing
        Catch ex As Exception
            'Background already cleared
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as pic_Splash_Installer_DoubleClick for Data\Splash_PrileMex.jpg.
    ''' </summary>
    Private Sub pic_Splash_PrileMex_DoubleClick(sender As Object, e As System.EventArgs) Handles pic_Splash_PrileMex.DoubleClick
        Try
            pic_Splash_PrileMex.BackgroundImage.Dispose()

            If File.Exists(".\Data\Splash_PrileMex.jpg") Then File.Delete(".\Data\Splash_PrileMex.jpg")

            pic_Splash_PrileMex.BackgroundImage = Nothing
        Catch ex As Exception
            'Background already cleared
        End Try
    End Sub

    ''' <summary>
    ''' The label text decides the colour: any text containing "Not Used" gives a light red panel,
    ''' anything else light green. The drop, double-click and saved-settings code all set this text,
    ''' so each of them recolours the panel.
    ''' </summary>
    Private Sub lbl_BeforeInstall_TextChanged(sender As Object, e As System.EventArgs) Handles lbl_BeforeInstall.TextChanged
        If lbl_BeforeInstall.Text.Contains("Not Used") Then
            pnl_BeforeInstall.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        Else
            pnl_BeforeInstall.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' Same colour rule as lbl_BeforeInstall_TextChanged, for the After Install panel.
    ''' </summary>
    Private Sub lbl_AfterInstall_TextChanged(sender As Object, e As System.EventArgs) Handles lbl_AfterInstall.TextChanged
        If lbl_AfterInstall.Text.Contains("Not Used") Then
            pnl_AfterInstall.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        Else
            pnl_AfterInstall.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' Light red when the axis settings folders are left out of builds, light green when they are
    ''' kept; also runs when Load restores a differing saved value.
    ''' </summary>
    Private Sub cb_AxisAssignSettingstoBuild_CheckedChanged(sender As Object, e As System.EventArgs) Handles cb_AxisAssignSettingstoBuild.CheckedChanged
        If Not cb_AxisAssignSettingstoBuild.Checked Then
            pnl_AxisAssignSettingstoBuild.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        Else
            pnl_AxisAssignSettingstoBuild.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' Same colour rule for the interface settings folders.
    ''' </summary>
    Private Sub cb_InterfaceSettingstoBuild_CheckedChanged(sender As Object, e As System.EventArgs) Handles cb_InterfaceSettingstoBuild.CheckedChanged
        If Not cb_InterfaceSettingstoBuild.Checked Then
            pnl_InterfaceSettingstoBuild.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        Else
            pnl_InterfaceSettingstoBuild.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' Same colour rule for the launcher option.
    ''' </summary>
    Private Sub chk_PrileMexLauncher_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_PrileMexLauncher.CheckedChanged
        If Not chk_PrileMexLauncher.Checked Then
            pnl_PrileMexLauncher.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        Else
            pnl_PrileMexLauncher.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        End If
    End Sub

    ''' <summary>
    ''' Copies the first dropped .exe to Data\AfterInstall.exe, replacing any earlier one, and shows
    ''' its original name. Since the full build copies all of Data into Out, this exe goes into each
    ''' later installer until a double-click removes it.
    ''' </summary>
    Private Sub lbl_AfterInstall_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lbl_AfterInstall.DragDrop
        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)

        If files.Length <> 0 Then
            Try
                If files(0).ToLower.EndsWith(".exe") Then
                    File.Copy(files(0), ".\Data\AfterInstall.exe", True)
                    lbl_AfterInstall.Text = " After Install: " + Path.GetFileName(files(0))
                Else
                    MessageBox.Show("Only '.exe' files are supported at this time.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show("Only '.exe' files are supported at this time.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Private Sub lbl_AfterInstall_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lbl_AfterInstall.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' The new text contains "Not Used", so lbl_AfterInstall_TextChanged turns the panel red, and
    ''' the exe leaves Data so later builds omit it.
    ''' </summary>
    Private Sub lbl_AfterInstall_DoubleClick(sender As Object, e As System.EventArgs) Handles lbl_AfterInstall.DoubleClick
        lbl_AfterInstall.Text = " After Install: Not Used"
        If File.Exists(".\Data\AfterInstall.exe") Then File.Delete(".\Data\AfterInstall.exe")
    End Sub

    Private Sub lbl_BeforeInstall_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lbl_BeforeInstall.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Same as lbl_AfterInstall_DragDrop, but into Data\BeforeInstall.exe with the label prefix "
    ''' Driver Install: ".
    ''' </summary>
    Private Sub lbl_BeforeInstall_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lbl_BeforeInstall.DragDrop
        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)

        If files.Length <> 0 Then
            Try
                If files(0).ToLower.EndsWith(".exe") Then
                    File.Copy(files(0), ".\Data\BeforeInstall.exe", True)
                    lbl_BeforeInstall.Text = " Driver Install: " + Path.GetFileName(files(0))
                Else
                    MessageBox.Show("Only '.exe' files are supported at this time.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


            Catch ex As Exception
                MessageBox.Show("Only '.exe' files are supported at this time.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Private Sub lbl_BeforeInstall_DoubleClick(sender As Object, e As System.EventArgs) Handles lbl_BeforeInstall.DoubleClick
        ' Same reset as lbl_AfterInstall_DoubleClick for the Driver Install label and
        ' Data\BeforeInstall.exe.
        lbl_BeforeInstall.Text = " Driver Install: Not Used"
        If File.Exists(".\Data\BeforeInstall.exe") Then File.Delete(".\Data\BeforeInstall.exe")
    End Sub

    Private Sub lbl_PrileMexVer_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lbl_PrileMexVer.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
    End Sub

    Private Sub lbl_PrileMexVer_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lbl_PrileMexVer.DragDrop
        Dim files() As String = e.Data.GetData(DataFormats.FileDrop)

        If files.Length <> 0 Then
            Try
                ' The name must end in .exe and contain "prilemex", both case-insensitive.
                If files(0).ToLower.EndsWith(".exe") And files(0).ToLower.Contains("prilemex") Then
                    ' Overwrites the staged exe that the full build requires and copies into every
                    ' installer.
                    File.Copy(files(0), ".\Data\PrileMex.exe", True)
                    ' The new text lacks "Not Installed", so lbl_PrileMexVer_TextChanged turns the
                    ' label green.
                    lbl_PrileMexVer.Text = " Current Prilemex Version: v" + GetFileVersionInfo()

                Else
                    MessageBox.Show("Please select an unzipped PrileMex.exe file.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show("Please select an unzipped PrileMex.exe file.", "Unsupported File Type", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    Private Sub lbl_PrileMexVer_DoubleClick(sender As Object, e As System.EventArgs) Handles lbl_PrileMexVer.DoubleClick
        ' The "Not Installed" text turns the label red through lbl_PrileMexVer_TextChanged.
        lbl_PrileMexVer.Text = " Current Prilemex Version: Not Installed"
        If File.Exists(".\Data\PrileMex.exe") Then File.Delete(".\Data\PrileMex.exe")
    End Sub

    Private Sub lbl_PrileMexVer_TextChanged(sender As Object, e As System.EventArgs) Handles lbl_PrileMexVer.TextChanged
        If lbl_PrileMexVer.Text.Contains("Not Installed") Then
            lbl_PrileMexVer.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        Else
            lbl_PrileMexVer.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        End If
    End Sub

    Public Function GetFileVersionInfo() As String
        If File.Exists(".\Data\PrileMex.exe") Then
            Dim FileVersion As System.Version = Nothing
            ' An exe without a numeric file version shows as Unknown.
            If System.Version.TryParse(FileVersionInfo.GetVersionInfo(".\Data\PrileMex.exe").FileVersion, FileVersion) Then Return FileVersion.ToString() Else Return "Unknown"
        Else
            Return "PrileMex.exe Not Found?"
        End If
    End Function

    ''' <summary>
    ''' Pack choice from pnl_GamePluginsBuild: hides the panel and writes one GamePack zip covering
    ''' every checked game plugin.
    ''' </summary>
    Private Sub btn_BuildGamePack_Click(sender As System.Object, e As System.EventArgs) Handles btn_BuildGamePack.Click
        pnl_GamePluginsBuild.Visible = False
        Me.Cursor = Cursors.WaitCursor
        CreateGamePackPlugin(False)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Per-plugin choice from pnl_GamePluginsBuild: hides the panel and writes one zip for each
    ''' checked game plugin.
    ''' </summary>
    Private Sub btn_BuildGamePlugins_Click(sender As System.Object, e As System.EventArgs) Handles btn_BuildGamePlugins.Click
        pnl_GamePluginsBuild.Visible = False
        Me.Cursor = Cursors.WaitCursor
        CreateGamePackPlugin(True)
        Me.Cursor = Cursors.Default
    End Sub
End Class
