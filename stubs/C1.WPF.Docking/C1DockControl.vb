' Stand-in for the ComponentOne assembly C1.WPF.Docking: only the docking parts that the demos use. It lays out
' the groups side by side and saves and loads their layout; it has no drag-and-drop docking and no dock picker.
' The default looks of its tab control and tab items are in Themes/Generic.xaml.
<Assembly: ThemeInfo(ResourceDictionaryLocation.None, ResourceDictionaryLocation.SourceAssembly)>

''' <summary>
''' Holds C1DockGroups side by side: a group with a C1DockControl.Width gets that width, the others share the rest.
''' </summary>
Public Class C1DockControl
    Inherits Grid

    Public Shared Shadows ReadOnly WidthProperty As DependencyProperty = DependencyProperty.RegisterAttached("Width", GetType(Double), GetType(C1DockControl), New PropertyMetadata(Double.NaN, AddressOf OnWidthChanged))

    ''' <summary>
    ''' Never raised: the stand-in has no dock picker.
    ''' </summary>
    Public Event PickerLoading As EventHandler(Of PickerLoadingEventArgs)

    Public Shared Function GetWidth(element As DependencyObject) As Double
        Return element.GetValue(WidthProperty)
    End Function

    Public Shared Sub SetWidth(element As DependencyObject, value As Double)
        element.SetValue(WidthProperty, value)
    End Sub

    Private Shared Sub OnWidthChanged(element As DependencyObject, e As DependencyPropertyChangedEventArgs)
        TryCast(LogicalTreeHelper.GetParent(element), C1DockControl)?.ArrangeGroups()
    End Sub

    Protected Overrides Sub OnVisualChildrenChanged(visualAdded As DependencyObject, visualRemoved As DependencyObject)
        MyBase.OnVisualChildrenChanged(visualAdded, visualRemoved)
        ArrangeGroups()
    End Sub

    Private Sub ArrangeGroups()
        ColumnDefinitions.Clear()
        For Each group As UIElement In Children
            Dim groupWidth = GetWidth(group)
            SetColumn(group, ColumnDefinitions.Count)
            ColumnDefinitions.Add(New ColumnDefinition With {.Width = If(Double.IsNaN(groupWidth), New GridLength(1, GridUnitType.Star), New GridLength(groupWidth))})
        Next
    End Sub

    ''' <summary>
    ''' Every C1DockGroup and C1DockTabControl inside, at any depth.
    ''' </summary>
    Public ReadOnly Property NestedItems As List(Of FrameworkElement)
        Get
            Dim items As New List(Of FrameworkElement)
            AddNestedItems(Me, items)
            Return items
        End Get
    End Property

    Private Shared Sub AddNestedItems(parent As Panel, items As List(Of FrameworkElement))
        For Each child As FrameworkElement In parent.Children
            If TypeOf child Is C1DockGroup OrElse TypeOf child Is C1DockTabControl Then items.Add(child)
            If TypeOf child Is C1DockGroup Then AddNestedItems(child, items)
        Next
    End Sub

    ''' <summary>
    ''' The layout as a tree of groups, their tab controls and their tab items, with names, headers, widths and
    ''' the selected tabs; with preserveTabItems each tab item's element keeps the tab item as an annotation.
    ''' </summary>
    Public Function Save(preserveTabItems As Boolean) As C1DockSettings
        Return New C1DockSettings With {.Root = SaveElement(Me, preserveTabItems)}
    End Function

    Private Shared Function SaveElement(part As FrameworkElement, preserveTabItems As Boolean) As XElement
        Dim element As New XElement(part.GetType().Name, New XAttribute("Name", part.Name), New XAttribute("Width", GetWidth(part)))
        If TypeOf part Is Panel Then
            For Each child As FrameworkElement In CType(part, Panel).Children
                element.Add(SaveElement(child, preserveTabItems))
            Next
        ElseIf TypeOf part Is C1DockTabControl Then
            Dim tabControl As C1DockTabControl = part
            element.Add(New XAttribute("SelectedIndex", tabControl.SelectedIndex))
            For Each item As C1DockTabItem In tabControl.Items
                element.Add(SaveElement(item, preserveTabItems))
            Next
        Else
            element.Add(New XAttribute("Header", $"{CType(part, C1DockTabItem).Header}"))
            If preserveTabItems Then element.AddAnnotation(part)
        End If
        Return element
    End Function

    ''' <summary>
    ''' Puts a saved layout back on the same groups and tab controls: their widths, the saved tab items in the saved
    ''' order (the kept objects themselves with preserveTabItems) and the selected tabs. Templates are applied
    ''' before it returns.
    ''' </summary>
    Public Sub Load(elem As XElement, preserveTabItems As Boolean)
        For Each part In NestedItems
            Dim element = elem.Descendants(part.GetType().Name).FirstOrDefault(Function(e) e.@Name = part.Name)
            If element Is Nothing Then Continue For
            SetWidth(part, CDbl(element.Attribute("Width")))
            Dim tabControl = TryCast(part, C1DockTabControl)
            If tabControl Is Nothing Then Continue For
            tabControl.Items.Clear()
            For Each itemElement In element.Elements
                Dim item = If(preserveTabItems, itemElement.Annotation(Of C1DockTabItem)(), Nothing)
                If item Is Nothing Then item = New C1DockTabItem With {.Name = itemElement.@Name, .Header = itemElement.@Header}
                SetWidth(item, CDbl(itemElement.Attribute("Width")))
                tabControl.Items.Add(item)
            Next
            tabControl.SelectedIndex = CInt(element.@SelectedIndex)
        Next
        UpdateLayout()
    End Sub
End Class

''' <summary>
''' A saved layout.
''' </summary>
Public Class C1DockSettings
    Public Property Root As XElement
End Class

Public Class PickerLoadingEventArgs
    Inherits EventArgs
End Class

''' <summary>
''' Holds C1DockTabControls, one above the other.
''' </summary>
Public Class C1DockGroup
    Inherits UniformGrid

    Public Sub New()
        Columns = 1
    End Sub
End Class

''' <summary>
''' A tab control of C1DockTabItems, with a header that shows the selected tab in HeaderStyle.
''' </summary>
Public Class C1DockTabControl
    Inherits Controls.TabControl

    Public Shared ReadOnly HeaderStyleProperty As DependencyProperty = DependencyProperty.Register("HeaderStyle", GetType(Style), GetType(C1DockTabControl))
    Public Shared ReadOnly TabItemShapeProperty As DependencyProperty = DependencyProperty.Register("TabItemShape", GetType(C1TabItemShape), GetType(C1DockTabControl))

    Shared Sub New()
        DefaultStyleKeyProperty.OverrideMetadata(GetType(C1DockTabControl), New FrameworkPropertyMetadata(GetType(C1DockTabControl)))
    End Sub

    Public Property HeaderStyle As Style
        Get
            Return GetValue(HeaderStyleProperty)
        End Get
        Set(value As Style)
            SetValue(HeaderStyleProperty, value)
        End Set
    End Property

    Public Property TabItemShape As C1TabItemShape
        Get
            Return GetValue(TabItemShapeProperty)
        End Get
        Set(value As C1TabItemShape)
            SetValue(TabItemShapeProperty, value)
        End Set
    End Property
End Class

Public Class C1DockTabItem
    Inherits C1TabItem

    Shared Sub New()
        DefaultStyleKeyProperty.OverrideMetadata(GetType(C1DockTabItem), New FrameworkPropertyMetadata(GetType(C1DockTabItem)))
    End Sub
End Class

Public Class C1DockTabHeaderPanel
    Inherits Control
End Class
