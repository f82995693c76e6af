' Wraps a required action and an optional enabling predicate as a WPF ICommand so that a view can
' bind to it. The command never signals changes itself: whether it may run is re-queried whenever
' WPF's CommandManager suggests it.
Imports System
Imports System.Windows.Input

Public Class RelayCommand
    Implements ICommand

    #Region "Fields"

    ReadOnly _execute As Action(Of Object)
    ReadOnly _canExecute As Predicate(Of Object)

    #End Region

    #Region "Constructors"

    Public Sub New(ByVal execute As Action(Of Object))
        Me.New(execute, Nothing)
    End Sub

    Public Sub New(ByVal execute As Action(Of Object), ByVal canExecute As Predicate(Of Object))
        ' Only the action is required. A null predicate makes CanExecute return True for every
        ' parameter.
        If execute Is Nothing Then
            Throw New ArgumentNullException("execute")
        End If

        _execute = execute
        _canExecute = canExecute
    End Sub

    #End Region

    #Region "ICommand Members"

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function CanExecute(ByVal parameter As Object) As Boolean Implements ICommand.CanExecute
        Return If(_canExecute Is Nothing, True, _canExecute(parameter))
    End Function

    ''' <summary>
    ''' Subscribers are handed to CommandManager.RequerySuggested, so they fire on its schedule. The
    ''' empty RaiseEvent block means this class never raises the event itself.
    ''' </summary>
    Public Custom Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged
        AddHandler(ByVal value As EventHandler)
            AddHandler CommandManager.RequerySuggested, value
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            RemoveHandler CommandManager.RequerySuggested, value
        End RemoveHandler
        RaiseEvent(ByVal sender As System.Object, ByVal e As System.EventArgs)
        End RaiseEvent
    End Event

    Public Sub Execute(ByVal parameter As Object) Implements ICommand.Execute
        _execute(parameter)
    End Sub

    #End Region

End Class
