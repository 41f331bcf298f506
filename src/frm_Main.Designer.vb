<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Me.btn_GetBackup = New System.Windows.Forms.Button()
        Me.btn_WriteOutput = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cb_InterfaceSettingstoBuild = New System.Windows.Forms.CheckBox()
        Me.cb_AxisAssignSettingstoBuild = New System.Windows.Forms.CheckBox()
        Me.TreeView_GamePlugins = New System.Windows.Forms.TreeView()
        Me.TreeViewAxisAssignmentsPlugins = New System.Windows.Forms.TreeView()
        Me.TreeView_InterfacePlugins = New System.Windows.Forms.TreeView()
        Me.btn_OpenBuilds = New System.Windows.Forms.Button()
        Me.chk_PrileMexLauncher = New System.Windows.Forms.CheckBox()
        Me.btn_BuildCustomPlugin = New System.Windows.Forms.Button()
        Me.pic_Info_Installer = New System.Windows.Forms.PictureBox()
        Me.pic_Splash_Installer = New System.Windows.Forms.PictureBox()
        Me.pic_Splash_PrileMex = New System.Windows.Forms.PictureBox()
        Me.pic_GameEngine_PrileMex = New System.Windows.Forms.PictureBox()
        Me.pnl_PluginsConfig = New System.Windows.Forms.Panel()
        Me.pnl_GamePluginsBuild = New System.Windows.Forms.Panel()
        Me.btn_BuildGamePlugins = New System.Windows.Forms.Button()
        Me.btn_BuildGamePack = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnl_AxisAssignSettingstoBuild = New System.Windows.Forms.Panel()
        Me.pnl_InterfaceSettingstoBuild = New System.Windows.Forms.Panel()
        Me.pnl_InstallerConfig = New System.Windows.Forms.Panel()
        Me.pnl_AfterInstall = New System.Windows.Forms.Panel()
        Me.lbl_AfterInstall = New System.Windows.Forms.Label()
        Me.pnl_BeforeInstall = New System.Windows.Forms.Panel()
        Me.lbl_BeforeInstall = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnl_PrileMexConfig = New System.Windows.Forms.Panel()
        Me.pnl_PrileMexVer = New System.Windows.Forms.Panel()
        Me.lbl_PrileMexVer = New System.Windows.Forms.Label()
        Me.pnl_PrileMexLauncher = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btn_PluginConfiguration = New System.Windows.Forms.Button()
        Me.btn_PrileMexOptions = New System.Windows.Forms.Button()
        Me.btn_InstallerOptions = New System.Windows.Forms.Button()
        Me.btn_Focus = New System.Windows.Forms.Button()
        CType(Me.pic_Info_Installer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Splash_Installer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Splash_PrileMex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_GameEngine_PrileMex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_PluginsConfig.SuspendLayout()
        Me.pnl_GamePluginsBuild.SuspendLayout()
        Me.pnl_AxisAssignSettingstoBuild.SuspendLayout()
        Me.pnl_InterfaceSettingstoBuild.SuspendLayout()
        Me.pnl_InstallerConfig.SuspendLayout()
        Me.pnl_AfterInstall.SuspendLayout()
        Me.pnl_BeforeInstall.SuspendLayout()
        Me.pnl_PrileMexConfig.SuspendLayout()
        Me.pnl_PrileMexVer.SuspendLayout()
        Me.pnl_PrileMexLauncher.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_GetBackup
        '
        Me.btn_GetBackup.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn_GetBackup.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btn_GetBackup.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btn_GetBackup.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btn_GetBackup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_GetBackup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_GetBackup.Location = New System.Drawing.Point(9, 345)
        Me.btn_GetBackup.Name = "btn_GetBackup"
        Me.btn_GetBackup.Size = New System.Drawing.Size(245, 45)
        Me.btn_GetBackup.TabIndex = 0
        Me.btn_GetBackup.TabStop = False
        Me.btn_GetBackup.Text = "Import PrileMex Configuration Files"
        Me.btn_GetBackup.UseVisualStyleBackColor = False
        '
        'btn_WriteOutput
        '
        Me.btn_WriteOutput.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn_WriteOutput.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btn_WriteOutput.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btn_WriteOutput.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btn_WriteOutput.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_WriteOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_WriteOutput.Location = New System.Drawing.Point(588, 345)
        Me.btn_WriteOutput.Name = "btn_WriteOutput"
        Me.btn_WriteOutput.Size = New System.Drawing.Size(161, 45)
        Me.btn_WriteOutput.TabIndex = 4
        Me.btn_WriteOutput.TabStop = False
        Me.btn_WriteOutput.Text = "Build Custom Installer"
        Me.btn_WriteOutput.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(498, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(230, 23)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Interface Plugins  [ Presets ]"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(255, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(230, 23)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Axis Assignment Plugins [ Presets ]"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(230, 23)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Game Plugins [ Profiles ]"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cb_InterfaceSettingstoBuild
        '
        Me.cb_InterfaceSettingstoBuild.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_InterfaceSettingstoBuild.Location = New System.Drawing.Point(-15, 1)
        Me.cb_InterfaceSettingstoBuild.Name = "cb_InterfaceSettingstoBuild"
        Me.cb_InterfaceSettingstoBuild.Size = New System.Drawing.Size(244, 32)
        Me.cb_InterfaceSettingstoBuild.TabIndex = 8
        Me.cb_InterfaceSettingstoBuild.TabStop = False
        Me.cb_InterfaceSettingstoBuild.Text = "Copy Interface Settings to Build"
        Me.cb_InterfaceSettingstoBuild.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cb_InterfaceSettingstoBuild.UseVisualStyleBackColor = True
        '
        'cb_AxisAssignSettingstoBuild
        '
        Me.cb_AxisAssignSettingstoBuild.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_AxisAssignSettingstoBuild.Location = New System.Drawing.Point(-15, 1)
        Me.cb_AxisAssignSettingstoBuild.Name = "cb_AxisAssignSettingstoBuild"
        Me.cb_AxisAssignSettingstoBuild.Size = New System.Drawing.Size(244, 32)
        Me.cb_AxisAssignSettingstoBuild.TabIndex = 9
        Me.cb_AxisAssignSettingstoBuild.TabStop = False
        Me.cb_AxisAssignSettingstoBuild.Text = "Copy Axis Settings to Build"
        Me.cb_AxisAssignSettingstoBuild.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cb_AxisAssignSettingstoBuild.UseVisualStyleBackColor = True
        '
        'TreeView_GamePlugins
        '
        Me.TreeView_GamePlugins.CheckBoxes = True
        Me.TreeView_GamePlugins.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView_GamePlugins.Location = New System.Drawing.Point(12, 32)
        Me.TreeView_GamePlugins.Name = "TreeView_GamePlugins"
        Me.TreeView_GamePlugins.Size = New System.Drawing.Size(230, 252)
        Me.TreeView_GamePlugins.TabIndex = 12
        Me.TreeView_GamePlugins.TabStop = False
        '
        'TreeViewAxisAssignmentsPlugins
        '
        Me.TreeViewAxisAssignmentsPlugins.CheckBoxes = True
        Me.TreeViewAxisAssignmentsPlugins.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeViewAxisAssignmentsPlugins.Location = New System.Drawing.Point(255, 32)
        Me.TreeViewAxisAssignmentsPlugins.Name = "TreeViewAxisAssignmentsPlugins"
        Me.TreeViewAxisAssignmentsPlugins.Size = New System.Drawing.Size(230, 213)
        Me.TreeViewAxisAssignmentsPlugins.TabIndex = 13
        Me.TreeViewAxisAssignmentsPlugins.TabStop = False
        Me.TreeViewAxisAssignmentsPlugins.Tag = ""
        '
        'TreeView_InterfacePlugins
        '
        Me.TreeView_InterfacePlugins.CheckBoxes = True
        Me.TreeView_InterfacePlugins.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView_InterfacePlugins.Location = New System.Drawing.Point(498, 32)
        Me.TreeView_InterfacePlugins.Name = "TreeView_InterfacePlugins"
        Me.TreeView_InterfacePlugins.Size = New System.Drawing.Size(230, 213)
        Me.TreeView_InterfacePlugins.TabIndex = 14
        Me.TreeView_InterfacePlugins.TabStop = False
        '
        'btn_OpenBuilds
        '
        Me.btn_OpenBuilds.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn_OpenBuilds.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btn_OpenBuilds.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btn_OpenBuilds.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btn_OpenBuilds.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_OpenBuilds.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_OpenBuilds.Location = New System.Drawing.Point(258, 345)
        Me.btn_OpenBuilds.Name = "btn_OpenBuilds"
        Me.btn_OpenBuilds.Size = New System.Drawing.Size(161, 45)
        Me.btn_OpenBuilds.TabIndex = 15
        Me.btn_OpenBuilds.TabStop = False
        Me.btn_OpenBuilds.Text = "Open Builds Folder"
        Me.btn_OpenBuilds.UseVisualStyleBackColor = False
        '
        'chk_PrileMexLauncher
        '
        Me.chk_PrileMexLauncher.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_PrileMexLauncher.Location = New System.Drawing.Point(-14, 0)
        Me.chk_PrileMexLauncher.Name = "chk_PrileMexLauncher"
        Me.chk_PrileMexLauncher.Size = New System.Drawing.Size(313, 35)
        Me.chk_PrileMexLauncher.TabIndex = 16
        Me.chk_PrileMexLauncher.TabStop = False
        Me.chk_PrileMexLauncher.Text = "Add the 'PrileMex Launcher' to Build"
        Me.chk_PrileMexLauncher.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_PrileMexLauncher.UseVisualStyleBackColor = True
        '
        'btn_BuildCustomPlugin
        '
        Me.btn_BuildCustomPlugin.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn_BuildCustomPlugin.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btn_BuildCustomPlugin.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btn_BuildCustomPlugin.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btn_BuildCustomPlugin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_BuildCustomPlugin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_BuildCustomPlugin.Location = New System.Drawing.Point(423, 345)
        Me.btn_BuildCustomPlugin.Name = "btn_BuildCustomPlugin"
        Me.btn_BuildCustomPlugin.Size = New System.Drawing.Size(161, 45)
        Me.btn_BuildCustomPlugin.TabIndex = 17
        Me.btn_BuildCustomPlugin.TabStop = False
        Me.btn_BuildCustomPlugin.Text = "Build Custom Plugin"
        Me.btn_BuildCustomPlugin.UseVisualStyleBackColor = False
        '
        'pic_Info_Installer
        '
        Me.pic_Info_Installer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pic_Info_Installer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic_Info_Installer.Location = New System.Drawing.Point(393, 41)
        Me.pic_Info_Installer.Name = "pic_Info_Installer"
        Me.pic_Info_Installer.Size = New System.Drawing.Size(300, 200)
        Me.pic_Info_Installer.TabIndex = 18
        Me.pic_Info_Installer.TabStop = False
        '
        'pic_Splash_Installer
        '
        Me.pic_Splash_Installer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pic_Splash_Installer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic_Splash_Installer.Location = New System.Drawing.Point(45, 41)
        Me.pic_Splash_Installer.Name = "pic_Splash_Installer"
        Me.pic_Splash_Installer.Size = New System.Drawing.Size(300, 200)
        Me.pic_Splash_Installer.TabIndex = 19
        Me.pic_Splash_Installer.TabStop = False
        '
        'pic_Splash_PrileMex
        '
        Me.pic_Splash_PrileMex.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pic_Splash_PrileMex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic_Splash_PrileMex.Location = New System.Drawing.Point(45, 41)
        Me.pic_Splash_PrileMex.Name = "pic_Splash_PrileMex"
        Me.pic_Splash_PrileMex.Size = New System.Drawing.Size(300, 200)
        Me.pic_Splash_PrileMex.TabIndex = 23
        Me.pic_Splash_PrileMex.TabStop = False
        '
        'pic_GameEngine_PrileMex
        '
        Me.pic_GameEngine_PrileMex.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pic_GameEngine_PrileMex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic_GameEngine_PrileMex.Location = New System.Drawing.Point(393, 41)
        Me.pic_GameEngine_PrileMex.Name = "pic_GameEngine_PrileMex"
        Me.pic_GameEngine_PrileMex.Size = New System.Drawing.Size(300, 200)
        Me.pic_GameEngine_PrileMex.TabIndex = 22
        Me.pic_GameEngine_PrileMex.TabStop = False
        '
        'pnl_PluginsConfig
        '
        Me.pnl_PluginsConfig.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_PluginsConfig.Controls.Add(Me.pnl_GamePluginsBuild)
        Me.pnl_PluginsConfig.Controls.Add(Me.pnl_AxisAssignSettingstoBuild)
        Me.pnl_PluginsConfig.Controls.Add(Me.pnl_InterfaceSettingstoBuild)
        Me.pnl_PluginsConfig.Controls.Add(Me.TreeView_GamePlugins)
        Me.pnl_PluginsConfig.Controls.Add(Me.TreeViewAxisAssignmentsPlugins)
        Me.pnl_PluginsConfig.Controls.Add(Me.TreeView_InterfacePlugins)
        Me.pnl_PluginsConfig.Controls.Add(Me.Label3)
        Me.pnl_PluginsConfig.Controls.Add(Me.Label1)
        Me.pnl_PluginsConfig.Controls.Add(Me.Label2)
        Me.pnl_PluginsConfig.Location = New System.Drawing.Point(9, 42)
        Me.pnl_PluginsConfig.Name = "pnl_PluginsConfig"
        Me.pnl_PluginsConfig.Size = New System.Drawing.Size(740, 296)
        Me.pnl_PluginsConfig.TabIndex = 24
        '
        'pnl_GamePluginsBuild
        '
        Me.pnl_GamePluginsBuild.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_GamePluginsBuild.Controls.Add(Me.btn_BuildGamePlugins)
        Me.pnl_GamePluginsBuild.Controls.Add(Me.btn_BuildGamePack)
        Me.pnl_GamePluginsBuild.Controls.Add(Me.Label8)
        Me.pnl_GamePluginsBuild.Location = New System.Drawing.Point(217, 80)
        Me.pnl_GamePluginsBuild.Name = "pnl_GamePluginsBuild"
        Me.pnl_GamePluginsBuild.Size = New System.Drawing.Size(306, 101)
        Me.pnl_GamePluginsBuild.TabIndex = 28
        Me.pnl_GamePluginsBuild.Visible = False
        '
        'btn_BuildGamePlugins
        '
        Me.btn_BuildGamePlugins.Location = New System.Drawing.Point(153, 43)
        Me.btn_BuildGamePlugins.Name = "btn_BuildGamePlugins"
        Me.btn_BuildGamePlugins.Size = New System.Drawing.Size(140, 45)
        Me.btn_BuildGamePlugins.TabIndex = 10
        Me.btn_BuildGamePlugins.TabStop = False
        Me.btn_BuildGamePlugins.Text = "Game Plugins"
        Me.btn_BuildGamePlugins.UseVisualStyleBackColor = True
        '
        'btn_BuildGamePack
        '
        Me.btn_BuildGamePack.Location = New System.Drawing.Point(12, 43)
        Me.btn_BuildGamePack.Name = "btn_BuildGamePack"
        Me.btn_BuildGamePack.Size = New System.Drawing.Size(140, 45)
        Me.btn_BuildGamePack.TabIndex = 9
        Me.btn_BuildGamePack.TabStop = False
        Me.btn_BuildGamePack.Text = "Game Pack"
        Me.btn_BuildGamePack.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(13, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(282, 16)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Build a Game Pack or Septate Game Plugins?"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnl_AxisAssignSettingstoBuild
        '
        Me.pnl_AxisAssignSettingstoBuild.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnl_AxisAssignSettingstoBuild.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_AxisAssignSettingstoBuild.Controls.Add(Me.cb_AxisAssignSettingstoBuild)
        Me.pnl_AxisAssignSettingstoBuild.Location = New System.Drawing.Point(255, 249)
        Me.pnl_AxisAssignSettingstoBuild.Name = "pnl_AxisAssignSettingstoBuild"
        Me.pnl_AxisAssignSettingstoBuild.Size = New System.Drawing.Size(230, 35)
        Me.pnl_AxisAssignSettingstoBuild.TabIndex = 36
        '
        'pnl_InterfaceSettingstoBuild
        '
        Me.pnl_InterfaceSettingstoBuild.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnl_InterfaceSettingstoBuild.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_InterfaceSettingstoBuild.Controls.Add(Me.cb_InterfaceSettingstoBuild)
        Me.pnl_InterfaceSettingstoBuild.Location = New System.Drawing.Point(498, 249)
        Me.pnl_InterfaceSettingstoBuild.Name = "pnl_InterfaceSettingstoBuild"
        Me.pnl_InterfaceSettingstoBuild.Size = New System.Drawing.Size(230, 35)
        Me.pnl_InterfaceSettingstoBuild.TabIndex = 35
        '
        'pnl_InstallerConfig
        '
        Me.pnl_InstallerConfig.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_InstallerConfig.Controls.Add(Me.pnl_AfterInstall)
        Me.pnl_InstallerConfig.Controls.Add(Me.pnl_BeforeInstall)
        Me.pnl_InstallerConfig.Controls.Add(Me.pic_Info_Installer)
        Me.pnl_InstallerConfig.Controls.Add(Me.pic_Splash_Installer)
        Me.pnl_InstallerConfig.Controls.Add(Me.Label6)
        Me.pnl_InstallerConfig.Controls.Add(Me.Label7)
        Me.pnl_InstallerConfig.Location = New System.Drawing.Point(9, 42)
        Me.pnl_InstallerConfig.Name = "pnl_InstallerConfig"
        Me.pnl_InstallerConfig.Size = New System.Drawing.Size(740, 296)
        Me.pnl_InstallerConfig.TabIndex = 0
        '
        'pnl_AfterInstall
        '
        Me.pnl_AfterInstall.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnl_AfterInstall.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnl_AfterInstall.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_AfterInstall.Controls.Add(Me.lbl_AfterInstall)
        Me.pnl_AfterInstall.Location = New System.Drawing.Point(393, 245)
        Me.pnl_AfterInstall.Name = "pnl_AfterInstall"
        Me.pnl_AfterInstall.Size = New System.Drawing.Size(300, 35)
        Me.pnl_AfterInstall.TabIndex = 33
        '
        'lbl_AfterInstall
        '
        Me.lbl_AfterInstall.AllowDrop = True
        Me.lbl_AfterInstall.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AfterInstall.Location = New System.Drawing.Point(0, 0)
        Me.lbl_AfterInstall.Name = "lbl_AfterInstall"
        Me.lbl_AfterInstall.Size = New System.Drawing.Size(498, 32)
        Me.lbl_AfterInstall.TabIndex = 29
        Me.lbl_AfterInstall.Text = " After Install: Not Used"
        Me.lbl_AfterInstall.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnl_BeforeInstall
        '
        Me.pnl_BeforeInstall.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnl_BeforeInstall.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnl_BeforeInstall.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_BeforeInstall.Controls.Add(Me.lbl_BeforeInstall)
        Me.pnl_BeforeInstall.Location = New System.Drawing.Point(45, 245)
        Me.pnl_BeforeInstall.Name = "pnl_BeforeInstall"
        Me.pnl_BeforeInstall.Size = New System.Drawing.Size(300, 35)
        Me.pnl_BeforeInstall.TabIndex = 32
        '
        'lbl_BeforeInstall
        '
        Me.lbl_BeforeInstall.AllowDrop = True
        Me.lbl_BeforeInstall.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_BeforeInstall.Location = New System.Drawing.Point(0, 0)
        Me.lbl_BeforeInstall.Name = "lbl_BeforeInstall"
        Me.lbl_BeforeInstall.Size = New System.Drawing.Size(498, 32)
        Me.lbl_BeforeInstall.TabIndex = 28
        Me.lbl_BeforeInstall.Text = " Driver Install: Not Used"
        Me.lbl_BeforeInstall.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(393, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(300, 23)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Installer Info Screen"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(45, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(300, 23)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Installer Splash Screen"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnl_PrileMexConfig
        '
        Me.pnl_PrileMexConfig.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_PrileMexConfig.Controls.Add(Me.pnl_PrileMexVer)
        Me.pnl_PrileMexConfig.Controls.Add(Me.pnl_PrileMexLauncher)
        Me.pnl_PrileMexConfig.Controls.Add(Me.pic_GameEngine_PrileMex)
        Me.pnl_PrileMexConfig.Controls.Add(Me.pic_Splash_PrileMex)
        Me.pnl_PrileMexConfig.Controls.Add(Me.Label5)
        Me.pnl_PrileMexConfig.Controls.Add(Me.Label4)
        Me.pnl_PrileMexConfig.Location = New System.Drawing.Point(9, 42)
        Me.pnl_PrileMexConfig.Name = "pnl_PrileMexConfig"
        Me.pnl_PrileMexConfig.Size = New System.Drawing.Size(740, 296)
        Me.pnl_PrileMexConfig.TabIndex = 0
        '
        'pnl_PrileMexVer
        '
        Me.pnl_PrileMexVer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnl_PrileMexVer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnl_PrileMexVer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_PrileMexVer.Controls.Add(Me.lbl_PrileMexVer)
        Me.pnl_PrileMexVer.Location = New System.Drawing.Point(45, 245)
        Me.pnl_PrileMexVer.Name = "pnl_PrileMexVer"
        Me.pnl_PrileMexVer.Size = New System.Drawing.Size(300, 35)
        Me.pnl_PrileMexVer.TabIndex = 35
        '
        'lbl_PrileMexVer
        '
        Me.lbl_PrileMexVer.AllowDrop = True
        Me.lbl_PrileMexVer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PrileMexVer.Location = New System.Drawing.Point(-1, 0)
        Me.lbl_PrileMexVer.Name = "lbl_PrileMexVer"
        Me.lbl_PrileMexVer.Size = New System.Drawing.Size(300, 33)
        Me.lbl_PrileMexVer.TabIndex = 28
        Me.lbl_PrileMexVer.Text = " Current Prilemex Version: Not Installed"
        Me.lbl_PrileMexVer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnl_PrileMexLauncher
        '
        Me.pnl_PrileMexLauncher.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pnl_PrileMexLauncher.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl_PrileMexLauncher.Controls.Add(Me.chk_PrileMexLauncher)
        Me.pnl_PrileMexLauncher.Location = New System.Drawing.Point(393, 245)
        Me.pnl_PrileMexLauncher.Name = "pnl_PrileMexLauncher"
        Me.pnl_PrileMexLauncher.Size = New System.Drawing.Size(300, 35)
        Me.pnl_PrileMexLauncher.TabIndex = 34
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(393, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(300, 23)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "GameEngine Locked Screen (700, 400)px"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(45, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(300, 23)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "GameManger Splash Screen (600, 430)px"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btn_PluginConfiguration
        '
        Me.btn_PluginConfiguration.BackColor = System.Drawing.SystemColors.ControlLight
        Me.btn_PluginConfiguration.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btn_PluginConfiguration.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ControlLight
        Me.btn_PluginConfiguration.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ControlLight
        Me.btn_PluginConfiguration.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_PluginConfiguration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_PluginConfiguration.Location = New System.Drawing.Point(9, 11)
        Me.btn_PluginConfiguration.Name = "btn_PluginConfiguration"
        Me.btn_PluginConfiguration.Size = New System.Drawing.Size(247, 32)
        Me.btn_PluginConfiguration.TabIndex = 25
        Me.btn_PluginConfiguration.TabStop = False
        Me.btn_PluginConfiguration.Text = "Plugin Configuration"
        Me.btn_PluginConfiguration.UseVisualStyleBackColor = False
        '
        'btn_PrileMexOptions
        '
        Me.btn_PrileMexOptions.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btn_PrileMexOptions.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btn_PrileMexOptions.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ScrollBar
        Me.btn_PrileMexOptions.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ScrollBar
        Me.btn_PrileMexOptions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_PrileMexOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_PrileMexOptions.Location = New System.Drawing.Point(256, 11)
        Me.btn_PrileMexOptions.Name = "btn_PrileMexOptions"
        Me.btn_PrileMexOptions.Size = New System.Drawing.Size(247, 32)
        Me.btn_PrileMexOptions.TabIndex = 26
        Me.btn_PrileMexOptions.TabStop = False
        Me.btn_PrileMexOptions.Text = "PrileMex Options"
        Me.btn_PrileMexOptions.UseVisualStyleBackColor = False
        '
        'btn_InstallerOptions
        '
        Me.btn_InstallerOptions.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btn_InstallerOptions.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btn_InstallerOptions.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.ScrollBar
        Me.btn_InstallerOptions.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ScrollBar
        Me.btn_InstallerOptions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_InstallerOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_InstallerOptions.Location = New System.Drawing.Point(503, 11)
        Me.btn_InstallerOptions.Name = "btn_InstallerOptions"
        Me.btn_InstallerOptions.Size = New System.Drawing.Size(246, 32)
        Me.btn_InstallerOptions.TabIndex = 27
        Me.btn_InstallerOptions.TabStop = False
        Me.btn_InstallerOptions.Text = "Installer Options"
        Me.btn_InstallerOptions.UseVisualStyleBackColor = False
        '
        'btn_Focus
        '
        Me.btn_Focus.Location = New System.Drawing.Point(790, 8)
        Me.btn_Focus.Name = "btn_Focus"
        Me.btn_Focus.Size = New System.Drawing.Size(75, 23)
        Me.btn_Focus.TabIndex = 0
        Me.btn_Focus.TabStop = False
        Me.btn_Focus.Text = "Button4"
        Me.btn_Focus.UseVisualStyleBackColor = True
        '
        'frm_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(758, 399)
        Me.Controls.Add(Me.pnl_PluginsConfig)
        Me.Controls.Add(Me.pnl_InstallerConfig)
        Me.Controls.Add(Me.btn_Focus)
        Me.Controls.Add(Me.btn_BuildCustomPlugin)
        Me.Controls.Add(Me.btn_OpenBuilds)
        Me.Controls.Add(Me.btn_WriteOutput)
        Me.Controls.Add(Me.btn_GetBackup)
        Me.Controls.Add(Me.btn_InstallerOptions)
        Me.Controls.Add(Me.btn_PrileMexOptions)
        Me.Controls.Add(Me.btn_PluginConfiguration)
        Me.Controls.Add(Me.pnl_PrileMexConfig)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Prilemex Company Tools"
        CType(Me.pic_Info_Installer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Splash_Installer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Splash_PrileMex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_GameEngine_PrileMex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_PluginsConfig.ResumeLayout(False)
        Me.pnl_GamePluginsBuild.ResumeLayout(False)
        Me.pnl_GamePluginsBuild.PerformLayout()
        Me.pnl_AxisAssignSettingstoBuild.ResumeLayout(False)
        Me.pnl_InterfaceSettingstoBuild.ResumeLayout(False)
        Me.pnl_InstallerConfig.ResumeLayout(False)
        Me.pnl_AfterInstall.ResumeLayout(False)
        Me.pnl_BeforeInstall.ResumeLayout(False)
        Me.pnl_PrileMexConfig.ResumeLayout(False)
        Me.pnl_PrileMexVer.ResumeLayout(False)
        Me.pnl_PrileMexLauncher.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_GetBackup As System.Windows.Forms.Button
    Friend WithEvents btn_WriteOutput As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cb_InterfaceSettingstoBuild As System.Windows.Forms.CheckBox
    Friend WithEvents cb_AxisAssignSettingstoBuild As System.Windows.Forms.CheckBox
    Friend WithEvents TreeView_GamePlugins As System.Windows.Forms.TreeView
    Friend WithEvents TreeView_InterfacePlugins As System.Windows.Forms.TreeView
    Friend WithEvents TreeViewAxisAssignmentsPlugins As System.Windows.Forms.TreeView
    Friend WithEvents btn_OpenBuilds As System.Windows.Forms.Button
    Friend WithEvents chk_PrileMexLauncher As System.Windows.Forms.CheckBox
    Friend WithEvents btn_BuildCustomPlugin As System.Windows.Forms.Button
    Friend WithEvents pic_Info_Installer As System.Windows.Forms.PictureBox
    Friend WithEvents pic_Splash_Installer As System.Windows.Forms.PictureBox
    Friend WithEvents pic_Splash_PrileMex As System.Windows.Forms.PictureBox
    Friend WithEvents pic_GameEngine_PrileMex As System.Windows.Forms.PictureBox
    Friend WithEvents pnl_PluginsConfig As System.Windows.Forms.Panel
    Friend WithEvents pnl_InstallerConfig As System.Windows.Forms.Panel
    Friend WithEvents pnl_PrileMexConfig As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btn_PluginConfiguration As System.Windows.Forms.Button
    Friend WithEvents btn_PrileMexOptions As System.Windows.Forms.Button
    Friend WithEvents btn_InstallerOptions As System.Windows.Forms.Button
    Friend WithEvents btn_Focus As System.Windows.Forms.Button
    Friend WithEvents lbl_AfterInstall As System.Windows.Forms.Label
    Friend WithEvents lbl_BeforeInstall As System.Windows.Forms.Label
    Friend WithEvents pnl_AfterInstall As System.Windows.Forms.Panel
    Friend WithEvents pnl_BeforeInstall As System.Windows.Forms.Panel
    Friend WithEvents pnl_PrileMexLauncher As System.Windows.Forms.Panel
    Friend WithEvents pnl_AxisAssignSettingstoBuild As System.Windows.Forms.Panel
    Friend WithEvents pnl_InterfaceSettingstoBuild As System.Windows.Forms.Panel
    Friend WithEvents pnl_PrileMexVer As System.Windows.Forms.Panel
    Friend WithEvents lbl_PrileMexVer As System.Windows.Forms.Label
    Friend WithEvents pnl_GamePluginsBuild As System.Windows.Forms.Panel
    Friend WithEvents btn_BuildGamePlugins As System.Windows.Forms.Button
    Friend WithEvents btn_BuildGamePack As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label

End Class
