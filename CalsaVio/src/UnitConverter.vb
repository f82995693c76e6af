Imports System
Imports System.Windows
Imports System.Windows.Data
Imports System.Globalization
Imports NCalc

''' <summary>这个类供数据绑定转换单位用，View中的单位仅用于显示，内部的所有计算均用SI单位体系进行，输出时再转换</summary>
Public Class UnitConverter
    Implements IValueConverter

    ''' <summary>
    ''' Formats numeric values for display using the field metadata passed to the constructor.
    ''' Values at or below the metadata's dash threshold are shown as its dash output. Otherwise, a
    ''' non-empty string parameter is evaluated with NCalc as a formula of x and returned as a
    ''' Double. Converting back never updates the source.
    ''' </summary>
    Public Sub New(md As ScheduleFieldMetaData)
        Me.MyMetaData = md
    End Sub

#Region "属性"
    ''' <summary>
    ''' When this is Nothing, the dash check is skipped and only the formula step applies.
    ''' </summary>
    Public Property MyMetaData As ScheduleFieldMetaData

#End Region
    Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
        ' Null and DBNull pass through before any numeric test.
        If value Is Nothing OrElse IsDBNull(value) Then
            Return value
        ElseIf Me.MyMetaData IsNot Nothing AndAlso IsNumeric(value) AndAlso CDbl(value) <= Me.MyMetaData.DashThreshold Then
            ' With a threshold of 0, the values 0 and -3 show the dash even when a formula is
            ' supplied.
            Return Me.MyMetaData.DashOutput
        ElseIf parameter IsNot Nothing AndAlso Not IsDBNull(parameter) AndAlso parameter.GetType Is GetType(String) Then
            ' An empty formula or non-numeric text returns the value unchanged.
            If CStr(parameter) <> "" AndAlso IsNumeric(value) Then
                Dim expr As NCalc.Expression = New NCalc.Expression(CStr(parameter), EvaluateOptions.IgnoreCase)
                ' The formula refers to the value as x, so "x*1000" turns 0.5 into 500.
                expr.Parameters.Add("x", CDbl(value))
                Return CDbl(expr.Evaluate())
            Else
                Return value
            End If
        Else
            ' A parameter that is not a string is ignored.
            Return value
        End If
    End Function

    Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
        Dim a As String = CStr(value)
        ' UnsetValue makes the binding leave the source value unchanged.
        Return DependencyProperty.UnsetValue
    End Function
End Class
