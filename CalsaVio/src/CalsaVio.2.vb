' Declares shared enumerations: comparison operators, chart sources, view add/delete actions, and
' the TUPanel sound and coil panels.
Imports GalaSoft.MvvmLight

Public Enum ComparisonOperators
    EQ
    GT
    GTE
    LT
    LTE
End Enum
Public Enum ChartSources
    SelectionScreen
    AutoResultsGrid
End Enum
Public Enum ViewAction
    DoNothing
    AddView
    DeleteView
End Enum
Public Enum TUPanel
    SOUND
    ELECTRIC_COIL
    HOT_WATER_COIL
    COOLING_COIL
End Enum
