''' <summary>
''' The locator that the help and cross-reference views declare as a resource for the designer; each
''' view takes its view model from a resource of its own, so the locator hands out none.
''' </summary>
Public Class ViewModelLocator
End Class
