' Stand-in for the WMI service of remote Windows computers: the data behind System.Management's scopes.
' The folder named by SYSADMIN_WMI_DATA (else the sample copied beside the program, WMIData) holds one
' file per computer, <computer>.xml, its Win32 class instances with typed values as WMI gives them:
'   <computer name="WS01">
'     <class name="Win32_DiskDrive">
'       <instance>
'         <property name="Caption">ST1000DM003</property>               (type string when not given)
'         <property name="Availability" type="uint16">3</property>
'         <property name="Capabilities" type="uint16[]"><value>3</value><value>4</value></property>
'         <property name="InstallDate" type="datetime" />              (no value: null)
' Types are the CIM types: string, datetime (DMTF text), boolean, uint8, sint8, uint16, sint16, uint32,
' sint32, uint64, sint64, real32, real64, each also as an array with []. A class that the file does not
' name does not exist on that computer; an empty <class> has no instances.
Friend Module WmiData
    Private ReadOnly Types As New Dictionary(Of String, Type)(StringComparer.OrdinalIgnoreCase) From {
        {"string", GetType(String)}, {"datetime", GetType(String)}, {"boolean", GetType(Boolean)},
        {"uint8", GetType(Byte)}, {"sint8", GetType(SByte)}, {"uint16", GetType(UInt16)}, {"sint16", GetType(Int16)},
        {"uint32", GetType(UInt32)}, {"sint32", GetType(Int32)}, {"uint64", GetType(UInt64)}, {"sint64", GetType(Int64)},
        {"real32", GetType(Single)}, {"real64", GetType(Double)}}

    Private Function Folder() As String
        Dim dir = Environment.GetEnvironmentVariable("SYSADMIN_WMI_DATA")
        If String.IsNullOrEmpty(dir) Then dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WMIData")
        Return dir
    End Function

    ' Opens the computer of a scope path \\<computer>\root\cimv2; <computer> may be a full DNS name
    ' (PC1.corp.example) whose file is named by it or by its host name (PC1).
    Friend Function Open(scopePath As String) As XElement
        Dim m = Regex.Match(scopePath, "^\\\\([^\\]+)\\(.+)$")
        If Not m.Success OrElse Not String.Equals(m.Groups(2).Value, "root\cimv2", StringComparison.OrdinalIgnoreCase) Then
            Throw New ManagementException("Invalid namespace")
        End If
        Dim host = m.Groups(1).Value
        Dim file = Path.Combine(Folder(), host & ".xml")
        If Not IO.File.Exists(file) Then file = Path.Combine(Folder(), host.Split("."c)(0) & ".xml")
        If Not IO.File.Exists(file) Then
            Throw New Runtime.InteropServices.COMException("The RPC server is unavailable. (Exception from HRESULT: 0x800706BA)", &H800706BA)
        End If
        Return XDocument.Load(file).Root
    End Function

    Friend Function ClassOf(computer As XElement, className As String) As XElement
        Dim c = computer.Elements("class").FirstOrDefault(Function(e) String.Equals(CStr(e.Attribute("name")), className, StringComparison.OrdinalIgnoreCase))
        If c Is Nothing Then Throw New ManagementException("Invalid class")
        Return c
    End Function

    ' The instances of a class, with all their properties or only those named (as a WQL select list names them).
    Friend Function Instances(computer As XElement, className As String, names As String()) As List(Of ManagementObject)
        Dim list As New List(Of ManagementObject)
        For Each i In ClassOf(computer, className).Elements("instance")
            Dim o As New ManagementObject
            For Each p In i.Elements("property")
                Dim name = CStr(p.Attribute("name"))
                If names Is Nothing OrElse names.Contains(name, StringComparer.OrdinalIgnoreCase) Then
                    o.Properties.Add(New PropertyData(name, Value(p)))
                End If
            Next
            list.Add(o)
        Next
        Return list
    End Function

    Private Function Value(p As XElement) As Object
        Dim cim = If(CStr(p.Attribute("type")), "string")
        If cim.EndsWith("[]") Then
            Dim items = p.Elements("value").ToList()
            If items.Count = 0 Then Return Nothing
            Dim arr = Array.CreateInstance(Types(cim.TrimEnd("["c, "]"c)), items.Count)
            For n = 0 To items.Count - 1
                arr.SetValue(Convert.ChangeType(items(n).Value, arr.GetType().GetElementType(), CultureInfo.InvariantCulture), n)
            Next
            Return arr
        End If
        If p.IsEmpty Then Return Nothing
        Return Convert.ChangeType(p.Value, Types(cim), CultureInfo.InvariantCulture)
    End Function
End Module
