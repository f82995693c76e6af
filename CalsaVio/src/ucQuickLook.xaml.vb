''' <summary>
''' Holds the quick-look control's state: a SpreadsheetGear range-change handler that starts as
''' Nothing, a grid whose events can be handled through WithEvents, and a RowSelected event that
''' reports a row and a selection number.
''' </summary>
Public Class ucQuickLook
    Private RH As SpreadsheetGear.IRangeChangeHandler = Nothing
    Public COmboTypeIndex As Integer

    Public WithEvents xgrid As SADataGrid

    Public Event RowSelected(ByVal Row As Integer, ByVal Selection As Integer)
    Private strCFM As String = ""


End Class

''' <summary>
''' Grid cell type codes, numbered 0 to 3.
''' </summary>
Public Class FlexGridCellTypeEnum
    Public Const FG_MainGrid_U As Integer = 0
    Public Const FG_MainGrid_C As Integer = 1
    Public Const FG_MainGridEL As Integer = 2
    Public Const FG_Defaults As Integer = 3
End Class

Public Class FlexGridCellUserFormatType
    Public Const FM_TextBox As Integer = 0
    Public Const FM_ComboBox As Integer = 1
    Public Const FM_CheckBox As Integer = 2
    Public Const FM_DropDown As Integer = 3
End Class
