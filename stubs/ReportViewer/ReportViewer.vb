' Stands in for Microsoft.Reporting.WinForms.ReportViewer (Microsoft Report Viewer), the report
' renderer: RefreshReport reads the RDLC template at LocalReport.ReportPath and shows the report's
' parameters above a grid with one column per field of the template's data set and one row per
' item of the data source of that name.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Xml.Linq

Public Class ReportViewer
    Inherits UserControl

    Private ReadOnly Header As New Label With {.Dock = DockStyle.Top, .AutoSize = True}
    Private ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
    Private ReadOnly Lines As New List(Of String)
    Private _ZoomPercent As Integer = 100

    Public ReadOnly Property LocalReport As New LocalReport
    Public Property ZoomMode As ZoomMode = ZoomMode.PageWidth
    Public ReadOnly Property DisplayMode As DisplayMode = DisplayMode.Normal

    Public Sub New()
        Controls.Add(Grid)
        Controls.Add(Header)
    End Sub

    Public Property ZoomPercent As Integer
        Get
            Return _ZoomPercent
        End Get
        Set(ByVal value As Integer)
            _ZoomPercent = value
            ' This stub scales the grid font at once, whatever ZoomMode is, whereas the real
            ' viewer uses ZoomPercent only when ZoomMode is Percent.
            Grid.Font = New Font(Font.FontFamily, Font.Size * value / 100)
        End Set
    End Property

    Public Sub SetDisplayMode(ByVal mode As DisplayMode)
        _DisplayMode = mode
    End Sub

    Public Sub RefreshReport()
        Dim path As String = LocalReport.ReportPath.Replace("\"c, IO.Path.DirectorySeparatorChar)
        If Not IO.File.Exists(path) Then path = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, path)
        Dim rdl As XDocument = XDocument.Load(path)
        Dim ns As XNamespace = rdl.Root.Name.Namespace
        Lines.Clear()
        For Each p In rdl.Descendants(ns + "ReportParameter")
            Dim value As String = Nothing
            LocalReport.Parameters.TryGetValue(p.@Name, value)
            Lines.Add(value)
        Next
        Header.Text = String.Join(Environment.NewLine, Lines)

        Dim dataSet As XElement = rdl.Descendants(ns + "DataSet").First()
        Dim fields = dataSet.Descendants(ns + "Field").Select(Function(f) f.Element(ns + "DataField").Value).ToList()
        Grid.Rows.Clear()
        Grid.Columns.Clear()
        For Each f In fields
            Grid.Columns.Add(f, f)
        Next
        Lines.Add(String.Join(vbTab, fields))
        ' This stub throws when no data source carries the data set's name, whereas the real
        ' viewer shows a missing-data-source message inside the control.
        Dim source As ReportDataSource = LocalReport.DataSources.First(Function(d) d.Name = dataSet.@Name)
        For Each item In CType(source.Value, IEnumerable)
            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(item)
            Dim cells = fields.Select(Function(f) If(props(f) Is Nothing, Nothing, props(f).GetValue(item))).ToArray()
            Grid.Rows.Add(cells)
            Lines.Add(String.Join(vbTab, cells))
        Next
    End Sub

    ''' <summary>Prints the shown report as text, one line a row, after the user picks a printer.</summary>
    Public Function PrintDialog() As DialogResult
        Using doc As New Drawing.Printing.PrintDocument, dlg As New System.Windows.Forms.PrintDialog With {.Document = doc}
            AddHandler doc.PrintPage, Sub(s, e) e.Graphics.DrawString(String.Join(Environment.NewLine, Lines), Grid.Font, Brushes.Black, e.MarginBounds)
            PrintDialog = dlg.ShowDialog()
            If PrintDialog = DialogResult.OK Then doc.Print()
        End Using
    End Function
End Class
