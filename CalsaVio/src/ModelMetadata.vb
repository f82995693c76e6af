''' <summary>
''' Holds a model's class, family code and names, plus an optional DataRow; strings default empty
''' and the row to Nothing.
''' </summary>
Public Class ModelMetadata
    Public Property ProductClass As String = String.Empty
    Public Property FamilyCode As String = String.Empty
    Public Property ModelFamily As String = String.Empty
    Public Property ZenrodorModel As String = String.Empty
    Public Property FloModel As String = String.Empty
    Public Row As DataRow = Nothing
End Class
