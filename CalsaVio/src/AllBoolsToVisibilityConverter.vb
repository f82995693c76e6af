Imports System.Globalization

''' <summary>
''' Visible when every bound value is True, else Collapsed.
''' </summary>
Public Class AllBoolsToVisibilityConverter
    Implements IMultiValueConverter

    ''' <summary>
    ''' Combines several bound values into Visible only when each one is a Boolean True, and
    ''' Collapsed as soon as any is not.
    ''' </summary>
    Public Function Convert(values() As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IMultiValueConverter.Convert
        For Each value As Object In values
            ' Null, DependencyProperty.UnsetValue or the string "True" collapse here just like
            ' False.
            If Not (TypeOf value Is Boolean AndAlso CBool(value)) Then Return Visibility.Collapsed
        Next
        ' An empty values array also gives Visible.
        Return Visibility.Visible
    End Function

    Public Function ConvertBack(value As Object, targetTypes() As Type, parameter As Object, culture As CultureInfo) As Object() Implements IMultiValueConverter.ConvertBack
        ' Binding through this converter must stay one-way.
        Throw New NotSupportedException()
    End Function
End Class
