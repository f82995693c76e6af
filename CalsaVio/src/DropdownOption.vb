''' <summary>
''' Plain holder pairing an integer ID with description and tag text.
''' </summary>
Public Class DropdownOption

    Public Property ID As Integer
    Public Property Description As String
    Public Property Tag As String

End Class
