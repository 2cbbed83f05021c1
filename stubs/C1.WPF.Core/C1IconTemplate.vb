' Stand-in for the ComponentOne assembly C1.WPF.Core: only the icon templates that the demos use.

''' <summary>
''' A named icon shape; each CreateIcon() call draws it in a new element.
''' </summary>
Public Class C1IconTemplate
    Public Shared ReadOnly Gear As New C1IconTemplate("F1 M6,0H10V16H6Z M0,6H16V10H0Z M8,2A6,6 0 1 1 7.99,2Z")
    Public Shared ReadOnly Copy As New C1IconTemplate("M1,4H11V16H1Z M5,0H15V12H5Z")
    Public Shared ReadOnly Paste As New C1IconTemplate("M2,2H14V16H2Z M5,0H11V4H5Z")
    Public Shared ReadOnly Asterisk As New C1IconTemplate("F1 M7,0H9V16H7Z M0,7H16V9H0Z M2.3,3.7L3.7,2.3 13.7,12.3 12.3,13.7Z M12.3,2.3L13.7,3.7 3.7,13.7 2.3,12.3Z")

    Private ReadOnly mData As String

    Private Sub New(data As String)
        mData = data
    End Sub

    Public Function CreateIcon() As FrameworkElement
        Return New Path With {.Data = Geometry.Parse(mData), .Fill = Brushes.DimGray, .Width = 16, .Height = 16, .Stretch = Stretch.Uniform}
    End Function
End Class
