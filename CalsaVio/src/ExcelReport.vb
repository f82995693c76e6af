' Declares the ExcelReport class, with no members of its own.
Imports SpreadsheetGear

Public Class ExcelReport

End Class
