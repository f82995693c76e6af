'''<summary>
'''Message carrying updated data about GRD family selection
'''Handled by e.g. GRD Family combobox - FamilyCodeViewModel
'''</summary>
Public Class GRDFamilyCodeChangedMessage

    ''' <summary>
    ''' Stored unchecked from the constructor, so it may be Nothing.
    ''' </summary>
    Public SelectedFamily As String

    Public Sub New(ByVal sType As String)
        SelectedFamily = sType
    End Sub
End Class
