' Application class that shows a message box for any exception left unhandled on the UI
' dispatcher.
Imports System.Windows
Imports System.Windows.Threading

Public Class Application
    Inherits System.Windows.Application

    Public Sub New()
    End Sub

#Region " Catch Unhandled Exceptions "

    ''' <summary>
    ''' e.Handled is never set, so WPF still treats the exception as unhandled once the message box
    ''' closes.
    ''' </summary>
    Private Sub Application_DispatcherUnhandledException(sender As Object, e As DispatcherUnhandledExceptionEventArgs) Handles Me.DispatcherUnhandledException
        ' dependencies on Microsoft.VisualBasic added for using MsgBox()
        MsgBox("Unhandled Exception.")

    End Sub

#End Region


End Class
