''' <summary>
''' Compares the software a computer reports live through Software.ListWMI with the software list
''' saved for it in the inventory database. Results pairs off entries whose name, publisher and
''' version all match, then emits the leftovers as SoftwareVerifyListItem rows: Deleted for
''' saved-only entries and Installed for live-only ones. Rows are sorted by computer and name.
''' Status and ResultDescription describe the last Results call, and the single ComputerName
''' parameter selects the machine.
''' </summary>
Public Class SoftwareVerifyListItem
    Public Property ComputerName As String
    Public Property Name As String
    Public Property Version As String
    Public Property Publisher As String
    ''' <summary>
    ''' Holds "Deleted" or "Installed", the only two values Results assigns.
    ''' </summary>
    Public Property Action As String
End Class

Public Class SoftwareVerifyReport
    Implements SysAdmin.Extended.IReport

    Dim _ResultDescription As String
    ''' <summary>
    ''' NotGenerated until the first Results call; Results sets OK at once, and NotOK if anything
    ''' inside its Try throws.
    ''' </summary>
    Dim _Status As SysAdmin.Extended.Reports.ReportStatuses = SysAdmin.Extended.Reports.ReportStatuses.NotGenerated


    Public Function Results(ByVal DomainName As String, ByVal Param As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams)) As System.Collections.IList Implements SysAdmin.Extended.IReport.Results
        Dim Software As New List(Of SoftwareVerifyListItem)
        ' ResultDescription keeps the name as entered, before the domain suffix is removed.
        Dim _CompName As String = SysAdmin.Extended.Helper.GetValueFromParam("ComputerName", Param)
        _ResultDescription = String.Concat(Description, " ", _CompName)
        _Status = SysAdmin.Extended.Reports.ReportStatuses.OK
        Dim lst As IList
        Try

            ' Strips ".domain" so the live query and the saved-list key both use the short name;
            ' for example "pc01.corp.local" in "corp.local" becomes "pc01".
            _CompName = _CompName.Replace(String.Concat(".", DomainName), "")

            'then wmi
            Dim Softwares As New SysAdmin.Inventory.Software
            Dim _softwareWMI As New List(Of SysAdmin.Inventory.SoftwareListItem)
            _softwareWMI = Softwares.ListWMI(DomainName, _CompName)


            'lets load the saved softwares
            Dim LstSoftwares As New List(Of SoftwareListItem)
            Dim _SoftwareDB As New SysAdmin.Inventory.InventoryDB(Of List(Of SoftwareListItem))
            ' The "software" key matches the one SoftwareSummaryReport reads.
            _SoftwareDB.Init(DomainName, _CompName, "software")
            LstSoftwares = _SoftwareDB.Load

            'lets remove it
            Dim savedName As String
            Dim Version As String
            Dim publisher As String
            Dim softwareName As String
            Dim softwareVersion As String
            Dim softwarePublisher As String

            Dim i As Int32

            ' Backward loops keep RemoveAt from shifting indexes still to be checked, and Exit For
            ' lets each saved entry cancel at most one live entry. All three fields must be equal,
            ' so a version change is not a match. For example, saved App 1.0 and live App 2.0 from
            ' the same publisher both survive and produce Deleted App 1.0 plus Installed App 2.0.
            For i = LstSoftwares.Count - 1 To 0 Step -1
                savedName = LstSoftwares.Item(i).Name
                Version = LstSoftwares.Item(i).Version
                publisher = LstSoftwares.Item(i).Publisher
                Dim j As Int32
                For j = _softwareWMI.Count - 1 To 0 Step -1
                    softwareName = _softwareWMI.Item(j).Name
                    softwareVersion = _softwareWMI.Item(j).Version
                    softwarePublisher = _softwareWMI.Item(j).Publisher
                    If savedName = softwareName And publisher = softwarePublisher And Version = softwareVersion Then
                        _softwareWMI.RemoveAt(j)
                        LstSoftwares.RemoveAt(i)
                        Exit For
                    End If
                Next
            Next

            If LstSoftwares.Count > 0 Then
                For Each sw As SoftwareListItem In LstSoftwares
                    Dim item As New SoftwareVerifyListItem
                    item.ComputerName = _CompName
                    item.Name = sw.Name
                    item.Version = sw.Version
                    item.Publisher = sw.Publisher
                    item.Action = "Deleted"
                    Software.Add(item)
                Next
            End If

            If _softwareWMI.Count > 0 Then
                For Each sw As SysAdmin.Inventory.SoftwareListItem In _softwareWMI
                    Dim item As New SoftwareVerifyListItem
                    item.ComputerName = _CompName
                    item.Name = sw.Name
                    item.Version = sw.Version
                    item.Publisher = sw.Publisher
                    item.Action = "Installed"
                    Software.Add(item)
                Next

            End If
            ' All rows share one computer, so this orders by name. OrderBy is stable, so the
            ' Deleted row of an upgraded program stays just before its Installed row.
            Dim SoftwareAddSorted = Software.OrderBy(Function(o) o.ComputerName).ThenBy(Function(o) o.Name)
            lst = SoftwareAddSorted.ToList
        Catch
            ' Rows built before the exception come back unsorted. A failure in the live query or
            ' the load leaves the list empty.
            _Status = SysAdmin.Extended.Reports.ReportStatuses.NotOK
            lst = Software.ToList
        End Try


        Return lst
    End Function

    Public ReadOnly Property Description() As String Implements SysAdmin.Extended.IReport.Description
        Get
            Return My.Resources.Reports.SoftwareVerifyReportDescription
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements SysAdmin.Extended.IReport.Name
        Get
            Return My.Resources.Reports.SoftwareVerifyReportName
        End Get
    End Property

    Public ReadOnly Property Template() As String Implements SysAdmin.Extended.IReport.Template
        Get
            Return "SoftwareVerifyReport.rdlc"
        End Get
    End Property

    Public ReadOnly Property Type() As SysAdmin.Extended.Reports.ReportTypes Implements SysAdmin.Extended.IReport.Type
        Get
            Return SysAdmin.Extended.Reports.ReportTypes.Computers
        End Get
    End Property

    Public Function Params() As System.Collections.Generic.List(Of SysAdmin.Extended.ReportParams) Implements SysAdmin.Extended.IReport.Params
        Dim _params As New List(Of SysAdmin.Extended.ReportParams)
        ' The one parameter that Results reads through GetValueFromParam.
        _params.Add(New SysAdmin.Extended.ReportParams("ComputerName", My.Resources.Reports.ComputerNameLabel, SysAdmin.Extended.ReportParams.ParamTypes.Text))
        Return _params
    End Function

    Public Function ResultDescription() As String Implements SysAdmin.Extended.IReport.ResultDescription
        Return _ResultDescription
    End Function

    Public Function Status() As SysAdmin.Extended.Reports.ReportStatuses Implements SysAdmin.Extended.IReport.Status
        Return _Status
    End Function

End Class
