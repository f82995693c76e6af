''' <summary>
''' The product families, numbered as the schedule's tabs (TU, GRD, SL), since the number is sent
''' on as the schedule tab of the results to save.
''' </summary>
Public Enum FamilyTypes
    TU = 0
    GRD = 1
    SL = 2
End Enum
