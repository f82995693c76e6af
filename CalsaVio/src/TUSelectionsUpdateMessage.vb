'''<summary>
'''Message carrying updated data about TU selections
''' </summary>
Public Class TUSelectionsUpdateMessage

    Public lstTUSelections As List(Of clsTUSelections)

    Public Sub New(ByVal lst As List(Of clsTUSelections))
        ' Keeps the caller's list reference, not a copy.
        lstTUSelections = lst
    End Sub
End Class

Public Class clsTUSelections
    Public Max1aryCFM As Double

    Public Sub New()

    End Sub
End Class
