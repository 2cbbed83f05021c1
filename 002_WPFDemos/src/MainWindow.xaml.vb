' Demo window around a C1 docking control with a tool strip of buttons built at run time. On load,
' the window adds buttons for saving and loading the layout, resizing, and adding a test button.
' It then resizes the dock tab controls and keeps a snapshot of the layout in _LayoutSettings,
' which SaveLayout overwrites and LoadLayout restores. NewButton is the one factory for tool strip
' and ribbon buttons, and separate counters number each kind of added item. Helpers also convert
' System.Drawing bitmaps into WPF bitmap sources.
Imports C1.WPF.Docking
Imports C1.WPF.Ribbon
Imports C1.WPF.TabControl
Imports C1.WPF.Core
Imports System.Windows.Controls
Imports System.Windows.Shell
Imports System.Windows.Media.Animation
Imports System.Windows.Media.Imaging
Imports System.Windows

Partial Public Class MainWindow
    Inherits Window

    Public Sub New()

        InitializeComponent()
    End Sub

    ' DockControl setup for example
    Protected _LayoutSettings As C1DockSettings

#Region " UI Init "
    Private Sub MainWindow_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

        ' Each parameterless lambda is converted to a RoutedEventHandler through VB relaxed
        ' delegate conversion, so the sender and event args are ignored.
        AddC1ToolStripItem("SaveLayout", "Save Layout...", Sub() SaveLayout(), C1IconTemplate.Copy)
        AddC1ToolStripItem("LoadLayout", "Load Layout...", Sub() LoadLayout(), C1IconTemplate.Paste)

        AddC1ToolStripItem("ResizeDockTabControls", "ResizeDockTabControls", Sub() ResizeDockControls(), C1IconTemplate.Asterisk)

        AddC1ToolStripItem("AddTestButton", "Add Test Button", Sub() AddPanelControl(), C1IconTemplate.Asterisk)

        ' Runs before the snapshot, so the default layout is captured after resizing.
        ResizeDockControls()

        '-- make a copy for settings for setting default
        _LayoutSettings = C1DockControl1.Save(True)

    End Sub

#End Region

#Region " Save/Load layout to local variable"
    ' saving layout
    Public Overridable Sub SaveLayout()
        Try
            _LayoutSettings = C1DockControl1.Save(True)
            MsgBox("Layout Saved")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ' loading layout
    Public Overridable Sub LoadLayout()
        Try
            ' Reads the snapshot taken at load or by the last SaveLayout, and any exception from
            ' the load is shown in a message box rather than thrown.
            C1DockControl1.Load(_LayoutSettings.Root, True)
            '-- apply sizing
            ResizeDockControls()

            MsgBox("Layout Loaded...")

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region


#Region " Resize Dock Tab Controls to fit tab panel "

    Private Sub ResizeDockControls()
        ResizeDockControls(C1DockControl1)
    End Sub

    Private Sub ResizeDockControls(varDockControl As C1DockControl, Optional varTabStripHeight As Double = Double.NaN, Optional varHeadingHeight As Double = Double.NaN)

        ' Only items whose exact type is C1DockTabControl are resized, because GetType equality
        ' skips subclasses.
        For Each varDockTabControl In varDockControl.NestedItems
            If varDockTabControl.GetType() = GetType(C1DockTabControl) Then
                ResizeDockTabControl(varDockTabControl, varTabStripHeight, varHeadingHeight)
            End If
        Next

    End Sub

    Private Sub ResizeDockTabControl(varDockTabControl As C1DockTabControl, Optional varTabStripHeight As Double = Double.NaN, Optional varHeadingHeight As Double = Double.NaN)

        ' With the NaN defaults, every height below becomes Auto in WPF, so parts size to their
        ' content; passing 30 fixes the tab strip and each tab's content to 30 px.
        varDockTabControl.TabItemShape = C1TabItemShape.Trapezoid
        ' The control's template must already be applied and contain a part named "TabPanel", or
        ' FindName returns Nothing and the Height assignment fails.
        Dim varTabPanel = CType(varDockTabControl.Template.FindName("TabPanel", varDockTabControl), C1TabPanel)
        varTabPanel.Height = varTabStripHeight

        ' The typed loop variable casts each child, so a panel child that is not a C1TabItem
        ' throws.
        For Each varItem As C1TabItem In varTabPanel.Children
            Dim varCP As ContentPresenter = CType(varItem.Template.FindName("DockTabItemContent", varItem), ContentPresenter)
            varCP.Height = varTabStripHeight
            varCP.VerticalAlignment = VerticalAlignment.Stretch
            varCP.Width = Double.NaN
        Next
        Dim varHeader As Border = CType(varDockTabControl.Template.FindName("HeaderContainer", varDockTabControl), Border)
        varHeader.Height = varHeadingHeight

    End Sub

#End Region

#Region " Dynamic Control Creation - Add Items by adding a Click Handler to Docking control  "
    ''' <summary>
    ''' Kept across clicks, so names keep counting up: the third click gives Button_03, and the
    ''' hundredth gives Button_100.
    ''' </summary>
    Private AddC1ToolStripItemCount As Integer

    ''' <summary>
    ''' The signature matches RoutedEventHandler, so this overload can be attached directly to a
    ''' Click event.
    ''' </summary>
    Private Sub AddC1ToolStripItem(sender As Object, e As RoutedEventArgs)

        ' DYNAMIC CONTROL CREATION
        ' Increment item count for item names
        AddC1ToolStripItemCount += 1
        Dim varName = "Button_" + AddC1ToolStripItemCount.ToString("00")
        Dim varLabel = "Button " + AddC1ToolStripItemCount.ToString("00")

        C1ToolStrip1.Items.Add(NewButton(varName, varLabel, AddressOf ButtonClick))

    End Sub

    Private Sub AddC1ToolStripItem(varName As String, varLabel As String, varAction As RoutedEventHandler, Optional varIcon As C1IconTemplate = Nothing)
        C1ToolStrip1.Items.Add(NewButton(varName, varLabel, varAction, varIcon))
    End Sub

    Private Function NewButton(varName As String, varLabel As String, varAction As RoutedEventHandler, Optional varIcon As C1IconTemplate = Nothing) As C1ButtonTool

        Dim varObject As New C1ButtonTool

        ' An omitted icon falls back to the gear icon.
        If varIcon Is Nothing Then varIcon = C1IconTemplate.Gear

        varObject.IconTemplate = varIcon

        varObject.Name = varName
        varObject.Label = varLabel
        varObject.LabelVisibility = ToolLabelVisibility.Right
        ' The handler stays attached for as long as the button exists.
        AddHandler varObject.Click, varAction

        Return varObject
    End Function

    Private Sub ButtonClick(sender As Object, e As RoutedEventArgs)
        ' sender is Object, so Name is resolved late-bound at run time.
        MsgBox(sender.Name)
    End Sub

    Private AddPanelControlItemCount As Integer
    Private Sub AddPanelControl()
        AddPanelControlItemCount += 1

        Dim varObject As New C1ButtonTool

        Dim varIcon = C1IconTemplate.Gear

        varObject.IconTemplate = varIcon
        varObject.Label = "Test Button_" + AddPanelControlItemCount.ToString("00")
        varObject.LabelVisibility = ToolLabelVisibility.Right

        ' The main tab's content must be a StackPanel, or the cast throws InvalidCastException.
        Dim varStackPanel = CType(C1DockTabMain01.Content, StackPanel)
        varStackPanel.Children.Add(varObject)

        ' A separate element is created from the same icon template and placed left-aligned below
        ' the button.
        Dim varNewIcon = varIcon.CreateIcon

        varNewIcon.HorizontalAlignment = Windows.HorizontalAlignment.Left
        varStackPanel.Children.Add(varNewIcon)

    End Sub

#End Region

#Region " PickerLoading to modify collection of docked windows"
    Private Sub C1DockControl1_PickerLoading(sender As Object, e As PickerLoadingEventArgs) Handles C1DockControl1.PickerLoading

    End Sub

#End Region

#Region " Bitmap conversion "

    Public Function GetBitmapImage(ByVal varFileName As String) As System.Drawing.Image
        Return System.Drawing.Image.FromFile(varFileName)
    End Function

    Public Shared Function BitMapSource(ByVal varBitMap As System.Drawing.Bitmap) As System.Windows.Media.Imaging.BitmapSource
        Using varStream As New IO.MemoryStream
            ' Encoding to PNG in memory lets WPF decode the bitmap without a file.
            varBitMap.Save(varStream, System.Drawing.Imaging.ImageFormat.Png)
            ' Rewinds the stream, because Save leaves the position at the end and the decoder
            ' reads from the current position.
            varStream.Position = 0
            ' OnLoad decodes all pixels now, so the frame remains usable after Using disposes the
            ' stream.
            Return BitmapFrame.Create(varStream, BitmapCreateOptions.None, BitmapCacheOption.OnLoad)
        End Using
    End Function

#End Region

#Region " Add Dynamic Items to Docking control using C1Command"

    ' Counted on its own, as AddPanelControl counts its own.
    Private AddRibbonItemCount As Integer
    Private Sub AddRibbonItem(sender As Object, e As RoutedEventArgs)
        AddRibbonItemCount += 1
        Dim varName = "RibbonItem_" + AddRibbonItemCount.ToString("00")
        Dim varLabel = "Ribbon Item " + AddRibbonItemCount.ToString("00")

        ' sender is used late-bound, and its Parent must be a RibbonGroup, so the new button joins
        ' the same group as the clicked control.
        CType(sender.Parent, RibbonGroup).Items.Add(NewButton(varName, varLabel, AddressOf ButtonClick))
    End Sub

    Private Sub AddTabRightItem(sender As Object, e As RoutedEventArgs)
        AddTabItem(C1DockTabControlRight, "Right")
    End Sub

    Private Sub AddTabMainItem(sender As Object, e As RoutedEventArgs)
        AddTabItem(C1DockTabControlMain, "Main")
    End Sub

    Private Sub AddTabLeftItem(sender As Object, e As RoutedEventArgs)
        AddTabItem(C1DockTabControlLeft, "Left")
    End Sub

    ' Named and headed as the XAML's tabs, with the next number in that tab control: C1DockTabLeft03, "Left 03".
    Private Sub AddTabItem(varDockTabControl As C1DockTabControl, varSide As String)
        Dim varNumber = (varDockTabControl.Items.Count + 1).ToString("00")
        Dim varItem As New C1DockTabItem With {.Name = "C1DockTab" + varSide + varNumber, .Header = varSide + " " + varNumber, .Content = New StackPanel}

        varDockTabControl.Items.Add(varItem)
        ' Selecting the new tab brings it to the front straight away.
        varDockTabControl.SelectedItem = varItem
    End Sub

#End Region
End Class
