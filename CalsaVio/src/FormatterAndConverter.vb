' Turns raw schedule values into display strings using per-field metadata loaded from the
' ScheduleFields table in the constructor. FormatValue first asks the shared MyMetaData object to
' load the entry for a field and schedule type. It then reads that entry's data type, conversion
' formula, dash threshold and format strings, so each call overwrites what the previous call
' loaded. The shared Format_INWC_Pressure overloads format pressures without using that metadata.
Imports NCalc
Imports System.Windows.Controls

Public Class FormatterAndConverter

    ''' <summary>
    ''' Fills the ScheduleFields table once and hands it to the metadata object that every
    ''' FormatValue call reads from.
    ''' </summary>
    Sub New()
        Dim mTableAdapter As New ScheduleFieldsDatasetTableAdapters.ScheduleFieldsTableAdapter
        Dim mDataSet As New ScheduleFieldsDataset
        mTableAdapter.Fill(mDataSet.ScheduleFields)
        MyMetaData = New ScheduleFieldMetaData(mDataSet.ScheduleFields)
    End Sub

    Public Property MyMetaData As ScheduleFieldMetaData


    Public Function FormatValue(val As Object, field As String, metric As Boolean, sSchType As String) As String


        ' Loads the matching entry into MyMetaData's properties; every check below reads that
        ' state, so this call must come first.
        MyMetaData.GetMetaData(field, sSchType)

        ' An empty FieldName signals no match.
        If (MyMetaData.FieldName = "") Then
            'cannot find meta data return value whatever it is
            Return val
        End If

        Dim returnString As String = ""

        If MyMetaData.DataType = "NUMBER" Then
            ' Non-numeric text in a NUMBER field is passed through as-is.
            If Not IsNumeric(val) Then
                returnString = val
            Else

                Dim valNumber As Double = val


                If metric Then

                    If Not MyMetaData.ImperialToMetricFormula = "" Then
                        ' The formula is an NCalc expression in x, the imperial value; for
                        ' example, a formula such as x * 25.4 turns 2 into 50.8.
                        Dim Expr As Expression = _
                          New Expression(MyMetaData.ImperialToMetricFormula, EvaluateOptions.IgnoreCase)

                        Expr.Parameters("x") = CDbl(valNumber)
                        valNumber = Expr.Evaluate
                    End If

                End If
                ' For field PS on GRD schedules, values from 0 (inclusive) up to 0.01 show as
                ' 0.01, and values between -0.01 and 0 show as -0.01, both with the imperial
                ' format even when metric is set; for example, 0.004 gives 0.01. This branch never
                ' applies the dash threshold.
                If UCase(field) = "PS" AndAlso sSchType = "GRD" Then
                    Const oneHundredth As Decimal = 0.01D
                    Const minusOneHundredth As Decimal = -0.01D
                    Dim oneConverter As New Decimal(valNumber)


                    If oneConverter >= 0 AndAlso oneConverter < oneHundredth Then
                        returnString = oneHundredth.ToString(MyMetaData.StringFormatImperial)

                    ElseIf oneConverter < 0 AndAlso oneConverter > minusOneHundredth Then
                        returnString = minusOneHundredth.ToString(MyMetaData.StringFormatImperial)
                    ElseIf metric Then
                        returnString = valNumber.ToString(MyMetaData.StringFormatMetric)
                    Else
                        returnString = valNumber.ToString(MyMetaData.StringFormatImperial)
                    End If
                ElseIf valNumber <= MyMetaData.DashThreshold Then
                    returnString = MyMetaData.DashOutput
                ElseIf metric Then
                    returnString = valNumber.ToString(MyMetaData.StringFormatMetric)
                Else
                    returnString = valNumber.ToString(MyMetaData.StringFormatImperial)
                End If
            End If
        Else
            returnString = val
        End If

        Return returnString
    End Function


    ''' <summary>
    ''' Formats to two decimals and drops the leading zero: 0.5 gives .50, -0.25 gives -.25, and 1.5
    ''' stays 1.50. Exactly zero stays 0.00 unless bReturnEmptyIfZero is set, while a tiny nonzero
    ''' value like 0.001 still yields .00.
    ''' </summary>
    Public Shared Function Format_INWC_Pressure(value As Double, Optional bReturnEmptyIfZero As Boolean = False) As String
        Dim str = value.ToString("F2")

        If value <> 0.0 Then
            If str.StartsWith("0.") Then
                str = str.Substring(1)
            ElseIf str.StartsWith("-0.") Then
                str = "-." & str.Substring(3)
            End If
        ElseIf (bReturnEmptyIfZero) Then
            Return String.Empty
        End If

        Return str
    End Function
    ''' <summary>
    ''' Converts the text with Globals.SafeGetDbl, passing 0.0 as its second argument, then applies
    ''' the numeric overload.
    ''' </summary>
    Public Shared Function Format_INWC_Pressure(strvalue As String, Optional bReturnEmptyIfZero As Boolean = False) As String
        Return Format_INWC_Pressure(Globals.SafeGetDbl(strvalue, 0.0), bReturnEmptyIfZero)
    End Function

End Class
