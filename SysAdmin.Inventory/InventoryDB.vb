' Stores one XML-serialized value of type T per domain, computer and property, as a file in a
' per-computer folder under a base path. One of the Init overloads has to run first: it creates
' the folders and fixes the file and folder paths that Load and Save then share. Load hands back a
' fresh T whenever the file cannot be read, while Save overwrites the file, touches the computer
' folder's timestamp and passes write errors on to the caller.
Imports System.Xml.Serialization
Imports System.IO


''' <summary>
''' The New constraint lets Load start from a default T, which is what callers get when no file can
''' be read.
''' </summary>
Public Class InventoryDB(Of T As New)
    Private _FileName As String
    Private _DirectoryName As String

    ''' <summary>
    ''' Uses Settings.InventoryPath plus an Inventory folder as the base; for example, base C:\Data,
    ''' domain corp, computer pc1 and property Software give
    ''' C:\Data\Inventory\corp\pc1\Software.xml.
    ''' </summary>
    Public Sub Init(ByVal DomainName As String, ByVal ComputerName As String, ByVal PropertyName As String)
        Dim Settings As New Settings
        Dim strPath As String = Settings.InventoryPath & "\Inventory"
        Dim dirInfo As New DirectoryInfo(strPath)
        If Not dirInfo.Exists Then
            dirInfo.Create()
        End If

        Dim DomainPath As String = Settings.InventoryPath & "\Inventory" & "\" & DomainName
        Dim dirDomainInfo As New DirectoryInfo(DomainPath)
        If Not dirDomainInfo.Exists Then
            dirDomainInfo.Create()
        End If

        Dim dirComputerInfo As New DirectoryInfo(DomainPath & "\" & ComputerName)
        If Not dirComputerInfo.Exists Then
            dirComputerInfo.Create()
        End If

        _FileName = DomainPath & "\" & ComputerName & "\" & PropertyName & ".xml"
        _DirectoryName = DomainPath & "\" & ComputerName
    End Sub

    Public Sub Init(ByVal DomainName As String, ByVal ComputerName As String, ByVal Path As String, ByVal PropertyName As String)
        ' Adding the missing backslash makes C:\inv and C:\inv\ lead to the same file; creating
        ' the computer folder also creates the domain folder above it.
        If Not Path.EndsWith("\") Then Path &= "\"
        Path &= DomainName & "\"

        Dim dirComputerInfo As New DirectoryInfo(Path & ComputerName)
        If Not dirComputerInfo.Exists Then
            dirComputerInfo.Create()
        End If

        _FileName = Path & ComputerName & "\" & PropertyName & ".xml"
        _DirectoryName = Path & ComputerName
    End Sub

    Public Function Load() As T
        Dim Data As T = New T()
        Dim xmlSerialize As New XmlSerializer(GetType(T))

        Try
            ' FileShare.None makes the open fail while another stream holds the file, and the
            ' empty Catch then returns the default T.
            Using oStream As New FileStream(_FileName, FileMode.Open, FileAccess.Read, FileShare.None)
                Data = xmlSerialize.Deserialize(oStream)
            End Using
        Catch ex As Exception

        End Try

        Return Data
    End Function

    Public Sub Save(ByVal Data As T)
        Dim xmlSerialize As New XmlSerializer(GetType(T))

        ' Update the timestamp of this computer's folder
        Try
            ' A failed timestamp update is ignored, so it never stops the save below.
            Dim ComputerInfo As New DirectoryInfo(_DirectoryName)
            ComputerInfo.LastWriteTime = Now
        Catch

        End Try

        Try
            ' FileMode.Create truncates any existing file before writing.
            Using oStream As New FileStream(_FileName, FileMode.Create, FileAccess.Write, FileShare.None)
                xmlSerialize.Serialize(oStream, Data)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
