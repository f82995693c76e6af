''' <summary>
''' Collects a calculation's outcome and messages. RecordError appends a message and sets
''' IsSuccessful to False, which is also its starting value, so it stays False until other code sets
''' it.
''' </summary>
Public Class PerformanceCalculation

    Public ProductClass As String
    Public Type As String
    Public Panel As TUPanel
    Public IsSuccessful As Boolean = False
    Public ShowResultsInPopup As Boolean = False
    Public Messages As New List(Of String)()

    Public Sub RecordError(errorMsg As String)
        Me.Messages.Add(errorMsg)
        Me.IsSuccessful = False
    End Sub

End Class
