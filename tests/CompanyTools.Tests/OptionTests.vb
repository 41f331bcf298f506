Imports System.Drawing

Public Class OptionTests

    ''' <summary>
    ''' Panel and label colours for an unused or off item.
    ''' </summary>
    Private Shared ReadOnly Red As Color = Color.FromArgb(255, 192, 192)
    ''' <summary>
    ''' Colour for a set or on item.
    ''' </summary>
    Private Shared ReadOnly Green As Color = Color.FromArgb(192, 255, 192)

    <Fact>
    Public Sub Panels_EachTopButtonBringsItsPanelToTheFront()
        Fresh()
        Dim Form = Open()
        ' Each top button is paired with the panel it should bring forward.
        Dim Tabs = {(Form.btn_PluginConfiguration, Form.pnl_PluginsConfig), (Form.btn_PrileMexOptions, Form.pnl_PrileMexConfig), (Form.btn_InstallerOptions, Form.pnl_InstallerConfig)}
        For Each Page In Tabs
            Run(Form, Page.Item1.Name + "_Click")
            ' Child index 0 is the front of the form's z-order.
            Assert.Equal(0, Form.Controls.GetChildIndex(Page.Item2))
            For Each Other In Tabs
                ' Only the pressed button is highlighted; every other button keeps the plain
                ' colour.
                Assert.Equal(If(Other.Item1 Is Page.Item1, SystemColors.ControlLight, SystemColors.ScrollBar), Other.Item1.BackColor)
            Next
        Next
        Form.Close()
    End Sub

    <Fact>
    Public Sub Pictures_AJpgIsKeptUnderItsFixedName_DoubleClickClearsIt_OtherTypesAreRefused()
        ' Fresh returns Home/PrileMex, so the picture lives outside Data and is copied in by the
        ' drop.
        Dim Picture = Path.Combine(Fresh(), "Picture.jpg")
        Directory.CreateDirectory(Path.GetDirectoryName(Picture))
        Using Image As New Bitmap(8, 8)
            Image.Save(Picture, Imaging.ImageFormat.Jpeg)
        End Using
        Dim Form = Open()
        Dim Boxes = {Form.pic_Splash_Installer, Form.pic_Info_Installer, Form.pic_Splash_PrileMex, Form.pic_GameEngine_PrileMex}
        For Each Box In Boxes
            Drop(Form, Box, Picture)
            Assert.NotNull(Box.BackgroundImage)
            ' The stored copy is named after the box without its "pic_" prefix, so
            ' pic_Splash_Installer gives Data/Splash_Installer.jpg.
            Assert.True(File.Exists("Data/" + Box.Name.Substring(4) + ".jpg"), Box.Name)
        Next
        ' The .png path does not exist. The refusal comes from the extension alone, before any
        ' file is read.
        Drop(Form, Form.pic_Splash_Installer, Path.ChangeExtension(Picture, ".png"))
        Assert.Equal({"Only '.jpg' files are supported at this time."}, Messages)
        Form.Close()

        ' A larger source image makes the new picture tell apart from the 8x8 one saved earlier.
        Using Image As New Bitmap(16, 16)
            Image.Save(Picture, Imaging.ImageFormat.Jpeg)
        End Using
        ' The new form loads the four 8x8 copies from Data at startup.
        Form = Open()
        For Each Box In {Form.pic_Splash_Installer, Form.pic_Info_Installer, Form.pic_Splash_PrileMex, Form.pic_GameEngine_PrileMex}
            ' A new drop replaces the picture loaded at startup and releases it.
            Dim Loaded = Box.BackgroundImage
            Drop(Form, Box, Picture)
            ' A disposed GDI+ Image throws ArgumentException on property access, which proves the
            ' old picture was released.
            Assert.Throws(Of ArgumentException)(Function() Loaded.Width)
            Assert.Equal(16, Box.BackgroundImage.Width)
            Run(Form, Box.Name + "_DoubleClick", Box)
            Assert.Null(Box.BackgroundImage)
            Assert.False(File.Exists("Data/" + Box.Name.Substring(4) + ".jpg"), Box.Name)
        Next
        Form.Close()
    End Sub

    <Fact>
    Public Sub InstallPrograms_AnExeIsCopied_DoubleClickClearsIt_OtherTypesAreRefused()
        Dim Program = Path.Combine(Fresh(), "Driver.exe")
        Write(Program)
        Dim Form = Open()
        ' Each slot lists its label, its panel, the label prefix, and the file the drop is stored
        ' as.
        For Each Slot In {(Form.lbl_BeforeInstall, Form.pnl_BeforeInstall, " Driver Install: ", "Data/BeforeInstall.exe"), (Form.lbl_AfterInstall, Form.pnl_AfterInstall, " After Install: ", "Data/AfterInstall.exe")}
            Drop(Form, Slot.Item1, Program)
            Assert.Equal(Slot.Item3 + "Driver.exe", Slot.Item1.Text)
            Assert.Equal(Green, Slot.Item2.BackColor)
            Assert.True(File.Exists(Slot.Item4))
            Run(Form, Slot.Item1.Name + "_DoubleClick")
            Assert.Equal(Slot.Item3 + "Not Used", Slot.Item1.Text)
            Assert.Equal(Red, Slot.Item2.BackColor)
            Assert.False(File.Exists(Slot.Item4))
            ' The refused .txt drop adds one message per slot, which gives the two messages
            ' checked below.
            Drop(Form, Slot.Item1, Path.ChangeExtension(Program, ".txt"))
        Next
        Assert.Equal({"Only '.exe' files are supported at this time.", "Only '.exe' files are supported at this time."}, Messages)
        Form.Close()
    End Sub

    <Fact>
    Public Sub PrileMexExe_ItsVersionIsShown_OtherNamesAreRefused_DoubleClickRemovesIt()
        Dim Program = Path.Combine(Fresh(), "PrileMex_Setup.exe")
        Directory.CreateDirectory(Path.GetDirectoryName(Program))
        File.Copy(Versioned, Program)
        ' Placeholder text has no file version, so startup shows vUnknown.
        Write("Data/PrileMex.exe")
        Dim Form = Open()
        Assert.Equal(" Current Prilemex Version: vUnknown", Form.lbl_PrileMexVer.Text)
        ' The test assembly's own exe is refused by name, even though it carries a version.
        Drop(Form, Form.lbl_PrileMexVer, Versioned)
        Assert.Equal({"Please select an unzipped PrileMex.exe file."}, Messages)
        Drop(Form, Form.lbl_PrileMexVer, Program)
        Assert.True(File.Exists("Data/PrileMex.exe"))
        ' The shown version is the dropped exe's file version, 2.3.4.5.
        Assert.Equal(" Current Prilemex Version: v2.3.4.5", Form.lbl_PrileMexVer.Text)
        Form.Close()

        Form = Open()
        ' After reopening, the version is read again from Data/PrileMex.exe.
        Assert.Equal(" Current Prilemex Version: v2.3.4.5", Form.lbl_PrileMexVer.Text)
        Assert.Equal(Green, Form.lbl_PrileMexVer.BackColor)
        Run(Form, "lbl_PrileMexVer_DoubleClick")
        Assert.Equal(" Current Prilemex Version: Not Installed", Form.lbl_PrileMexVer.Text)
        Assert.Equal(Red, Form.lbl_PrileMexVer.BackColor)
        Assert.False(File.Exists("Data/PrileMex.exe"))
        Form.Close()
    End Sub

    <Fact>
    Public Sub Options_CheckBoxesColourTheirPanels()
        Fresh()
        Dim Form = Open()
        ' Option is bracketed because it is a keyword in Visual Basic.
        For Each [Option] In {(Form.chk_PrileMexLauncher, Form.pnl_PrileMexLauncher), (Form.cb_AxisAssignSettingstoBuild, Form.pnl_AxisAssignSettingstoBuild), (Form.cb_InterfaceSettingstoBuild, Form.pnl_InterfaceSettingstoBuild)}
            [Option].Item1.Checked = True
            Assert.Equal(Green, [Option].Item2.BackColor)
            [Option].Item1.Checked = False
            Assert.Equal(Red, [Option].Item2.BackColor)
        Next
        Form.Close()
    End Sub

End Class
