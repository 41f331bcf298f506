' Stand-in for the real installer that Simulator_Setup.sln builds: it carries the package that
' CompanyTools wrote into Resources\Backup.zip, and unpacks it into the folder named by its first
' argument.
Imports System
Imports System.IO.Compression
Imports System.Reflection

Module Setup

    Function Main(ByVal Args() As String) As Integer
        If Args.Length = 0 Then
            Console.Error.WriteLine("Usage: Simulator_Setup <folder>")
            Return 1
        End If

        Using Package As New ZipArchive(Assembly.GetExecutingAssembly().GetManifestResourceStream("Backup.zip"))
            Package.ExtractToDirectory(Args(0))
        End Using
        Return 0
    End Function

End Module
