''' <summary>
''' Lets an implementer ask to be closed by raising the parameterless RequestClose event.
''' </summary>
Public Interface ICloseable
    Event RequestClose()
End Interface
