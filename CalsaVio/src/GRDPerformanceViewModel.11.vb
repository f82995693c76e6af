Imports SpreadsheetGear
Imports System.IO
Imports System.Windows.Data
Imports System.Xml.Serialization
Imports GalaSoft.MvvmLight.Command

Imports System.Data.SqlClient

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase

#Region "class variables"
#Region "controls"
#End Region

#End Region

#Region "Methods"


    Public Function GetThrowMultiplier() As Double
        Dim d As Double = 1
        Dim dTempFactor As Double = 0
        ' The TRV value of 0.8 is replaced, not combined, by any model-specific multiplier
        ' assigned below.
        If Me.HasTRV Then
            d = 0.8
        End If
        Dim sCorePattern As String = Globals.SafeGet(Me.CorePattern, "").ToUpper

        If Me.ModelType = "LINEAR SLOT" Then
            If Me.FloModel = "PJ" Then
                'special multipliers for PowerJet model - double slot
                If Me.JetType = "S" Then
                    d = 1.43
                End If
            Else
                If sCorePattern = "H" AndAlso Me.JetType = "F" Then
                    d = 0.71
                ElseIf sCorePattern = "V" AndAlso Me.JetType = "S" Then
                    d = 1.43
                End If
            End If

            ' The temperature-difference factor multiplies whatever multiplier has been chosen so
            ' far, and applies only to vertical patterns.
            If sCorePattern = "V" Then
                'apply temp diff correction factor for slot vertical throws ONLY (loaded from table)
                dTempFactor = Calculators.CalcTempDifferenceFactor_LinearSlot(Me.TempDiff)
                d = d * dTempFactor
            End If

        ElseIf Me.ModelType = "LINEAR BAR" Then
            If Me.JetType = "F" Then
                d = 0.71
            ElseIf Me.JetType = "S" AndAlso sCorePattern = "FSILL" Then
                d = 0.79
            End If
        ElseIf Me.ModelType = "CIRCULAR" Then
            If sCorePattern = "H" AndAlso Me.JetType = "F" Then
                d = 0.71
            End If
            If sCorePattern = "V" Then
                dTempFactor = Calculators.CalcTempDifferenceFactor_Circular(Me.TempDiff)
                d = d * dTempFactor
            End If
        End If

        Return d
    End Function

    Private Sub CalculateThrowDistances(ByVal clsThrowCalc As GRDThrowCalculator, ByVal inputs As GRDCalculationInputs, ByVal nCFM As Integer, ByVal dCoreArea As Double, ByVal dThrowMx As Double, ByVal dCoreWidthDiff As Double, ByVal dCoreHeightDiff As Double)
        'original CFM passed in
        Dim nNormalizedCFM As Integer = nCFM

        'pass in the original active length
        Dim dActiveLength As Double = inputs.ActiveLength

        'throw calculation
        Select Case inputs.ThrowType

            Case "1"
                clsThrowCalc.CalculateThrows1_Regular(nCFM, dCoreArea, inputs.dWidth, inputs.dHeight, dThrowMx)
            Case "2", "3"
                clsThrowCalc.CalculateThrows2_LaminarFlow(nNormalizedCFM, CInt(inputs.ThrowType), inputs.dWidth, inputs.dHeight, dThrowMx)
            Case "4"
                nNormalizedCFM = CalcNormalizedThrowCFMFromPattern(nCFM)
                clsThrowCalc.CalculateThrows1_Regular(nNormalizedCFM, dCoreArea, inputs.dWidth, inputs.dHeight, dThrowMx)

            Case "5"
                'original active length
                Dim dTotalCoreWidth As Double = inputs.dWidth
                ' nNormalizedCFM is still the unmodified CFM at this point.
                clsThrowCalc.CalculateThrows5_SCD(nNormalizedCFM, dTotalCoreWidth, dThrowMx)

            Case "6"
                'modified active length
                If dActiveLength > inputs.MaxActiveLength Then
                    dActiveLength = inputs.MaxActiveLength
                    ' Flow is scaled down with the clamped length, e.g. ActiveLength 10,
                    ' MaxActiveLength 6 and 500 CFM give 300 CFM over 6.
                    nNormalizedCFM = CInt(inputs.MaxActiveLength / inputs.ActiveLength * nCFM)
                End If
                clsThrowCalc.CalculateThrows6_LinearSlotDF(nNormalizedCFM, dActiveLength, dThrowMx)

            Case "7"           'linear slot throw
                If dActiveLength > inputs.MaxActiveLength Then
                    dActiveLength = inputs.MaxActiveLength
                    nNormalizedCFM = CInt(inputs.MaxActiveLength / inputs.ActiveLength * nCFM)
                    ' The core area is recalculated for the clamped length so that area and CFM
                    ' stay consistent.
                    dCoreArea = Me.CalculateCoreArea(dActiveLength, inputs.dHeight, dCoreWidthDiff, dCoreHeightDiff, inputs)
                End If
                ' The active length, not the face width, is passed as the width here.
                clsThrowCalc.CalculateThrows1_Regular(nNormalizedCFM, dCoreArea, dActiveLength, inputs.dHeight, dThrowMx)

            Case "8"
                'special throws for flo model SV432 - normalized Cfm based on number of throws in a pattern
                nNormalizedCFM = CalcNormalizedThrowCFMFromPattern(nCFM)
                'applies to SV432 only
                clsThrowCalc.CalculateThrows1_Regular(nNormalizedCFM, dCoreArea, inputs.dWidth, inputs.dHeight, dThrowMx)

            Case "9"
                clsThrowCalc.CalculateThrows9_DJSeries(nNormalizedCFM, dThrowMx)

            Case "10"
                ' Only a quarter of the CFM is used for these throws.
                clsThrowCalc.CalculateThrows1_Regular(nCFM / 4, dCoreArea, inputs.dWidth, inputs.dHeight, dThrowMx)

            Case Else
                clsThrowCalc.CalculateThrows1_Regular(nCFM, dCoreArea, inputs.dWidth, inputs.dHeight, dThrowMx)
        End Select
    End Sub

    Private Function CalcNormalizedThrowCFMFromPattern(ByVal nCFM As Integer) As Integer
        'calculate CFM to use for throw - take into account core pattern type
        Dim nPatternTypeCount As Integer = 1
        Dim nNormalizedCFM As Integer = nCFM

        If Not String.IsNullOrEmpty(Me.FloModel) Then
            ' SV432 supply takes its pattern count from the selected core pattern's ExtraField2; a
            ' count below 1 is ignored and the count stays 1.
            If Me.FloModel.Contains("SV432") AndAlso Me.UnitApplication = "SUPPLY" Then
                Dim nCnt As Integer = Globals.SafeGetInt(Me.GetDataValueFromCombo(cboCorePattern, "ExtraField2"), 1)
                If nCnt >= 1 Then
                    nPatternTypeCount = nCnt
                End If
            Else
                ' For perforated supply the core pattern value itself is the count, and a
                ' non-numeric pattern counts as 1.
                If Me.ModelType = "PERF SUPPLY" Then
                    nPatternTypeCount = Globals.SafeGetInt(Me.CorePattern, 1)
                End If
            End If
        End If

        ' CFM is split evenly across the throws in the pattern, e.g. 600 CFM with a count of 4
        ' gives 150; CInt rounds, so 500 with 3 gives 167.
        If nPatternTypeCount > 1 Then
            nNormalizedCFM = CInt(nCFM / nPatternTypeCount)
        End If

        Return nNormalizedCFM
    End Function

    Private Function GetNeckAreaFromPlenumInletSize(sInletDiameter As String) As String
        'get neck area property based on the plenum inlet size combo selection
        Dim sNeckArea As String = ExtractBoundColumnFromCombobox(cboPlenumInletSize, sInletDiameter, "Code", "ExtraField1")
        Return sNeckArea
    End Function

    Public Function CalcNC_Default(ByVal NCCalcType As String, ByVal nCFM As Integer, ByVal dNCSlope As Double, ByVal dNCIntercept As Double, ByVal dCoreVelocity As Double, ByVal dCoreArea As Double, ByVal dCoreAreaRef As Double) As Double
        Dim dNC As Double = 0
        Dim dNCAdd As Double = 0

        Select Case NCCalcType
            Case "1"
                'cfm-based calculation
                dNC = Calculators.CalcNCFromNCSlopeAndCFM(dNCSlope, dNCIntercept, nCFM)
            Case "2"
                'CFM-based plus throw velocity & core area
                dNC = Calculators.CalcNCFromNCSlopeAndCoreVelocity(dNCSlope, dNCIntercept, dCoreVelocity, dCoreArea, dCoreAreaRef)
            Case "3"
                If HasOBDamper Then
                    'apply NC addition of 4 for OB damper
                    dNCAdd = dNCAdd + 4.0
                End If

                'cfm-based calculation
                dNC = Calculators.CalcNCFromNCSlopeAndCFM(dNCSlope, dNCIntercept, nCFM)
            Case "4"
                'FEAT-10
                'need to calc NC based on 1/4 CFM, then add 4 dB for OB damper
                'then need to add 10*log (1/4) to the dB level
                Dim nLocalCFM As Double = nCFM / 4.0
                Dim dNCAtQuarterCFM As Double = Calculators.CalcNCFromNCSlopeAndCFM(dNCSlope, dNCIntercept, nLocalCFM)
                ' The OB damper addition is made to the quarter-CFM NC before it is adjusted, so
                ' the adjustment is also applied to those 4 dB.
                If HasOBDamper Then
                    'apply NC addition of 4 for OB damper
                    dNCAtQuarterCFM = dNCAtQuarterCFM + 4.0
                End If

                dNC = Calculators.CalcAdjustedNCFromSlopeAndCFM(nCFM, dNCAtQuarterCFM, Globals.SafeGetDbl(Me.MountHeight, 0))
            Case Else
                ' Without a core area the velocity-based calculation is not used, and NC falls
                ' back to CFM alone.
                If dCoreArea > 0.0 Then
                    'cfm-based plus throw velocity core area (this one should be default)
                    dNC = Calculators.CalcNCFromNCSlopeAndCoreVelocity(dNCSlope, dNCIntercept, dCoreVelocity, dCoreArea, dCoreAreaRef)
                Else
                    'cfm based only
                    dNC = Calculators.CalcNCFromNCSlopeAndCFM(dNCSlope, dNCIntercept, nCFM)
                End If
        End Select

        ' The TRV addition applies to every calculation type, on top of any OB damper addition.
        If Me.HasTRV Then
            'apply TRV Nc addition of 6.0 if TRV option is selected
            dNCAdd = dNCAdd + 6.0
            ProgramTracer.TraceOut("TRV NC ADD: 6")
        End If

        'add in Nc additions
        dNC = dNC + dNCAdd

        ProgramTracer.TraceOut("NC: " & dNC)

        Return dNC
    End Function

    Public Function CalcNC_Linear(ByVal nCFM As Integer, ByVal dNCSlope As Double, ByVal dNCIntercept As Double, ByVal dCoreVelocity As Double, ByVal dCoreArea As Double, ByVal dCoreAreaRef As Double, ByVal dCFMPerFootSlot As Double, ByVal dSlotArea As Double, ByVal dPlenumArea As Double) As Double
        ' use 2.0 dB plenum correction factor (11/01/06)
        Dim dNCPlenumCorrection As Double = 2.0
        Dim dNC As Double = 0.0

        'use linear slot NC calculations
        If Me.ModelType = "LINEAR SLOT" Then
            dNC = Calculators.CalcNCFromNCSlopeAndSlotVelocity(dNCSlope, dNCIntercept, dCFMPerFootSlot, dSlotArea)

            'apply Nc addition for plenum velocity
            If dPlenumArea > 0.0 Then
                Dim dPlenumVelocity As Double = nCFM / dPlenumArea
                ' With 300 CFM and a plenum area of 0.5, the velocity is 600, which gives 0.002 *
                ' 600 + 2.0 = 3.2.
                Dim dNCPlenumAdd As Double = 0.002 * dPlenumVelocity + dNCPlenumCorrection
                ' Rounding is to one decimal, with midpoints away from zero.
                dNCPlenumAdd = Convert.ToDouble(Decimal.Round(CDec(dNCPlenumAdd), 1, System.MidpointRounding.AwayFromZero))
                ' Only a positive addition is applied.
                If dNCPlenumAdd > 0 Then
                    dNC = dNC + dNCPlenumAdd
                End If
            End If
        ElseIf Me.ModelType = "LINEAR BAR" Then
            'for linear bar, use straight NC calculations
            dNC = Calculators.CalcNCFromNCSlopeAndCoreVelocity(dNCSlope, dNCIntercept, dCoreVelocity, dCoreArea, dCoreAreaRef)
        End If

        Return dNC
    End Function

    Public Function CalcNC_WithOB(ByVal dr As dsCalcOutput.GRDOutputRow, aOBLw As ArrayList, aLw As ArrayList, aDeflectionAngleLw As ArrayList, dDeflectionAngle As Double, bHasDamper As Boolean) As Double
        Dim dNC As Double = 0.0

        '06-21-07
        'save 2-7 OB columns to OB sound power and attenuation arrays
        'result: OB2-7 columns will display sound power
        '        L (oct band 2-7) columns will show sound power minus attenuation
        '07/09/07 mod - don't save actual OB values to database tables or display - just L values (def. angle must have L values also since all factored in)

        'get the OB sound power levels into an array.  
        'These OB levels will be used to calculate noise levels and NC for the selected model and user-selected (or default) atten
        'The OB sound power values will be stored in the database and displayed in UI - but are not used for the lookup

        'add deflection angle correction factors to OB Lw if applicable
        If (bHasDamper AndAlso Calculators.IsValidLwArray(aOBLw)) Then
            ProgramTracer.TraceOut("OB SOUND POWER ADDS: " & Calculators.ArrayToString(aOBLw))
            aLw = Calculators.AddPowerLevels(aLw, aOBLw)
        End If

        'put defl angle corrections into OB(0)
        If (dDeflectionAngle <> 0) Then
            ProgramTracer.TraceOut("Defl. Angle SOUND POWER ADDS: " & Calculators.ArrayToString(aDeflectionAngleLw))
            aLw = Calculators.AddPowerLevels(aLw, aDeflectionAngleLw)
        End If

        ProgramTracer.TraceOut("TOTAL SOUND POWER LEVELS (BEFORE ATTEN): " & Calculators.ArrayToString(aLw))

        'use smallest value out of OB(1) and OB(2)-OB(7),  plus deflection angle corrections for NC
        'this takes into account the sound power levels added by the TRV and OB damper
        'set Sound Power values on output table
        dr("OB2") = Decimal.Round(CDec(aLw(0)), 0, System.MidpointRounding.AwayFromZero)
        dr("OB3") = Decimal.Round(CDec(aLw(1)), 0, System.MidpointRounding.AwayFromZero)
        dr("OB4") = Decimal.Round(CDec(aLw(2)), 0, System.MidpointRounding.AwayFromZero)
        dr("OB5") = Decimal.Round(CDec(aLw(3)), 0, System.MidpointRounding.AwayFromZero)
        dr("OB6") = Decimal.Round(CDec(aLw(4)), 0, System.MidpointRounding.AwayFromZero)
        dr("OB7") = Decimal.Round(CDec(aLw(5)), 0, System.MidpointRounding.AwayFromZero)

        'set AttArray for the NC computations
        'set array to default attenuation read from product file
        'Note that default atten can be updated in product file to suit your needs.
        'no longer attens down - will use OB by band columns on output
        Me.AttArray = New ArrayList(6)
        Me.AttArray.Add(Globals.gCurrentProject.Defaults.OB2)
        Me.AttArray.Add(Globals.gCurrentProject.Defaults.OB3)
        Me.AttArray.Add(Globals.gCurrentProject.Defaults.OB4)
        Me.AttArray.Add(Globals.gCurrentProject.Defaults.OB5)
        Me.AttArray.Add(Globals.gCurrentProject.Defaults.OB6)
        Me.AttArray.Add(Globals.gCurrentProject.Defaults.OB7)

        'debugging stuff
        ProgramTracer.TraceOut("ATTENUATION APPLIED: " & Calculators.ArrayToString(Me.AttArray))

        'if arguments are (aLw, AttArray) this calculates L-Atten
        'remember L-atten at 2-7 only and decremented by normal distribution
        'L(1) value is only used to calc L(A).  For now set = to OB1

        'if defl. angle < 0, then take min(OB1, OB2 - atten2, OB3 - atten3......)
        Dim sNCBand As String = ""
        ' The governing band is returned through sNCBand but is not used here.
        dNC = Calculators.CalcNCGRD(aLw, Me.AttArray, sNCBand)

        Return dNC
    End Function

    Public Sub CalcADPI(ByVal clcADPI As ADPICalculator, ByVal GRDThrowCalc As GRDThrowCalculator, ByVal nCFM As Integer)
        'calculate ADPI if enabled and supported
        If Me.ADPIEnabled AndAlso clcADPI.Initialized Then
            'calcuate ADPI if mode and load are selected
            Dim bCoolLoadOK As Boolean = False
            Dim bHeatLoadOK As Boolean = False
            ' A mode counts only if its load parses to a value above zero; a non-numeric load is
            ' treated as 0.
            If Me.CoolModeChecked AndAlso Globals.SafeGetDbl(Me.CoolingLoad, 0) > 0 Then
                bCoolLoadOK = True
            End If

            If Me.HeatModeChecked AndAlso Globals.SafeGetDbl(Me.HeatingLoad, 0) > 0 Then
                bHeatLoadOK = True
            End If

            clcADPI.CalculateADPI(GRDThrowCalc, nCFM, bHeatLoadOK, bCoolLoadOK)
        End If
    End Sub

    Public Sub SetWidthAndHeightFromFaceSize(ByVal sFaceSize As String)
        'set the width and the height based on the face size
        Select Case sFaceSize
            Case "1212"
                Width = CStr(12)
                Height = CStr(12)
            Case "1224"
                Width = CStr(12)
                Height = CStr(24)
            Case "1616"
                Width = CStr(16)
                Height = CStr(16)
            Case "2020"
                Width = CStr(20)
                Height = CStr(20)
            Case "2424"
                Width = CStr(24)
                Height = CStr(24)
            Case "2448"
                Width = CStr(24)
                Height = CStr(48)
            Case "3030"
                Width = CStr(30)
                Height = CStr(30)
        End Select
    End Sub

    Public Function ConvertFaceSizeCodeToText(ByVal sSize As String) As String
        'convert face size value from code to text - need to insert " x "

        Dim sFaceSize As String = sSize       'default

        ' Only four-character codes are split, e.g. "1224" becomes "12 x 24"; any other value is
        ' returned as given.
        If sSize <> String.Empty AndAlso sSize.Length = 4 Then
            sFaceSize = sSize.Substring(0, 2) & " x " & sSize.Substring(2, 2)
        End If

        Return sFaceSize
    End Function

    Public Function ConvertFaceSizeTextToCode(ByVal sSize As String) As String
        'convert face size from text to code: 12 x 24 to 1224 -- strip out  " x "
        Dim sFaceSize As String = sSize

        If sSize <> String.Empty Then
            ' All spaces and lowercase "x" are removed, so "12 x 24" becomes "1224"; an uppercase
            ' "X" is kept.
            sFaceSize = sSize.Replace(" ", "").Replace("x", "")
        End If

        Return sFaceSize
    End Function

    'look up the row whose input column matches the value - return the output column value
    Public Function ExtractBoundColumnFromCombobox(ByVal cbo As System.Windows.Controls.ComboBox, ByVal sInput As String, ByVal sInColumn As String, ByVal sOutColumn As String) As String
        Dim retval As String = String.Empty

        If Not String.IsNullOrEmpty(sInput) AndAlso cbo IsNot Nothing Then
            ' The combo's ItemsSource must be a BindingListCollectionView over a DataView, or the
            ' casts throw.
            Dim dt As DataTable = DirectCast(DirectCast(cbo.ItemsSource, BindingListCollectionView).SourceCollection, DataView).ToTable
            If dt.Columns.Contains(sInColumn) AndAlso dt.Columns.Contains(sOutColumn) Then
                ' The first matching row wins, and the match is case-sensitive; the result is
                ' empty if no row matches or a column is missing.
                For Each dr As DataRow In dt.Rows
                    If Globals.SafeGet(dr(sInColumn), "") = sInput Then
                        retval = Globals.SafeGet(dr(sOutColumn), "")
                        Exit For
                    End If
                Next
            End If
        End If

        Return retval
    End Function

    Public Function GetSlotWidthFromCode(ByVal sWidthCode As String) As String
        'get slot width value
        Dim dWidth As String = ExtractBoundColumnFromCombobox(cboSlotWidth, sWidthCode, "Code", "ExtraField1")

        Return dWidth
    End Function

#End Region

End Class
