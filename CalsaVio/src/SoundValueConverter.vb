' Binding converter that passes values through for display unchanged. On the way back it rounds
' numeric input to a whole Decimal.
Option Strict On
Imports System.Globalization
Imports System.Windows.Data
Imports GalaSoft.MvvmLight
Imports SpreadsheetGear

Public Class SoundValueConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
        Return value
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
        Dim nNewValue As Double

        ' Input that does not parse returns Binding.DoNothing, so the source keeps its value. For
        ' example, "12.6" becomes 13, and "12.5" becomes 12 because Decimal.Round rounds halves to
        ' even.
        If Double.TryParse(value.ToString, nNewValue) = False Then
            ConvertBack = Binding.DoNothing
        Else
            ConvertBack = Decimal.Round(CDec(value))
        End If
    End Function
End Class
