''' <summary>
''' The limits of the auto selection (TUPerformanceViewModel.AutoSelection_Changed shows this panel);
''' the auto engine reads them through TUCalculatorEx.SaveLineItemSettings.
''' </summary>
Public Class ucTUAutoSettings

End Class
