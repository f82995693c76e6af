' Wraps delegates as a WPF ICommand. Execute passes the parameter to the stored action, and
' CanExecute asks the optional predicate. Change notification comes from
' CommandManager.RequerySuggested rather than from an event of its own.
Imports System.Windows.Input
Public Class RelayCommand
    Implements ICommand

#Region "Fields"
    Private ReadOnly _execute As Action(Of Object)
    Private ReadOnly _canExecute As Predicate(Of Object)
#End Region

#Region "Constructors"
    ''' <summary>
    ''' With no predicate, CanExecute always returns True.
    ''' </summary>
    Public Sub New(ByVal execute As Action(Of Object))
        Me.New(execute, Nothing)
    End Sub

    Public Sub New(ByVal execute As Action(Of Object), ByVal canExecute As Predicate(Of Object))
        ' Rejecting Nothing here means Execute never has to check the action.
        If (execute Is Nothing) Then
            Throw New ArgumentNullException("execute")
        End If
        Me._execute = execute
        Me._canExecute = canExecute
    End Sub
#End Region

#Region "ICommand Members"
    Public Function CanExecute(ByVal parameter As Object) As Boolean _
    Implements System.Windows.Input.ICommand.CanExecute
        ' Short-circuits, so the predicate is called only when one was supplied.
        Return Me._canExecute Is Nothing OrElse Me._canExecute(parameter)
    End Function

    ''' <summary>
    ''' Subscribers attach to the global RequerySuggested event, so WPF re-queries CanExecute
    ''' itself. RaiseEvent is empty, so raising this event does nothing.
    ''' </summary>
    Public Custom Event CanExecuteChanged As EventHandler Implements System.Windows.Input.ICommand.CanExecuteChanged
        AddHandler(ByVal value As EventHandler)
            AddHandler System.Windows.Input.CommandManager.RequerySuggested, value
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            RemoveHandler System.Windows.Input.CommandManager.RequerySuggested, value
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
        End RaiseEvent
    End Event

    Public Sub Execute(ByVal parameter As Object) Implements System.Windows.Input.ICommand.Execute
        Me._execute(parameter)
    End Sub
#End Region
End Class
