' Maps 3PD face and size codes to width, height and inlet diameter, copies grille throw and ADPI
' results into a dsCalcOutput.GRDOutputRow, and sets the header labels that go with those results.
' The two result methods follow the same path. They write each calculator value into the row,
' leaving a blank where the value falls short of its test. They then send a message with per-set
' flags through the MvvmLight default Messenger. Label text is read from the current project's
' defaults, and GetLabel picks metric or imperial text from the same project's IsMetric setting.
' The sound chart properties hold the chart and redraw it when its visibility changes to Visible.
Imports SpreadsheetGear
Imports SpreadsheetGear.Drawing
Imports SpreadsheetGear.Charts
Imports SpreadsheetGear.Drawing.Image
Imports GalaSoft.MvvmLight.Messaging
Imports System.Windows
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase

#Region "Methods"

    ''' <summary>
    ''' Only acts when FloModel is "3PD". For face "2424" the ExtraInputParam1 code picks the size.
    ''' A code ending in R gives a round inlet, with Width and InletDiameter equal and Height 0. An
    ''' "NxN" code gives Width = Height = N with InletDiameter 0. For example "12R" gives 12, 0, 12
    ''' and "12x12" gives 12, 12, 0. A code not in the list leaves all three properties unchanged.
    ''' </summary>
    Public Sub SetDimensionsFor3PD(sFace As String)
        If FloModel = "3PD" Then

            If sFace = "2424" Then 'Face size 22"x22"
                Select Case ExtraInputParam1
                    Case "6R"
                        Width = 6
                        Height = 0
                        InletDiameter = 6
                    Case "7R"
                        Width = 7
                        Height = 0
                        InletDiameter = 7
                    Case "8R"
                        Width = 8
                        Height = 0
                        InletDiameter = 8
                    Case "9R"
                        Width = 9
                        Height = 0
                        InletDiameter = 9
                    Case "10R"
                        Width = 10
                        Height = 0
                        InletDiameter = 10
                    Case "12R"
                        Width = 12
                        Height = 0
                        InletDiameter = 12
                    Case "14R"
                        Width = 14
                        Height = 0
                        InletDiameter = 14
                    Case "16R"
                        Width = 16
                        Height = 0
                        InletDiameter = 16
                    Case "18R"
                        Width = 18
                        Height = 0
                        InletDiameter = 18
                    Case "20R"
                        Width = 20
                        Height = 0
                        InletDiameter = 20
                    Case "22R"
                        Width = 22
                        Height = 0
                        InletDiameter = 22


                    ' Square sizes set InletDiameter to 0, the same value the other-face path
                    ' below gives when Height is not zero.
                    Case "6x6"
                        Width = 6
                        Height = 6
                        InletDiameter = 0
                    Case "8x8"
                        Width = 8
                        Height = 8
                        InletDiameter = 0
                    Case "10x10"
                        Width = 10
                        Height = 10
                        InletDiameter = 0
                    Case "12x12"
                        Width = 12
                        Height = 12
                        InletDiameter = 0
                    Case "14x14"
                        Width = 14
                        Height = 14
                        InletDiameter = 0
                    Case "16x16"
                        Width = 16
                        Height = 16
                        InletDiameter = 0
                    Case "18x18"
                        Width = 18
                        Height = 18
                        InletDiameter = 0
                    Case "20x20"
                        Width = 20
                        Height = 20
                        InletDiameter = 0
                    Case "22x22"
                        Width = 22
                        Height = 22
                        InletDiameter = 0
                End Select
            Else
                ' Other faces derive the inlet from the existing Width and Height, with 0 passed
                ' to SafeGetDbl as the default. A Height reading as zero makes InletDiameter a
                ' copy of the Width text, e.g. Width "10" and Height "0" give InletDiameter "10".
                ' Any other Height gives 0.
                If Globals.SafeGetDbl(Height, 0) = 0 Then
                    InletDiameter = Width.Substring(0)
                Else
                    InletDiameter = 0
                End If
                ' Outside face 2424 the size code is always reset to "-", whether the inlet came
                ' out round or square.
                ExtraInputParam1 = "-"

            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies two sets of throw results, high, medium and low for each, into the output row and
    ''' sets the header labels. Nothing happens when either the calculator or the row is Nothing.
    ''' Otherwise Globals.gCurrentProject must be set, since its Defaults are read without a check.
    ''' </summary>
    Public Sub ShowThrowValues(GRDThrowCalc As GRDThrowCalculator, dr As dsCalcOutput.GRDOutputRow, Optional bShowSummaryOnly As Boolean = True)
        If GRDThrowCalc IsNot Nothing Then

            If dr IsNot Nothing Then
                ' Each throw below MinimumThrow is written as an empty string rather than a
                ' number. For example, with MinimumThrow 3, a Throw1H of 2.5 leaves the cell blank
                ' while a Throw1M of 4 is stored as 4.
                If GRDThrowCalc.Throw1H >= GRDThrowCalc.MinimumThrow Then
                    dr("Throw1H") = GRDThrowCalc.Throw1H
                Else
                    dr("Throw1H") = ""
                End If

                If GRDThrowCalc.Throw1M >= GRDThrowCalc.MinimumThrow Then
                    dr("Throw1M") = GRDThrowCalc.Throw1M
                Else
                    dr("Throw1M") = ""
                End If

                If GRDThrowCalc.Throw1L >= GRDThrowCalc.MinimumThrow Then
                    dr("Throw1L") = GRDThrowCalc.Throw1L
                Else
                    dr("Throw1L") = ""
                End If


                If GRDThrowCalc.Throw2H >= GRDThrowCalc.MinimumThrow Then
                    dr("Throw2H") = GRDThrowCalc.Throw2H
                Else
                    dr("Throw2H") = ""
                End If

                If GRDThrowCalc.Throw2M >= GRDThrowCalc.MinimumThrow Then
                    dr("Throw2M") = GRDThrowCalc.Throw2M
                Else
                    dr("Throw2M") = ""
                End If

                If GRDThrowCalc.Throw2L >= GRDThrowCalc.MinimumThrow Then
                    dr("Throw2L") = GRDThrowCalc.Throw2L
                Else
                    dr("Throw2L") = ""
                End If
                ' The combined text columns are written only when the calculator has text for
                ' them. An empty value leaves whatever the row already held.
                If GRDThrowCalc.Throw1All <> String.Empty Then
                    dr("Throw1All") = GRDThrowCalc.Throw1All.Substring(0)
                End If
                If GRDThrowCalc.Throw2All <> String.Empty Then
                    dr("Throw2All") = GRDThrowCalc.Throw2All.Substring(0)
                End If

                ' A set's flag turns True only when none of its three throws equals -1. bHide3 and
                ' bHide4 keep their starting value of False in this method.
                Dim bHide1 As Boolean = False
                Dim bHide2 As Boolean = False
                Dim bHide3 As Boolean = False
                Dim bHide4 As Boolean = False
                If GRDThrowCalc.Throw1L = -1 Or GRDThrowCalc.Throw1M = -1 Or GRDThrowCalc.Throw1H = -1 Then
                    bHide1 = False
                Else
                    bHide1 = True
                End If

                If GRDThrowCalc.Throw2L = -1 Or GRDThrowCalc.Throw2M = -1 Or GRDThrowCalc.Throw2H = -1 Then
                    bHide2 = False
                Else
                    bHide2 = True
                End If

                ' The label choice depends only on the second set's flag. When any second-set
                ' throw is -1, the labels drop the set number and the second-set labels are not
                ' touched. For example, with high, medium and low defaults of 150, 100 and 50, the
                ' combined header reads "Throw (150-100-50)" and the high one "Throw 150".
                If Not bHide2 Then
                    Throw1AllLabel = String.Format("Throw ({0}-{1}-{2})", Globals.gCurrentProject.Defaults.ThrowHigh, Globals.gCurrentProject.Defaults.ThrowMed, Globals.gCurrentProject.Defaults.ThrowLow)
                    ThrowAllUnitsLabel = "Feet"
                    Throw1HighLabel = "Throw " & Globals.gCurrentProject.Defaults.ThrowHigh
                    Throw1MedLabel = "Throw " & Globals.gCurrentProject.Defaults.ThrowMed
                    Throw1LowLabel = "Throw " & Globals.gCurrentProject.Defaults.ThrowLow


                ElseIf bHide2 And Not bHide3 Then
                    ' With a complete second set, both sets get numbered labels, such as "Throw(1)
                    ' 150" and "Throw(2) (150-100-50)".
                    Throw1HighLabel = "Throw(1) " & Globals.gCurrentProject.Defaults.ThrowHigh
                    Throw1MedLabel = "Throw(1) " & Globals.gCurrentProject.Defaults.ThrowMed
                    Throw1LowLabel = "Throw(1) " & Globals.gCurrentProject.Defaults.ThrowLow
                    Throw1AllLabel = String.Format("Throw(1) ({0}-{1}-{2})", Globals.gCurrentProject.Defaults.ThrowHigh, Globals.gCurrentProject.Defaults.ThrowMed, Globals.gCurrentProject.Defaults.ThrowLow)
                    ThrowAllUnitsLabel = "Feet"
                    Throw2HighLabel = "Throw(2) " & Globals.gCurrentProject.Defaults.ThrowHigh
                    Throw2MedLabel = "Throw(2) " & Globals.gCurrentProject.Defaults.ThrowMed
                    Throw2LowLabel = "Throw(2) " & Globals.gCurrentProject.Defaults.ThrowLow
                    Throw2AllLabel = String.Format("Throw(2) ({0}-{1}-{2})", Globals.gCurrentProject.Defaults.ThrowHigh, Globals.gCurrentProject.Defaults.ThrowMed, Globals.gCurrentProject.Defaults.ThrowLow)
                Else
                    Throw1HighLabel = "Throw(1) " & Globals.gCurrentProject.Defaults.ThrowHigh
                    Throw1MedLabel = "Throw(1) " & Globals.gCurrentProject.Defaults.ThrowMed
                    Throw1LowLabel = "Throw(1) " & Globals.gCurrentProject.Defaults.ThrowLow
                    Throw1AllLabel = String.Format("Throw(1) ({0}-{1}-{2})", Globals.gCurrentProject.Defaults.ThrowHigh, Globals.gCurrentProject.Defaults.ThrowMed, Globals.gCurrentProject.Defaults.ThrowLow)

                    Throw2HighLabel = "Throw(2) " & Globals.gCurrentProject.Defaults.ThrowHigh
                    Throw2MedLabel = "Throw(2) " & Globals.gCurrentProject.Defaults.ThrowMed
                    Throw2LowLabel = "Throw(2) " & Globals.gCurrentProject.Defaults.ThrowLow
                    Throw2AllLabel = String.Format("Throw(2) ({0}-{1}-{2})", Globals.gCurrentProject.Defaults.ThrowHigh, Globals.gCurrentProject.Defaults.ThrowMed, Globals.gCurrentProject.Defaults.ThrowLow)

                    Throw3HighLabel = "Throw(3) " & Globals.gCurrentProject.Defaults.ThrowHigh
                    Throw3MedLabel = "Throw(3) " & Globals.gCurrentProject.Defaults.ThrowMed
                    Throw3LowLabel = "Throw(3) " & Globals.gCurrentProject.Defaults.ThrowLow
                    Throw3AllLabel = String.Format("Throw(3) ({0}-{1}-{2})", Globals.gCurrentProject.Defaults.ThrowHigh, Globals.gCurrentProject.Defaults.ThrowMed, Globals.gCurrentProject.Defaults.ThrowLow)


                    Throw4HighLabel = "Throw(4) " & Globals.gCurrentProject.Defaults.ThrowHigh
                    Throw4MedLabel = "Throw(4) " & Globals.gCurrentProject.Defaults.ThrowMed
                    Throw4LowLabel = "Throw(4) " & Globals.gCurrentProject.Defaults.ThrowLow
                    Throw4Label = String.Format("Throw(4) ({0}-{1}-{2})", Globals.gCurrentProject.Defaults.ThrowHigh, Globals.gCurrentProject.Defaults.ThrowMed, Globals.gCurrentProject.Defaults.ThrowLow)

                End If

                ' The same four flags are sent either way. bShowSummaryOnly only swaps the last
                ' two arguments of HideThrowColumnsMessage: (False, True) for the default of True,
                ' and (True, False) otherwise.
                If bShowSummaryOnly Then
                    Messenger.Default.Send(Of HideThrowColumnsMessage)(New HideThrowColumnsMessage(bHide1, bHide2, bHide3, bHide4, False, True))
                Else
                    Messenger.Default.Send(Of HideThrowColumnsMessage)(New HideThrowColumnsMessage(bHide1, bHide2, bHide3, bHide4, True, False))
                End If
            End If 'dr

        End If 'GRDThrowCalc
    End Sub

    ''' <summary>
    ''' Fills the ADPI and T50/L ratio columns of the output row and picks their labels, but only
    ''' when UnitApplication is "SUPPLY". For any other application both flags stay False and the
    ''' row and labels are left as they were. HideADPIColumnsMessage is still sent in that case, as
    ''' long as the calculator and row exist.
    ''' </summary>
    Public Sub AdjustADPIDisplay(clcADPI As ADPICalculator, dr As dsCalcOutput.GRDOutputRow)
        If clcADPI IsNot Nothing Then
            If dr IsNot Nothing Then
                Dim CurrentModel = "GRD"
                Dim bHideADPI1 As Boolean = False
                Dim bHideADPI2 As Boolean = False
                If UnitApplication = "SUPPLY" Then


                    ' A -1 result blanks only the display column, and the raw ADPICool1 column
                    ' keeps its previous value. Stored values are formatted by FormatValue using
                    ' the column name, the project's metric setting and the "GRD" model, so
                    ' gCurrentProject must be set here.
                    If clcADPI.ADPICool1 <> -1 Then 'This means a default value
                        dr("ADPICool1") = clcADPI.ADPICool1
                        dr("ADPICool1Display") = MyFormatterAndConverter.FormatValue(dr("ADPICool1"), "ADPICool1", gCurrentProject.Defaults.IsMetric, CurrentModel)
                    Else
                        dr("ADPICool1Display") = ""
                    End If

                    If clcADPI.ADPIHeat1 <> -1 Then 'This means a default value
                        dr("ADPIHeat1") = clcADPI.ADPIHeat1
                        dr("ADPIHeat1Display") = MyFormatterAndConverter.FormatValue(dr("ADPIHeat1"), "ADPIHeat1", gCurrentProject.Defaults.IsMetric, CurrentModel)
                    Else
                        dr("ADPIHeat1Display") = ""
                    End If

                    If clcADPI.ADPICool2 <> -1 Then 'This means a default value
                        dr("ADPICool2") = clcADPI.ADPICool2
                        dr("ADPICool2Display") = MyFormatterAndConverter.FormatValue(dr("ADPICool2"), "ADPICool2", gCurrentProject.Defaults.IsMetric, CurrentModel)
                    Else
                        dr("ADPICool2Display") = ""
                    End If

                    If clcADPI.ADPIHeat2 <> -1 Then 'This means a default value
                        dr("ADPIHeat2") = clcADPI.ADPIHeat2
                        dr("ADPIHeat2Display") = MyFormatterAndConverter.FormatValue(dr("ADPIHeat2"), "ADPIHeat2", gCurrentProject.Defaults.IsMetric, CurrentModel)
                    Else
                        dr("ADPIHeat2Display") = ""
                    End If

                    ' Ratios have no separate display column, so a -1 ratio blanks the value
                    ' column itself.
                    If clcADPI.TLRatio1 <> -1 Then
                        dr("TLRatio1") = clcADPI.TLRatio1
                    Else
                        dr("TLRatio1") = ""
                    End If

                    If clcADPI.TLRatio2 <> -1 Then
                        dr("TLRatio2") = clcADPI.TLRatio2
                    Else
                        dr("TLRatio2") = ""
                    End If


                    ' A set's flag is True when either its cooling or its heating ADPI differs
                    ' from -1. For example, ADPICool1 = -1 with ADPIHeat1 = 42 still gives True.
                    If clcADPI.ADPICool1 = -1 AndAlso clcADPI.ADPIHeat1 = -1 Then
                        bHideADPI1 = False
                    Else
                        bHideADPI1 = True

                    End If
                    If clcADPI.ADPICool2 = -1 AndAlso clcADPI.ADPIHeat2 = -1 Then
                        bHideADPI2 = False
                    Else
                        bHideADPI2 = True
                    End If

                    ' When only set 1 has results, it gets unnumbered labels and the set 2 labels
                    ' are cleared. When both sets have results, the labels get "(1)" and "(2)"
                    ' suffixes. When only set 2 or neither has results, no label is changed, so
                    ' earlier labels remain.
                    If bHideADPI1 And Not bHideADPI2 Then ' showing 1
                        ADPI1Label = "ADPI %"
                        ADPI2Label = ""
                        TLRatio1Label = "T50/L"
                        TLRatio2Label = ""


                    ElseIf bHideADPI1 Then 'showing both

                        If bHideADPI2 Then
                            ADPI1Label = "ADPI % (1)"
                            ADPI2Label = "ADPI % (2)"
                            TLRatio1Label = "T50/L (1)"
                            TLRatio2Label = "T50/L (2)"
                        End If

                    End If
                    'showing neither
                End If 'Supply
                Messenger.Default.Send(Of HideADPIColumnsMessage)(New HideADPIColumnsMessage(bHideADPI1, bHideADPI2))
            End If 'dr
        End If 'clcADPI
    End Sub

    ''' <summary>
    ''' Looks up display text for a key in the metric or imperial dictionary, chosen by the current
    ''' project's IsMetric setting. It returns "" when no project is loaded or the key is absent
    ''' from the chosen dictionary. For example, a key present only in the imperial dictionary
    ''' returns "" for a metric project.
    ''' </summary>
    Public Function GetLabel(sLabel As String) As String
        If gCurrentProject IsNot Nothing Then
            If gCurrentProject.Defaults.IsMetric Then
                If MetricLabelDictionary.Keys.Contains(sLabel) Then
                    Return MetricLabelDictionary(sLabel)
                End If
            Else
                If ImperialLabelDictionary.Keys.Contains(sLabel) Then
                    Return ImperialLabelDictionary(sLabel)
                End If
            End If
        End If

        Return ""
    End Function



#End Region
    ''' <summary>
    ''' The field is declared WithEvents, so any Handles clauses on _SoundDataChart follow whichever
    ''' chart the SoundDataChart setter assigns. The setter raises no PropertyChanged.
    ''' </summary>
    Protected WithEvents _SoundDataChart As Chart
    Public Property SoundDataChart() As Chart
        Set(ByVal value As Chart)
            _SoundDataChart = value
        End Set
        Get
            Return _SoundDataChart
        End Get
    End Property


    Public Property SoundChartVisibility() As Visibility
        Get
            Return _SoundChartVisibility
        End Get
        Set(ByVal value As Visibility)
            ' Because of the equality check, setting the same value again neither notifies
            ' bindings nor redraws the chart. The notification is raised before GenerateChart, so
            ' listeners see the new visibility first.
            If _SoundChartVisibility <> value Then
                _SoundChartVisibility = value
                Me.RaisePropertyChanged("SoundChartVisibility")
                ' Row_Selected draws only while the chart is visible, so the current row is drawn
                ' when it is shown.
                If value = Visibility.Visible Then GenerateChart()
            End If

        End Set
    End Property
End Class
