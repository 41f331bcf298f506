Imports System.IO
Imports System.IO.Compression
Imports System.Xml.Serialization

''' <summary>
''' Helpers shared by the forms: the options saved in .\Saved_Settings.cfg and the zip files.
''' </summary>
Module mod_Lib

    ''' <summary>
    ''' The options of frm_Main. frm_Main_Load replaces it with the saved copy when there is one.
    ''' </summary>
    Public Saved_Settings As New SavedSettings

    Public Function SerializeString(ByVal Settings As SavedSettings) As String
        Using SW As New StringWriter()
            Dim Serializer As New XmlSerializer(GetType(SavedSettings))
            Serializer.Serialize(SW, Settings)
            Return SW.ToString()
        End Using
    End Function

    Public Function DeSerializeString(ByVal Text As String) As SavedSettings
        Using SR As New StringReader(Text)
            Dim Serializer As New XmlSerializer(GetType(SavedSettings))
            Return CType(Serializer.Deserialize(SR), SavedSettings)
        End Using
    End Function

    ''' <summary>
    ''' Packs the contents of Folder into a new ZipFileName.
    ''' </summary>
    Public Sub Zip(ByVal ZipFileName As String, ByVal Folder As String)
        ZipFile.CreateFromDirectory(Folder, ZipFileName)
    End Sub

    ''' <summary>
    ''' Unpacks ZipFileName into Folder.
    ''' </summary>
    Public Sub UnZip(ByVal ZipFileName As String, ByVal Folder As String)
        ZipFile.ExtractToDirectory(ZipFileName, Folder)
    End Sub

End Module
