''' <summary>
''' Splits setup into registering command handlers and registering message handlers.
''' </summary>
Public Interface IMessageReceiver
    Sub RegisterCommandHandlers()
    Sub RegisterMessageHandlers()
End Interface
