''' <summary>
''' One row of a form: the label Text and one child beside it. Inside a FormPanel the labels of
''' all items share one width.
''' </summary>
Public Class FormItem
    Inherits Grid

    Private ReadOnly _Label As New TextBlock

    Public Sub New()
        ColumnDefinitions.Add(New ColumnDefinition With {.Width = GridLength.Auto, .SharedSizeGroup = "FormItemLabel"})
        ColumnDefinitions.Add(New ColumnDefinition)
        _Label.VerticalAlignment = VerticalAlignment.Center
        Children.Add(_Label)
    End Sub

    Public Property Text As String
        Get
            Return _Label.Text
        End Get
        Set(ByVal value As String)
            _Label.Text = value
        End Set
    End Property

    ''' <summary>The child given in XAML goes to the second column.</summary>
    Protected Overrides Sub OnVisualChildrenChanged(ByVal visualAdded As DependencyObject, ByVal visualRemoved As DependencyObject)
        MyBase.OnVisualChildrenChanged(visualAdded, visualRemoved)
        If visualAdded IsNot Nothing AndAlso visualAdded IsNot _Label Then SetColumn(visualAdded, 1)
    End Sub

End Class
