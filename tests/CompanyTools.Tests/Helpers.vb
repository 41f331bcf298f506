Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared by the tests: a clean working folder, handler calls, and message boxes that are
''' answered and recorded.
''' </summary>
Module Helpers

    Public Messages As New List(Of String)
    ''' <summary>An exe with a file version (this assembly, FileVersion 2.3.4.5).</summary>
    Public ReadOnly Versioned As String = GetType(Helpers).Assembly.Location
    ''' <summary>Runs, when set, while the next message box is open.</summary>
    Public WhileOpen As Action
    Private WithEvents Answer As Timer

    ''' <summary>
    ''' Works in the program's folder, Application.StartupPath (under dotnet test, the test host's),
    ''' emptied of what the program writes, with the installation folder under Home
    ''' (XDG_DATA_HOME). Returns the installation folder.
    ''' </summary>
    Public Function Fresh() As String
        Environment.CurrentDirectory = Application.StartupPath
        For Each Name In {"Data", "Settings", "Builds", "Out", "Build", "Home"}
            If Directory.Exists(Name) Then Directory.Delete(Name, True)
        Next
        File.Delete("Saved_Settings.cfg")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.GetFullPath("Home"))
        Messages.Clear()
        If Answer IsNot Nothing Then Answer.Dispose()
        Answer = New Timer With {.Interval = 50, .Enabled = True}
        Return Path.GetFullPath("Home/PrileMex")
    End Function

    Private Sub Answer_Tick(sender As Object, e As EventArgs) Handles Answer.Tick
        For Each Box In Application.OpenForms.Cast(Of Form).Where(Function(F) F.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)))
            If WhileOpen IsNot Nothing Then WhileOpen()
            WhileOpen = Nothing
            Box.Close()
        Next
    End Sub

    Public Function Open() As frm_Main
        Dim Form As New frm_Main
        Form.Show()
        Return Form
    End Function

    ''' <summary>
    ''' Calls a handler of the form as its control would.
    ''' </summary>
    Public Sub Run(Form As frm_Main, Handler As String, Optional Sender As Object = Nothing, Optional e As EventArgs = Nothing)
        Try
            GetType(frm_Main).GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, {Sender, If(e, EventArgs.Empty)})
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    ''' <summary>
    ''' Drops FileName on Target through its DragDrop handler.
    ''' </summary>
    Public Sub Drop(Form As frm_Main, Target As Control, FileName As String)
        Dim Data As New DataObject(DataFormats.FileDrop, New String() {FileName})
        Run(Form, Target.Name + "_DragDrop", Target, New DragEventArgs(Data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    Public Sub Write(FileName As String, Optional Text As String = "x")
        Directory.CreateDirectory(Path.GetDirectoryName(FileName))
        File.WriteAllText(FileName, Text)
    End Sub

    ''' <summary>
    ''' Writes a made-up PrileMex installation under Root: game plugins Foo and Bar, axis plugin
    ''' Wheel and interface plugin Dash beside the Default ones, and the per-user files an import
    ''' removes.
    ''' </summary>
    Public Sub MakeInstallation(Root As String)
        For Each Name In {"GamePlugins/Foo_GamePlugin.dll", "GamePlugins/Foo_Offset.xml", "GamePlugins/Bar_GamePlugin.dll",
                          "GameManager/GameBanners/Foo_Banner.jpg", "GameEngine/MaxMinProfiles/Foo_MaxMin.cfg",
                          "GameManager/GameProfiles/Profiles/Foo/Foo_Sport.pro", "GameManager/GameProfiles/Profiles/Foo/Foo_WET.pro",
                          "GameManager/GameProfiles/Profiles/Foo/Foo_default.pro", "GameManager/GameProfiles/Profiles/Bar/Bar_Slow.pro",
                          "GameEngine/AxisAssignmentsPlugins/Default_AxisAssignmentsPlugin.dll", "GameEngine/AxisAssignmentsPlugins/Wheel_AxisAssignmentsPlugin.dll",
                          "GameEngine/AxisAssignmentsPresets/Wheel_Presets/Race_Wheel_AxisAssignments.pre",
                          "GameEngine/AxisAssignments1/Wheel/Foo_Wheel_AxisAssignments1.cfg", "GameEngine/AxisAssignments2/Wheel/Foo_Wheel_AxisAssignments2.cfg",
                          "GameEngine/AxisAssignments1/Wheel/Bar_Wheel_AxisAssignments1.cfg",
                          "GameEngine/InterfacePlugins/Default_InterfacePlugin.dll", "GameEngine/InterfacePlugins/Dash_InterfacePlugin.dll",
                          "GameEngine/InterfacePresets/Dash_Presets/Night_Dash_InterfaceAssignments.pre", "GameEngine/Interface1/Dash.cfg",
                          "Path.ini", "GameManager/GamePathSaves/Foo.cfg", "GameManager/UseVibe.cfg", "GameManager/UseDash.cfg",
                          "GameManager/UseRemoteProfiling.cfg", "GameEngine/InterfaceTools/Tool.dll", "GameEngine/Config/Engine.cfg",
                          "GameEngine/MaxMinSettings/Foo.cfg", "GameManager/GameProfiles/LastUsed/Foo_LastUsedPro.cfg"}
            Write(Path.Combine(Root, Name))
        Next
    End Sub

    ''' <summary>The one node of Nodes with this text.</summary>
    Public Function Node(Nodes As TreeNodeCollection, Text As String) As TreeNode
        Return Nodes.Cast(Of TreeNode).Single(Function(N) N.Text = Text)
    End Function

    ''' <summary>
    ''' The node texts, sorted, each with its children in brackets: "Bar[Slow] Foo[Sport Wet]".
    ''' </summary>
    Public Function Tree(View As TreeView) As String
        Return String.Join(" ", View.Nodes.Cast(Of TreeNode).Select(Function(N) N.Text + "[" + String.Join(" ", N.Nodes.Cast(Of TreeNode).Select(Function(C) C.Text).OrderBy(Function(T) T)) + "]").OrderBy(Function(T) T))
    End Function

End Module
