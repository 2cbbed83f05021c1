' Adds numbered gear buttons at runtime to a ribbon group, a C1 tool strip or a WPF toolbar, each
' built by NewButton and wired to ButtonClick, which shows the clicked button's name.
Imports System.Windows
Imports C1.WPF.Ribbon

Class MainWindow
    Dim mCounter As Integer

    Private Sub AddRibbonItem(sender As Object, e As RoutedEventArgs)
        ' The handler must sit on an element directly inside a C1RibbonGroup, or this cast fails.
        CType(sender.Parent, C1RibbonGroup).Items.Add(NewButton(AddressOf ButtonClick))
    End Sub

    Private Sub AddC1ToolStripItem(sender As Object, e As RoutedEventArgs)
        C1ToolStrip1.Items.Add(NewButton(AddressOf ButtonClick))
    End Sub

    Private Sub AddToolBarItem(sender As Object, e As RoutedEventArgs)
        ToolBar1.Items.Add(NewButton(AddressOf ButtonClick))
    End Sub

    Private Function NewButton(varAction As RoutedEventHandler) As C1ButtonTool
        ' The ribbon and both strips share one counter, so numbers never repeat across them.
        mCounter += 1
        Dim btn As New C1ButtonTool
        btn.IconTemplate = C1.WPF.Core.C1IconTemplate.Gear
        ' The "00" format pads the number, so 7 gives Button_07, while 100 gives Button_100.
        btn.Name = "Button_" & mCounter.ToString("00")
        btn.Label = "Button " & mCounter.ToString("00")
        btn.LabelVisibility = ToolLabelVisibility.AlwaysShow
        AddHandler btn.Click, varAction
        Return btn
    End Function
    Private Sub ButtonClick(sender As Object, e As RoutedEventArgs)
        ' This is the Name that NewButton set.
        MsgBox(sender.Name)
    End Sub
End Class
