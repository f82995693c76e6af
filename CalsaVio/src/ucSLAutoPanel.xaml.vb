''' <summary>
''' Declares a code-behind class with no members of its own.
''' </summary>
Public Class ucSLAutoPanel

End Class
