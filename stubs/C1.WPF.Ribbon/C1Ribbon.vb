' Stand-in for the ComponentOne assembly C1.WPF.Ribbon: only the ribbon and tool parts that the demos use.
' Their default looks are in Themes/Generic.xaml.
<Assembly: ThemeInfo(ResourceDictionaryLocation.None, ResourceDictionaryLocation.SourceAssembly)>
<Assembly: XmlnsDefinition("http://schemas.componentone.com/winfx/2006/xaml/ribbon", "C1.WPF.Ribbon")>

''' <summary>
''' Holds the ribbon tabs and shows one at a time, picked by its header.
''' </summary>
Public Class C1Ribbon
    Inherits TabControl
End Class

''' <summary>
''' A ribbon tab whose groups, its XAML content, stand side by side.
''' </summary>
<ContentProperty("Groups")>
Public Class RibbonTabItem
    Inherits TabItem

    Private ReadOnly mGroups As New StackPanel With {.Orientation = Orientation.Horizontal}

    Public Sub New()
        Content = mGroups
    End Sub

    Public ReadOnly Property Groups As UIElementCollection
        Get
            Return mGroups.Children
        End Get
    End Property
End Class

Public Class C1RibbonTab
    Inherits RibbonTabItem
End Class

''' <summary>
''' A group of tools with its header under them; the group is the Parent of each of its tools.
''' </summary>
Public Class RibbonGroup
    Inherits HeaderedItemsControl

    Shared Sub New()
        DefaultStyleKeyProperty.OverrideMetadata(GetType(RibbonGroup), New FrameworkPropertyMetadata(GetType(RibbonGroup)))
    End Sub
End Class

Public Class C1RibbonGroup
    Inherits RibbonGroup
End Class

''' <summary>
''' Where a tool shows its label: under its icon, or to the right of it.
''' </summary>
Public Enum ToolLabelVisibility
    AlwaysShow
    Right
End Enum

''' <summary>
''' A button that shows an icon and a label, then its content when it has one.
''' </summary>
Public Class C1ButtonTool
    Inherits Button

    Public Shared ReadOnly LabelProperty As DependencyProperty = DependencyProperty.Register("Label", GetType(String), GetType(C1ButtonTool))
    Public Shared ReadOnly LabelVisibilityProperty As DependencyProperty = DependencyProperty.Register("LabelVisibility", GetType(ToolLabelVisibility), GetType(C1ButtonTool))
    Public Shared ReadOnly IconProperty As DependencyProperty = DependencyProperty.Register("Icon", GetType(Object), GetType(C1ButtonTool))

    Private mIconTemplate As C1IconTemplate

    Shared Sub New()
        DefaultStyleKeyProperty.OverrideMetadata(GetType(C1ButtonTool), New FrameworkPropertyMetadata(GetType(C1ButtonTool)))
    End Sub

    Public Property Label As String
        Get
            Return GetValue(LabelProperty)
        End Get
        Set(value As String)
            SetValue(LabelProperty, value)
        End Set
    End Property

    Public Property LabelVisibility As ToolLabelVisibility
        Get
            Return GetValue(LabelVisibilityProperty)
        End Get
        Set(value As ToolLabelVisibility)
            SetValue(LabelVisibilityProperty, value)
        End Set
    End Property

    Public Property Icon As Object
        Get
            Return GetValue(IconProperty)
        End Get
        Set(value As Object)
            SetValue(IconProperty, value)
        End Set
    End Property

    ''' <summary>
    ''' When set, the icon shown is a new one drawn by this template.
    ''' </summary>
    Public Property IconTemplate As C1IconTemplate
        Get
            Return mIconTemplate
        End Get
        Set(value As C1IconTemplate)
            mIconTemplate = value
            Icon = value?.CreateIcon()
        End Set
    End Property
End Class

''' <summary>
''' A row of tools.
''' </summary>
Public Class C1ToolStrip
    Inherits ItemsControl

    Shared Sub New()
        DefaultStyleKeyProperty.OverrideMetadata(GetType(C1ToolStrip), New FrameworkPropertyMetadata(GetType(C1ToolStrip)))
    End Sub
End Class

Public Class C1DockAlignPanel
    Inherits DockPanel
End Class
