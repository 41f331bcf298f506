Imports System.Runtime.InteropServices

''' <summary>
''' Removes the mark that Windows puts on downloaded files (their Zone.Identifier stream), so
''' copied files are not blocked.
''' </summary>
Public Class FileUnblocker

    <DllImport("kernel32", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Private Shared Function DeleteFile(ByVal FileName As String) As Boolean
    End Function

    ''' <summary>
    ''' Returns False when the file had no mark, or the system has no kernel32 (and so no such
    ''' marks).
    ''' </summary>
    Public Function Unblock(ByVal FileName As String) As Boolean
        Try
            Return DeleteFile(FileName + ":Zone.Identifier")
        Catch ex As DllNotFoundException
            Return False
        End Try
    End Function

End Class
