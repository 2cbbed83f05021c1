' Stand-in for the ComponentOne assembly C1.WPF.TabControl: only the tab parts that the demos use.

''' <summary>
''' A tab header; C1DockTabItem builds on it.
''' </summary>
Public Class C1TabItem
    Inherits TabItem
End Class

''' <summary>
''' The panel that lays out tab headers.
''' </summary>
Public Class C1TabPanel
    Inherits TabPanel
End Class

''' <summary>
''' The outline of tab headers.
''' </summary>
Public Enum C1TabItemShape
    Rectangle
    Trapezoid
End Enum
