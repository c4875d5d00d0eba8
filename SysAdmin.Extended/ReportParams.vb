''' <summary>
''' One parameter of a report: its name, the label shown beside it, the control that asks for it
''' and the value given.
''' </summary>
Public Class ReportParams

    Public Enum ParamTypes
        Computers
        ComputersInventoryItems
        Text
        Textbox = Text
        InventoryTypes
    End Enum

    Public Property Name As String
    Public Property Label As String
    Public Property Type As ParamTypes
    Public Property Value As Object

    Public Sub New()
    End Sub

    Public Sub New(ByVal Name As String, ByVal Label As String, ByVal Type As ParamTypes)
        Me.Name = Name
        Me.Label = Label
        Me.Type = Type
    End Sub

End Class
