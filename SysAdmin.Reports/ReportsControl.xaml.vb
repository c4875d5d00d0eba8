' Drives a report browser: View binds the domain list and builds a category strip, and List loads
' the reports of the chosen category for the current domain into lbDomainObjects. The domain name
' in _Domain is shared by List and the selection handlers, and any change of category or domain
' reruns List. Picking a report wraps it in a ManagementListItem, raises ShowProperties and clears
' the selection. View must run before any handler fires, because it binds the domains and sets the
' first category.
Imports SysAdmin.Extended

Public Class ReportsControl
    ''' <summary>
    ''' Name of the domain whose reports are listed; passed to GetList and copied onto every item
    ''' raised through ShowProperties.
    ''' </summary>
    Private _Domain As String

#Region "Events"
    Public Event ShowProperties(item As Controls.ManagementListItem)
#End Region

#Region "Methods"
    Public Sub View()
        lbDomains.DataContext = Controls.Domains
        NavigateControl1.StyleName = "MetroHeading1"
        NavigateControl1.FontSize = 12
        NavigateControl1.Clear()
        NavigateControl1.AddItem(My.Resources.Resource.ComputersNavigate.ToUpper())
        NavigateControl1.AddItem(My.Resources.Resource.UsersNavigate.ToUpper())
        NavigateControl1.AddItem(My.Resources.Resource.GroupsNavigate.ToUpper())
        ' The Inventory and Others categories appear only when the extension is installed, so List
        ' can only reach those types in that case.
        Dim ext As New SysAdmin.Extended.Extension
        If ext.IsInstalled() = True Then
            NavigateControl1.AddItem(My.Resources.Resource.InventoryNavigate.ToUpper())
            NavigateControl1.AddItem(My.Resources.Resource.OthersNavigate.ToUpper())
        End If
        ' The strip items are uppercased while this value is not, but List lowercases both sides,
        ' so the difference in case does not affect which report type is matched.
        NavigateControl1.SelectedItem = My.Resources.Resource.ComputersNavigate
        If Controls.Domains.Count > 0 Then
            Me.IsEnabled = True
            ' Reads the domain that the freshly bound list has selected, to seed _Domain before
            ' the first List call.
            Dim item As ActiveDirectory.DomainListItem = lbDomains.SelectedItem
            _Domain = item.Name
            List()
        Else
            Me.IsEnabled = False
            Controls.Notification.Show(My.Resources.Resource.DomainsNotFoundMessage, Controls.NotificationControl.Statuses.Error)
        End If
        ' Any exception from IsValid is swallowed, which leaves AdsControl1's visibility as it
        ' was.
        Try
            If ext.IsValid() Then
                AdsControl1.Visibility = Visibility.Collapsed
            Else
                AdsControl1.Visibility = Visibility.Visible
            End If
        Catch
        End Try
    End Sub

    Private Sub List()
        Dim reportList As New SysAdmin.Reports.Reports()
        lbDomainObjects.IsEnabled = True
        Dim type As Extended.Reports.ReportTypes
        ' Maps the category caption back to a report type, for example "COMPUTERS" lowercased
        ' matches ComputersNavigate lowercased; if no case matches, type keeps its default value.
        Select Case NavigateControl1.SelectedItem.ToLower()
            Case My.Resources.Resource.ComputersNavigate.ToLower()
                type = Extended.Reports.ReportTypes.Computers
            Case My.Resources.Resource.GroupsNavigate.ToLower()
                type = Extended.Reports.ReportTypes.Groups
            Case My.Resources.Resource.UsersNavigate.ToLower()
                type = Extended.Reports.ReportTypes.Users
            Case My.Resources.Resource.InventoryNavigate.ToLower()
                type = Extended.Reports.ReportTypes.Inventory
            Case My.Resources.Resource.OthersNavigate.ToLower()
                type = Extended.Reports.ReportTypes.Others
        End Select
        lbDomainObjects.DataContext = reportList.GetList(_Domain, type)
    End Sub
#End Region

#Region "Events"
    Private Sub NavigateControl1_Selected(item As String) Handles NavigateControl1.Selected
        Dim domainItem As ActiveDirectory.DomainListItem = lbDomains.SelectedItem
        ' With no domain selected, the previous _Domain is kept and the list is refreshed for that
        ' domain.
        If Not IsNothing(domainItem) Then _Domain = domainItem.Name
        List()
    End Sub

    Private Sub lbDomains_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles lbDomains.SelectionChanged
        Dim item As ActiveDirectory.DomainListItem = lbDomains.SelectedItem
        ' SelectionChanged also fires when the selection is cleared, and then there is no domain
        ' to read.
        If IsNothing(item) Then Exit Sub
        _Domain = item.Name
        List()
    End Sub

    Private Sub lbDomainObjects_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles lbDomainObjects.SelectionChanged
        If lbDomainObjects.SelectedItems.Count > 0 Then
            ' The selected item must implement IReport for this assignment to succeed.
            Dim Report As IReport = lbDomainObjects.SelectedItem
            Dim item As New Controls.ManagementListItem()
            item.Name = Report.Name
            item.Description = Report.Description
            item.Type = "report"
            item.Tag = Report
            item.DomainName = _Domain
            RaiseEvent ShowProperties(item)
            ' Clearing the selection lets the same report be picked again; the SelectionChanged
            ' raised by this line is ignored because of the Count check above.
            lbDomainObjects.SelectedIndex = -1
        End If
    End Sub
#End Region

End Class
