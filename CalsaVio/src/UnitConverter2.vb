Imports System.Windows.Data
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Markup

''' <summary>
''' Markup extension that makes every XAML use share one instance, so the converter must hold no
''' per-binding state.
''' </summary>
Public Class UnitConverter2
    Inherits MarkupExtension
    Implements IMultiValueConverter


    ' Declare a private member variable to hold on to an instance of the converter class.
    Private Shared _converter As UnitConverter2 = Nothing

    ' If an instance of the converter has already been created, return it.  
    ' If not, create a new instance, save it, then return it.
    Public Overrides Function ProvideValue(ByVal serviceProvider As IServiceProvider) As Object
        If _converter Is Nothing Then
            _converter = New UnitConverter2()
        End If

        Return _converter
    End Function

    ' This function returns the values unchanged.
    Public Function Convert(ByVal value() As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As CultureInfo) As Object Implements IMultiValueConverter.Convert
        ' The whole array of bound values is returned as received. These checks do not alter it.
        If value Is Nothing = False Then
            If IsDBNull(value) = False Then

            End If
        End If


        Return value
    End Function

    ' This function is not needed in this solution because the underlying value is never changed by the UI.  No action is taken.
    Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As Type, ByVal parameter As Object, ByVal culture As CultureInfo) As Object() Implements IMultiValueConverter.ConvertBack
        Dim doubleValue As String = CStr(value)

        ' DependencyProperty.UnsetValue tells the binding engine not to write a value back to the
        ' source.
        Return {DependencyProperty.UnsetValue}
    End Function

End Class
