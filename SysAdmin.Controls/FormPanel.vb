''' <summary>
''' Lays out its children as label/control pairs (child 0 is the label of child 1, and so on),
''' Columns pairs in a row. A FormItem holds its own label and takes a whole pair. Labels of one
''' column share a width; LabelControlSpacing is the gap after a label and between columns,
''' RowSpacing the gap between rows. The last column's controls get the width left over.
''' </summary>
Public Class FormPanel
    Inherits Panel

    ''' <summary>
    ''' Values below 1 act as 1 through ColumnCount, so the Mod and the array sizes never see zero.
    ''' </summary>
    Public Property Columns As Integer = 1
    Public Property LabelControlSpacing As Double = 5
    Public Property RowSpacing As Double = 5

    ''' <summary>
    ''' MeasureOverride fills these and ArrangeOverride only reads them, relying on WPF measuring
    ''' before it arranges. The label widths already include LabelControlSpacing.
    ''' </summary>
    Private _LabelWidths() As Double
    Private _ControlWidths() As Double
    Private _RowHeights As New List(Of Double)

    Public Sub New()
        ' Makes this panel the scope of FormItem's FormItemLabel size group, so the labels line up
        ' among this panel's items.
        Grid.SetIsSharedSizeScope(Me, True)
    End Sub

    ''' <summary>Each pair is {label, control}; a FormItem is {Nothing, item}.</summary>
    Private Function Pairs() As List(Of UIElement())
        ' Example: children Label, TextBox, FormItem, Label give {Label, TextBox}, {Nothing,
        ' FormItem}, {Label, Nothing}. A trailing label has no control.
        Dim result As New List(Of UIElement())
        Dim i As Integer = 0
        While i < InternalChildren.Count
            Dim child As UIElement = InternalChildren(i)
            If TypeOf child Is FormItem Then
                result.Add({Nothing, child})
                i += 1
            Else
                result.Add({child, If(i + 1 < InternalChildren.Count, InternalChildren(i + 1), Nothing)})
                i += 2
            End If
        End While
        Return result
    End Function

    Private Function ColumnCount() As Integer
        Return Math.Max(1, Columns)
    End Function

    Private Function ColumnWidth(ByVal c As Integer) As Double
        Return _LabelWidths(c) + _ControlWidths(c)
    End Function

    Protected Overrides Function MeasureOverride(ByVal availableSize As Size) As Size
        Dim cols As Integer = ColumnCount()
        Dim itemWidths(cols - 1) As Double
        ReDim _LabelWidths(cols - 1)
        ReDim _ControlWidths(cols - 1)
        _RowHeights.Clear()

        Dim all = Pairs()
        For k As Integer = 0 To all.Count - 1
            ' Pair k goes to column k Mod cols and row k \ cols. With 2 columns, pair 3 sits in
            ' column 1 of row 1.
            Dim c As Integer = k Mod cols
            If c = 0 Then _RowHeights.Add(0)
            Dim height As Double = 0
            For Each element In all(k)
                If element Is Nothing Then Continue For
                ' An infinite size asks each child for its natural size, and those sizes set the
                ' column widths.
                element.Measure(New Size(Double.PositiveInfinity, Double.PositiveInfinity))
                height = Math.Max(height, element.DesiredSize.Height)
            Next
            Dim label = all(k)(0), control = all(k)(1)
            If label Is Nothing Then
                itemWidths(c) = Math.Max(itemWidths(c), control.DesiredSize.Width)
            Else
                _LabelWidths(c) = Math.Max(_LabelWidths(c), label.DesiredSize.Width + LabelControlSpacing)
                If control IsNot Nothing Then _ControlWidths(c) = Math.Max(_ControlWidths(c), control.DesiredSize.Width)
            End If
            _RowHeights(_RowHeights.Count - 1) = Math.Max(_RowHeights(_RowHeights.Count - 1), height)
        Next

        ' A FormItem wider than the pairs of its column widens the control part.
        For c As Integer = 0 To cols - 1
            ' Example: a label width of 60 with spacing, controls of 100 and a FormItem of 200
            ' make the control part 140.
            _ControlWidths(c) = Math.Max(_ControlWidths(c), itemWidths(c) - _LabelWidths(c))
        Next

        Dim width As Double = 0
        For c As Integer = 0 To cols - 1
            width += ColumnWidth(c)
        Next
        width += LabelControlSpacing * (cols - 1)
        Return New Size(width, _RowHeights.Sum() + RowSpacing * Math.Max(0, _RowHeights.Count - 1))
    End Function

    Protected Overrides Function ArrangeOverride(ByVal finalSize As Size) As Size
        Dim cols As Integer = ColumnCount()
        Dim desired As Double = 0
        For c As Integer = 0 To cols - 1
            desired += ColumnWidth(c) + If(c > 0, LabelControlSpacing, 0)
        Next
        ' Width beyond the measured columns goes to the last column's controls. When the panel is
        ' narrower, extra is 0 and the children keep their measured widths.
        Dim extra As Double = Math.Max(0, finalSize.Width - desired)

        Dim all = Pairs()
        Dim y As Double = 0
        Dim x As Double = 0
        For k As Integer = 0 To all.Count - 1
            Dim c As Integer = k Mod cols
            Dim r As Integer = k \ cols
            If c = 0 Then
                x = 0
                ' A new row starts below the previous row's tallest pair, plus RowSpacing.
                If r > 0 Then y += _RowHeights(r - 1) + RowSpacing
            End If
            Dim controlWidth As Double = _ControlWidths(c) + If(c = cols - 1, extra, 0)
            Dim height As Double = _RowHeights(r)
            Dim label = all(k)(0), control = all(k)(1)
            If label Is Nothing Then
                ' A FormItem spans both the label width and the control width of its column.
                control.Arrange(New Rect(x, y, _LabelWidths(c) + controlWidth, height))
            Else
                ' The stored label width holds the spacing, which is taken off here and kept at 0
                ' or more.
                label.Arrange(New Rect(x, y, Math.Max(0, _LabelWidths(c) - LabelControlSpacing), height))
                If control IsNot Nothing Then control.Arrange(New Rect(x + _LabelWidths(c), y, controlWidth, height))
            End If
            x += _LabelWidths(c) + controlWidth + LabelControlSpacing
        Next
        Return finalSize
    End Function

End Class
