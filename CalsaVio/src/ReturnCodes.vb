''' <summary>
''' Two result states; the exporter's message field starts from OK's name.
''' </summary>
Friend Enum ReturnCodes As Integer
    OK
    ErrorOccurred
End Enum
