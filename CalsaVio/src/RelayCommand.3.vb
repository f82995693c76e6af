' Wraps delegates as an ICommand so a view can bind to code without a dedicated command class. The
' required action runs on Execute. The optional predicate decides CanExecute, and without a
' predicate the command is always enabled. Change notification comes from the WPF CommandManager's
' requery rather than from the command itself.
Imports System.Windows.Input
Imports System.ComponentModel

Public Class RelayCommand
    Implements ICommand

#Region "Fields"

    Private ReadOnly _canExecute As Predicate(Of Object)
    Private ReadOnly _execute As Action(Of Object)

#End Region ' Fields

#Region "Constructors"

    Public Sub New(ByVal execute As Action(Of Object))
        Me.New(execute, Nothing)
    End Sub

    ''' <summary>
    ''' Rejects a missing action here so Execute never calls Nothing; a missing predicate is
    ''' allowed.
    ''' </summary>
    Public Sub New(ByVal execute As Action(Of Object), ByVal canExecute As Predicate(Of Object))
        If execute Is Nothing Then
            Throw New ArgumentNullException("execute")
        End If
        Me._execute = execute
        Me._canExecute = canExecute
    End Sub

#End Region 'Constructors

#Region "ICommand Members"

    Public Function CanExecute(ByVal parameter As Object) As Boolean Implements ICommand.CanExecute
        Return Me._canExecute Is Nothing OrElse Me._canExecute(parameter)
    End Function

    Public Custom Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged
        AddHandler(ByVal value As EventHandler)
            ' Handlers are attached to RequerySuggested, so bound controls re-check CanExecute
            ' whenever the command manager requeries.
            AddHandler CommandManager.RequerySuggested, value
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            RemoveHandler CommandManager.RequerySuggested, value
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.EventArgs)

        End RaiseEvent
    End Event

    Public Sub Execute(ByVal parameter As Object) Implements ICommand.Execute
        Me._execute(parameter)
    End Sub

#End Region 'ICommand Members
End Class
