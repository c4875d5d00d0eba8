' Persists five static settings groups as small XML files and reads them back through reflection.
' The constructor makes sure a two-level folder under the common application data directory exists
' and keeps its path, so it runs before Save or Load. Save and Load walk the same five name/type
' pairs, so each file name, such as reports.config, matches between them. Each file has a root
' element named after the group and one field element per public field, holding its name and its
' value as text.
Imports System.IO
Imports System.Xml
Imports System.Xml.Linq

Public Class ConfigSettings

    Private path As String

    Public Sub New()
        Dim local As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        Dim dir As New DirectoryInfo(local & "\SeltaZo")
        If (dir.Exists = False) Then
            dir.Create()
        End If
        dir = New DirectoryInfo(dir.FullName + "\SysAdmin Anywhere")
        If (dir.Exists = False) Then
            dir.Create()
        End If
        ' The trailing backslash lets Save and Load append a bare file name such as
        ' "management.config".
        path = dir.FullName & "\"
    End Sub

    Public Sub Save()
        Save("management", GetType(Management.Settings))
        Save("reports", GetType(Reports.Settings))
        Save("activedirectory", GetType(ActiveDirectory.Settings))
        Save("sysadmin", GetType(SysAdmin.Settings))
        Save("inventory", GetType(Extended.Settings))
    End Sub

    Private Sub Save(ByVal name As String, ByVal t As Type)
        Dim xdoc As New XDocument()
        xdoc.Add(New XElement(name))
        For Each f In t.GetFields()
            Dim xelem As New XElement("field")
            xelem.Add(New XAttribute("name", f.Name))
            ' GetValue(Nothing) reads a shared field, and the value is written as text, which Load
            ' later checks case-insensitively for true or false.
            xelem.Add(New XAttribute("value", f.GetValue(Nothing)))
            xdoc.Root.Add(xelem)
        Next
        xdoc.Save(path & name & ".config")
    End Sub

    Public Sub Load()
        Load("management", GetType(Management.Settings))
        Load("reports", GetType(Reports.Settings))
        Load("activedirectory", GetType(ActiveDirectory.Settings))
        Load("sysadmin", GetType(SysAdmin.Settings))
        Load("inventory", GetType(Extended.Settings))
    End Sub

    Private Sub Load(ByVal name As String, ByVal t As Type)
        ' Any exception is caught here, such as a missing file, a DOCTYPE that the reader settings
        ' reject, or an element without a name or value attribute. It stops this group's load and
        ' leaves fields not yet set at their current values.
        Try
            Dim xdoc_readdata As String
            Using str As New FileStream(path & name & ".config", FileMode.Open, FileAccess.Read)
                Using sr As New StreamReader(str)
                    xdoc_readdata = sr.ReadToEnd()
                End Using
            End Using
            Dim xdoc As XDocument
            Dim readerSettings As New XmlReaderSettings()
            readerSettings.DtdProcessing = DtdProcessing.Prohibit
            readerSettings.XmlResolver = Nothing
            Using reader As XmlReader = XmlReader.Create(New StringReader(xdoc_readdata), readerSettings)
                xdoc = XDocument.Load(reader)
            End Using
            For Each xelem In xdoc.Root.Elements
                ' Only the text true or false, in any letter case, becomes a Boolean; every other
                ' value reaches SetValue as a string.
                If (xelem.Attribute("value").Value.ToLower = "true" Or xelem.Attribute("value").Value.ToLower = "false") Then
                    SetValue(t, xelem.Attribute("name").Value, Convert.ToBoolean(xelem.Attribute("value").Value))
                Else
                    SetValue(t, xelem.Attribute("name").Value, xelem.Attribute("value").Value)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Matches the field name case-insensitively and converts the text to the field's type. For
    ''' example, "5" for an Int32 field becomes 5, and any theme text other than "LightTheme"
    ''' selects DarkTheme. A name with no matching field is ignored.
    ''' </summary>
    Private Sub SetValue(ByVal t As Type, ByVal name As String, ByVal value As Object)
        For Each f In t.GetFields()
            If (f.Name.ToLower = name.ToLower) Then
                Dim type As String = f.FieldType.ToString
                If (type = "System.String") Then
                    f.SetValue(Nothing, value)
                ElseIf (type = "System.Int32") Then
                    f.SetValue(Nothing, Convert.ToInt32(value))
                ElseIf (type = "SysAdmin.Controls.modGlobal+ThemeType") Then
                    If (value = "LightTheme") Then
                        f.SetValue(Nothing, Controls.modGlobal.ThemeType.LightTheme)
                    Else
                        f.SetValue(Nothing, Controls.modGlobal.ThemeType.DarkTheme)
                    End If
                Else
                    f.SetValue(Nothing, value)
                End If
                Exit For
            End If
        Next
    End Sub

End Class
