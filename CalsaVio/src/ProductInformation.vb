''' <summary>
''' Plain holder for product identification: every string field starts empty and Valid starts False
''' until a caller sets them.
''' </summary>
Public Class ProductInformation
    Public ProductClass As String = String.Empty
    Public FamilyCode As String = String.Empty
    Public ModelFamily As String = String.Empty
    Public ZenrodorModelCode As String = String.Empty
    Public FloModelCode As String = String.Empty
    Public ModelType As String = String.Empty
    Public Valid As Boolean = False
End Class
