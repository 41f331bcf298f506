''' <summary>
''' The options that frm_Main keeps in .\Saved_Settings.cfg between runs.
''' </summary>
Public Class SavedSettings
    Public Add_PrileMexLauncher As Boolean
    Public Add_AxisAssignments As Boolean
    Public Add_InterfaceAssignmnets As Boolean
    Public BeforeInstall_Filename As String
    Public AfterInstall_Filename As String
End Class
