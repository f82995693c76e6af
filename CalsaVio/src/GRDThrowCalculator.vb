' Computes air throw distances for grilles and diffusers from coefficients held in a parameter
' DataTable, giving up to two air directions four values each: throws at the project's high,
' medium and low terminal velocities and at a velocity of 50. A caller supplies the table, calls
' one ReInitialize_ variant to load AK, K, multiplier and formula fields from row 0 or from rows
' matched by slot count, then calls the CalculateThrows method for the same product type. Each
' CalculateThrows method derives a per-direction airflow and effective area, feeds them to a
' shared formula function, and rounds the result through FormatThrow. The results stay in public
' fields and in "H-M-L" summary strings, which ResetThrowValues blanks for any direction left
' uncomputed. The K arrays and direction rows are shared state, with index 0 holding direction 1
' and index 1 holding direction 2.
Imports System.Text
Imports NCalc

Public Class GRDThrowCalculator
    Public RatioAK1Core As String 'Ratio Equation for Ak1 (Will multiple by Core Area to get AK1)
    Public RatioAK2Core As String 'Ratio Equation for Ak2 (Will multiple by Core Area to get AK2)
    Public RatioAK3Core As String
    Public RatioAK4Core As String

    Public RatioCFM1 As String 'Ratio Equation for CFM1 (Will multiple CFM1 by this Ratio, to be used with AK1 above)
    Public RatioCFM2 As String 'Ratio Equation for CFM2 (Will multiple CFM2 by this Ratio, to be used with AK2 above)
    Public RatioCFM3 As String
    Public RatioCFM4 As String

    ''' <summary>
    ''' Effective-area values loaded by the ReInitialize methods; the ratio path of
    ''' CalculateThrows1_Regular overwrites AK2 and CalculateThrows9_DJSeries overwrites AK1.
    ''' </summary>
    Public AK1 As Double
    Public AK2 As Double
    Public AK3 As Double
    Public AK4 As Double
    ''' <summary>
    ''' Per-direction airflow written by the CalculateThrows methods as the input airflow times a
    ''' ratio; every ReInitialize zeroes them.
    ''' </summary>
    Public CFM1 As Double
    Public CFM2 As Double
    Public CFM3 As Double
    Public CFM4 As Double
    Public AKBaseMult As Double 'Multiplier for processing regular or Broadcast Throws (in some cases when AK1 is set to 1 in looking up AK value and later AK1 value is set differently for throw calculation.)
    ''' <summary>
    ''' Each ReInitialize reallocates these to two elements, so it must run before any
    ''' CalculateThrows method indexes them.
    ''' </summary>
    Public K2() As Double
    Public K3() As Double
    Public K4() As Double
    ''' <summary>
    ''' Read from the table with a fallback of 1, then multiplied by the caller's extra multiplier
    ''' before it reaches the formula.
    ''' </summary>
    Public ThrowMx1 As Double
    Public ThrowMx2 As Double
    ''' <summary>
    ''' Total slot count; each direction's share of the airflow is its slot count divided by this.
    ''' </summary>
    Public SlotNumber As Integer
    Public SlotsDir1 As Integer
    Public SlotsDir2 As Integer
    ''' <summary>
    ''' Only ReInitialize_SCD allocates this array; the SCD formula multiplies the airflow by it
    ''' when computing outlet velocity.
    ''' </summary>
    Public ExtraInputParam1() As Double
    ''' <summary>
    ''' After a forced reset these hold -1 until computed; FormatThrow never returns less than
    ''' MinimumThrow, which starts at 0.
    ''' </summary>
    Public Throw1H As Double
    Public Throw1M As Double
    Public Throw1L As Double
    Public Throw2H As Double
    Public Throw2M As Double
    Public Throw2L As Double
    Public Throw3H As Double
    Public Throw3M As Double
    Public Throw3L As Double
    Public Throw4H As Double
    Public Throw4M As Double
    Public Throw4L As Double
    ''' <summary>
    ''' Summary text built from the rounded H, M and L values, for example "25-18-12".
    ''' </summary>
    Public Throw1All As String
    Public Throw2All As String
    Public Throw3All As String
    Public Throw4All As String
    ''' <summary>
    ''' Throws computed at a terminal velocity of 50 rather than at a project default.
    ''' </summary>
    Public Throw1_50 As Double
    Public Throw2_50 As Double
    Public Throw3_50 As Double
    Public Throw4_50 As Double
    ''' <summary>
    ''' Set only by CalculateThrows2_LaminarFlow and zeroed by ReInitialize_Regular.
    ''' </summary>
    Public CFMPerSqft As Integer
    ''' <summary>
    ''' A0, B0 and C0 are the laminar formula coefficients; only ReInitialize_Regular loads them,
    ''' from row 0.
    ''' </summary>
    Public A0 As Double
    Public B0 As Double
    Public C0 As Double
    ''' <summary>
    ''' Floor applied by FormatThrow, so negative formula results are shown as this value.
    ''' </summary>
    Public MinimumThrow As Double = 0
    ''' <summary>
    ''' Every ReInitialize and slot calculation reads this table, so it has to be assigned before
    ''' those calls.
    ''' </summary>
    Public TableParams As DataTable = Nothing 'Parameters
    ''' <summary>
    ''' A direction row is set only when exactly one table row matched its slot count, and the slot
    ''' calculations skip a direction whose row is Nothing.
    ''' </summary>
    Private drDirection1 As DataRow = Nothing
    Private drDirection2 As DataRow = Nothing

    ''' <summary>
    ''' TableParams stays Nothing here, so the caller must assign it before calling any ReInitialize
    ''' method.
    ''' </summary>
    Public Sub New()
        ResetThrowValues(True)
    End Sub
    Public Sub New(ByVal params As DataTable)
        TableParams = params
        ResetThrowValues(True)
    End Sub
    ''' <summary>
    ''' A forced reset sets every H, M and L throw to -1, every _50 throw to 0 (which ADPICalculator
    ''' reads as not computed) and blanks every summary string.
    ''' </summary>
    Private Sub ResetThrowValues(Optional ByVal bForceReset As Boolean = False)
        If bForceReset Then
            Throw1H = -1 : Throw1M = -1 : Throw1L = -1
            Throw2H = -1 : Throw2M = -1 : Throw2L = -1
            Throw3H = -1 : Throw3M = -1 : Throw3L = -1
            Throw4H = -1 : Throw4M = -1 : Throw4L = -1
            Throw1_50 = 0 : Throw2_50 = 0 : Throw3_50 = 0 : Throw4_50 = 0
            Throw1All = String.Empty : Throw2All = String.Empty : Throw3All = String.Empty : Throw4All = String.Empty
        Else
            ' A direction's summary string is kept only when all three of its H, M and L throws
            ' were assigned; CalculateThrows methods set all three together, so this mainly blanks
            ' directions that were skipped.
            If Throw1H = -1 OrElse Throw1M = -1 OrElse Throw1L = -1 Then Throw1All = String.Empty
            If Throw2H = -1 OrElse Throw2M = -1 OrElse Throw2L = -1 Then Throw2All = String.Empty
            If Throw3H = -1 OrElse Throw3M = -1 OrElse Throw3L = -1 Then Throw3All = String.Empty
            If Throw4H = -1 OrElse Throw4M = -1 OrElse Throw4L = -1 Then Throw4All = String.Empty
        End If
    End Sub
    ''' <summary>
    ''' Regular setup reads only the first table row and clears all per-run state before loading it.
    ''' </summary>
    Public Sub ReInitialize_Regular()
        If (TableParams.Rows.Count > 0) Then
            AK1 = 0 : AK2 = 0 : AK3 = 0 : AK4 = 0
            CFM1 = 0 : CFM2 = 0 : CFM3 = 0 : CFM4 = 0
            AKBaseMult = 1
            ' ReDim without Preserve gives fresh zeroed arrays, so direction-2 constants from an
            ' earlier linear or SCD setup do not survive; only index 0 is filled here.
            ReDim K2(1), K3(1), K4(1)
            ResetThrowValues(True)
            ' A non-zero AK here makes CalculateThrows1_Regular use it directly and skip the ratio
            ' formulas.
            AK1 = SafeGetDbl(TableParams.Rows(0)("AK"), 0) 'Freeflow and NC-25
            RatioAK1Core = SafeGet(TableParams.Rows(0)("RatioAk1Core"), "")
            RatioAK2Core = SafeGet(TableParams.Rows(0)("RatioAk2Core"), "")
            RatioAK3Core = SafeGet(TableParams.Rows(0)("RatioAk3Core"), "")
            RatioAK4Core = SafeGet(TableParams.Rows(0)("RatioAk4Core"), "")

            RatioCFM1 = SafeGet(TableParams.Rows(0)("CFMRatio1"), "")
            RatioCFM2 = SafeGet(TableParams.Rows(0)("CFMRatio2"), "")
            RatioCFM3 = SafeGet(TableParams.Rows(0)("CFMRatio3"), "")
            RatioCFM4 = SafeGet(TableParams.Rows(0)("CFMRatio4"), "")
            K2(0) = SafeGetDbl(TableParams.Rows(0)("K2"), 0)
            K3(0) = SafeGetDbl(TableParams.Rows(0)("K3"), 0)
            K4(0) = SafeGetDbl(TableParams.Rows(0)("K4"), 0)
            A0 = SafeGetDbl(TableParams.Rows(0)("A0"), 0)
            B0 = SafeGetDbl(TableParams.Rows(0)("B0"), 0)
            C0 = SafeGetDbl(TableParams.Rows(0)("C0"), 0)
            CFMPerSqft = 0
            ' The fallback of 1 leaves throws unscaled when the column is empty.
            ThrowMx1 = SafeGetDbl(TableParams.Rows(0)("ThrowMx"), 1)
            ' Regular mode uses no per-direction rows, so both are cleared.
            drDirection1 = Nothing
            drDirection2 = Nothing
        Else
            ' With no rows nothing above runs, so every field keeps the values of the previous
            ' setup.
            ProgramTracer.TraceOut("GRDThrowCalculator.vb: Error in Reinitialize.  There are no rows in the parameters dataset")
        End If
    End Sub
    'Throws 5, 6, 7
    'TYPE: 	Linear Grille
    'LOOKUP USES: 	Model Number, Linear Slots, Slots Per Direction
    Public Sub ReInitialize_Linear(ByVal iSlotNumber As Integer, ByVal iSlotsDir1 As Integer, ByVal iSlotsDir2 As Integer)
        ' Each direction is looked up separately by its slot count, filling array index 0 for
        ' direction 1 and index 1 for direction 2.
        If (TableParams.Rows.Count > 0) Then
            AK1 = 0 : AK2 = 0 : AK3 = 0 : AK4 = 0
            CFM1 = 0 : CFM2 = 0 : CFM3 = 0 : CFM4 = 0
            AKBaseMult = 1
            ReDim K2(1), K3(1), K4(1)
            ResetThrowValues(True)
            SlotNumber = iSlotNumber 'Linear Slots
            SlotsDir1 = iSlotsDir1  'Slots Per Direction
            SlotsDir2 = iSlotsDir2  'Slots Per Direction
            drDirection1 = Nothing
            drDirection2 = Nothing
            Dim rows() As DataRow = Nothing
            If (SlotsDir1 > 0) Then
                ' The filter compares NbrSlots to the integer count; zero or several matches leave
                ' the row Nothing and AK1 at 0, so CalculateThrows6_LinearSlotDF produces no
                ' direction-1 throws.
                rows = TableParams.Select("[NbrSlots] =" & SlotsDir1)
                If rows.Length = 1 Then
                    drDirection1 = rows(0)
                    ' AkMult is read only from direction 1's row, and the linear calculation
                    ' passes this single value for both directions.
                    AKBaseMult = SafeGetDbl(rows(0)("AkMult"), 1)
                    AK1 = SafeGetDbl(rows(0)("AK"), 0) 'Freeflow and NC-25
                    K2(0) = SafeGetDbl(rows(0)("K2"), 0)
                    K3(0) = SafeGetDbl(rows(0)("K3"), 0)
                    K4(0) = SafeGetDbl(rows(0)("K4"), 0)
                    ThrowMx1 = SafeGetDbl(rows(0)("ThrowMx"), 1)
                End If
            End If
            If (SlotsDir2 > 0) Then
                ' A second Select is run even when both counts are equal, since each direction
                ' stores its own row and constants.
                rows = TableParams.Select("[NbrSlots] =" & SlotsDir2)
                If rows.Length = 1 Then
                    drDirection2 = rows(0)
                    AK2 = SafeGetDbl(rows(0)("AK"), 0)
                    K2(1) = SafeGetDbl(rows(0)("K2"), 0)
                    K3(1) = SafeGetDbl(rows(0)("K3"), 0)
                    K4(1) = SafeGetDbl(rows(0)("K4"), 0)
                    ThrowMx2 = SafeGetDbl(rows(0)("ThrowMx"), 1)
                End If
            End If
        Else
            ProgramTracer.TraceOut("GRDThrowCalculator.vb: Error in Reinitialize.  There are no rows in the parameters dataset")
        End If
    End Sub
    ''' <summary>
    ''' Same lookup as ReInitialize_Linear, plus a per-direction ExtraInputParam1 value that the SCD
    ''' formula uses.
    ''' </summary>
    Public Sub ReInitialize_SCD(ByVal iSlotNumber As Integer, ByVal iSlotsDir1 As Integer, ByVal iSlotsDir2 As Integer)
        If (TableParams.Rows.Count > 0) Then
            AK1 = 0 : AK2 = 0 : AK3 = 0 : AK4 = 0
            CFM1 = 0 : CFM2 = 0 : CFM3 = 0 : CFM4 = 0
            AKBaseMult = 1
            ' ExtraInputParam1 is allocated only here, so CalculateThrows5_SCD depends on this
            ' setup having run.
            ReDim K2(1), K3(1), K4(1), ExtraInputParam1(1)
            ResetThrowValues(True)
            SlotNumber = iSlotNumber 'Linear Slots
            SlotsDir1 = iSlotsDir1  'Slots Per Direction
            SlotsDir2 = iSlotsDir2  'Slots Per Direction
            drDirection1 = Nothing
            drDirection2 = Nothing
            Dim rows() As DataRow = Nothing
            If (SlotsDir1 > 0) Then
                rows = TableParams.Select("[NbrSlots] =" & SlotsDir1)
                If rows.Length = 1 Then
                    drDirection1 = rows(0)
                    AKBaseMult = SafeGetDbl(rows(0)("AkMult"), 1)
                    AK1 = SafeGetDbl(rows(0)("AK"), 0) 'Freeflow and NC-25
                    K2(0) = SafeGetDbl(rows(0)("K2"), 0)
                    K3(0) = SafeGetDbl(rows(0)("K3"), 0)
                    K4(0) = SafeGetDbl(rows(0)("K4"), 0)
                    ThrowMx1 = SafeGetDbl(rows(0)("ThrowMx"), 1)
                    ExtraInputParam1(0) = SafeGetDbl(rows(0)("ExtraInputParam1"), 0)
                End If
            End If
            If (SlotsDir2 > 0) Then
                rows = TableParams.Select("[NbrSlots] =" & SlotsDir2)
                If rows.Length = 1 Then
                    drDirection2 = rows(0)
                    AK2 = SafeGetDbl(rows(0)("AK"), 0)
                    K2(1) = SafeGetDbl(rows(0)("K2"), 0)
                    K3(1) = SafeGetDbl(rows(0)("K3"), 0)
                    K4(1) = SafeGetDbl(rows(0)("K4"), 0)
                    ThrowMx2 = SafeGetDbl(rows(0)("ThrowMx"), 1)
                    ' Index 1 pairs with direction 2's K constants in CalculateThrows5_SCD.
                    ExtraInputParam1(1) = SafeGetDbl(rows(0)("ExtraInputParam1"), 0)
                End If
            End If
        Else
            ProgramTracer.TraceOut("GRDThrowCalculator.vb: Error in Reinitialize.  There are no rows in the parameters dataset")
        End If
    End Sub
    'Format how throws are displayed
    Public Function FormatThrow(ByVal dThrow As Double) As Double
        Dim dRawThrow As Double = 0
        ' Rounds to a whole number with halves away from zero, for example 12.5 to 13 and 12.4 to
        ' 12.
        dRawThrow = System.Convert.ToDouble(System.Decimal.Round(CDec(dThrow), 0, MidpointRounding.AwayFromZero))
        ' With MinimumThrow at 0, a raw value of -0.6 rounds to -1 and is returned as 0.
        Return Math.Max(dRawThrow, MinimumThrow)
    End Function
    Public Function GetCFMPerSqft(ByVal nCFM As Integer, ByVal dWidth As Double, ByVal dHeight As Double) As Integer
        ' Dividing by 144, the square inches in a square foot, turns the product into square feet;
        ' for example 24 by 12 gives 288 / 144 = 2.
        Dim ft2 As Double = (dWidth * dHeight) / 144
        Dim nCFMPerSqft As Integer
        ' Decimal.Round uses banker's rounding, so 500 CFM over 2 square feet gives 250, and a
        ' ratio of 250.5 also rounds to 250.
        nCFMPerSqft = System.Decimal.Round(nCFM / ft2)
        Return nCFMPerSqft
    End Function
    ''' <summary>
    ''' Throws 1, 2, 3 (AP38,TP TP-16), 4
    ''' </summary>
    Public Shared Function CalcThrowGRD(ByVal VT As Double, _
                                        ByVal CFM As Double, _
                                        ByVal Ak As Double, _
                                        ByVal K2 As Double, _
                                        ByVal K3 As Double, _
                                        ByVal K4 As Double, _
                                        ByVal throwMx As Double, _
                                        Optional ByVal AkMult As Double = 1) As Double
        Dim f As Double, g As Double, Vo As Double, VoVT As Double, xx As Double
        ' f and g are the breakpoints of the VT/Vo ratio that select one of four throw regions,
        ' with g below f below 1 when K2 < K3 < K4 and K3 squared < K2 times K4.
        f = K2 / K3
        g = (K3 / K4) ^ 2
        ' Vo is the outlet velocity, airflow over effective area; VoVT compares the target
        ' terminal velocity to it.
        Vo = CFM / Ak
        VoVT = VT / Vo
        ' xx is the square root of the effective area scaled by AkMult, which the middle regions
        ' multiply by.
        xx = Math.Sqrt(Ak * AkMult)
        ProgramTracer.TraceOut("THROW CALCULATION INPUTS:  " _
                                & "VT=" & VT _
                               & ", CFM=" & CFM _
                               & ", AK=" & Ak _
                               & ", K2=" & K2 _
                               & ", K3=" & K3 _
                               & ", K4=" & K4 _
                               & ", ThrowMx=" & throwMx _
                               & ", Ak^0.5=" & xx _
                               & ", VT/VO=" & VoVT)
        Dim [throw] As Double = 0
        ' Worked example with K2=2.5, K3=5, K4=10 (f=0.5, g=0.25), CFM=400 and Ak=0.5, so Vo=800:
        ' VT=150 gives VoVT=0.1875 < g and a throw of 10 * sqrt(400/150) = 16.33, while VT=300
        ' gives 0.375, which falls below f, and a throw of 5 * (800/300) * 0.7071 = 9.43.
        If VoVT < g Then
            [throw] = K4 * Math.Sqrt(CFM * AkMult / VT) * throwMx
        ElseIf VoVT < f Then
            [throw] = K3 * (Vo / VT) * xx * throwMx
        ElseIf VoVT < 1 Then
            [throw] = K2 * ((Vo / VT) ^ 2) * xx * throwMx
        Else
            ' When VT is at least the outlet velocity, the throw is sqrt of the scaled area, at
            ' least 1, times the multiplier.
            [throw] = Math.Max(xx, 1) * throwMx
        End If
        ProgramTracer.TraceOut("THROW CALCULATION RESULT:  " & [throw])
        Return [throw]
    End Function
    Public Shared Function CalcThrowGRD_SCD(ByVal VT As Double, _
                                            ByVal CFM As Double, _
                                            ByVal Ak As Double, _
                                            ByVal K2 As Double, _
                                            ByVal K3 As Double, _
                                            ByVal K4 As Double, _
                                            ByVal throwMx As Double, _
                                            ByVal AkMult As Double, _
                                            ByVal ExtraInParam1 As Double) As Double
        Dim f As Double, g As Double, Vo As Double, VoVT As Double, xx As Double
        ' Same four-region scheme as CalcThrowGRD, but the outlet velocity includes the
        ' ExtraInParam1 factor.
        f = K2 / K3
        g = (K3 / K4) ^ 2
        ' For example CFM 300, ExtraInParam1 0.5 and Ak 0.25 give Vo = 600.
        Vo = CFM * ExtraInParam1 / Ak
        ' If Vo is zero or negative, VoVT stays 0, which selects the first region whenever g is
        ' positive.
        If (Vo > 0) Then
            VoVT = VT / Vo
        End If
        xx = Math.Sqrt(Ak * AkMult)
        ProgramTracer.TraceOut("THROW CALCULATION INPUTS (SCD):  " _
                                & "VT=" & VT _
                               & ", CFM=" & CFM _
                               & ", AK=" & Ak _
                               & ", K2=" & K2 _
                               & ", K3=" & K3 _
                               & ", K4=" & K4 _
                               & ", ThrowMx=" & throwMx _
                               & ", ExtraInParam1=" & ExtraInParam1 _
                               & ", Ak^0.5=" & xx _
                               & ", VTVO=" & VoVT)
        Dim [throw] As Double = 0
        If VoVT < g Then
            ' The first region here uses airflow times ExtraInParam1 under the square root where
            ' CalcThrowGRD uses airflow times AkMult.
            [throw] = K4 * Math.Sqrt(CFM * ExtraInParam1 / VT) * throwMx
        ElseIf VoVT < f Then
            [throw] = K3 * (Vo / VT) * xx * throwMx
        ElseIf VoVT < 1 Then
            [throw] = K2 * ((Vo / VT) ^ 2) * xx * throwMx
        Else
            [throw] = Math.Max(xx, 1) * throwMx
        End If
        ProgramTracer.TraceOut("THROW CALCULATION RESULT:  " & [throw])
        Return [throw]
    End Function
    'Throw 20 TP-26
    'TYPE: Laminar Flow
    Public Shared Function CalcThrowGRD_2_Laminar(ByVal VT As Double, _
                                                  ByVal CFM As Double, _
                                                  ByVal iCFMPerSqft As Integer, _
                                                  ByVal A0 As Double, _
                                                  ByVal B0 As Double, _
                                                  ByVal C0 As Double, _
                                                  ByVal dThrowMx As Double) As Double
        Dim sMsg As New StringBuilder
        sMsg.Append("THROW CALCULATION (Type 2, Laminar):  ")
        sMsg.Append("VT=" & VT & " CFM=" & CFM & " CFMPerSqft=" & iCFMPerSqft & " A0=" & A0 & " B0=" & B0 & " C0=" & C0 & " ThrowMx=" & dThrowMx & vbCrLf)
        ' Linear in VT and airflow per square foot; for example A0=-0.1, B0=0.05, C0=20 with VT=50
        ' and 100 CFM per square foot give -5 + 5 + 20 = 20.
        Dim [throw] As Double = A0 * VT + B0 * iCFMPerSqft + C0
        sMsg.Append("THROW CALCULATION RESULT:   " & [throw])
        ProgramTracer.TraceOut(sMsg.ToString)
        Return [throw]
    End Function
    'Throw 21 TP-26A
    'TYPE: Laminar Flow
    Public Shared Function CalcThrowGRD_3_Laminar(ByVal VT As Double, _
                                                  ByVal CFM As Double, _
                                                  ByVal iCFMPerSqft As Integer, _
                                                  ByVal A0 As Double, _
                                                  ByVal B0 As Double, _
                                                  ByVal C0 As Double, _
                                                  ByVal dThrowMx As Double) As Double
        Dim sMsg As New StringBuilder
        sMsg.Append("THROW CALCULATION (Type 3, Laminar):  ")
        sMsg.Append("VT=" & VT & " CFM=" & CFM & " CFMPerSqft=" & iCFMPerSqft & " A0=" & A0 & " B0=" & B0 & " C0=" & C0 & " ThrowMx=" & dThrowMx & vbCrLf)
        Dim [throw] As Double = 0
        ' The divisor is linear in VT; for example A0=2 and B0=0.1 at VT=50 give 7, so 100 CFM per
        ' square foot with C0=1 gives 100/7 + 1 = 15.29.
        Dim dval As Double = A0 + B0 * VT
        ' A zero or negative divisor leaves the throw at 0 and notes this in the trace text.
        If (dval > 0) Then
            [throw] = (iCFMPerSqft / dval) + C0
        Else
            sMsg.Append("DIVIDE BY ZERO:  A + B * VT = 0 ")
        End If
        sMsg.Append("THROW CALCULATION RESULT:   " & [throw])
        ProgramTracer.TraceOut(sMsg.ToString)
        Return [throw]
    End Function
    ''' <summary>
    ''' Throws 1, 2, 3 (AP38)
    ''' </summary>
    ''' <param name="dWidth"> core width</param>
    ''' <param name="dHeight">core height</param>
    Public Sub CalculateThrows1_Regular(ByVal dCFM As Double, _
                                        ByVal dCoreArea As Double, _
                                        ByVal dWidth As Double, _
                                        ByVal dHeight As Double, _
                                        Optional ByVal dExtraThrowMx As Double = 1)
        ' The table's ThrowMx1 and the caller's multiplier are combined once and used for every
        ' throw of both directions.
        Dim dFinalThrowMx As Double = (dExtraThrowMx * ThrowMx1)
        ' A non-zero table AK is used as is, with the full dCFM. The else branch computes its AK1
        ' in dAK1 and leaves the table value as it is, so every airflow takes the same branch.
        If (AK1 <> 0) Then
            Throw1H = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowHigh, dCFM, AK1, K2(0), K3(0), K4(0), dFinalThrowMx))
            Throw1M = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowMed, dCFM, AK1, K2(0), K3(0), K4(0), dFinalThrowMx))
            Throw1L = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowLow, dCFM, AK1, K2(0), K3(0), K4(0), dFinalThrowMx))
            Throw1_50 = FormatThrow(CalcThrowGRD(50, dCFM, AK1, K2(0), K3(0), K4(0), dFinalThrowMx))
            Throw1All = String.Format("{0}-{1}-{2}", Throw1H, Throw1M, Throw1L)
        Else
            ' In the ratio path dRgr and dCfmRatio are reused by both directions; dCfmRatio starts
            ' at 1, so without RatioCFM1 direction 1 gets the full airflow.
            Dim dRgr As Double = 0
            Dim dCfmRatio As Double = 1
            If (RatioAK1Core <> "") Then
                ' NCalc evaluates the table formula with x bound to the core width and y to the
                ' core height; the product of the result and the core area is the effective area.
                Dim e As New Expression(RatioAK1Core, EvaluateOptions.IgnoreCase)
                e.Parameters.Add("x", dWidth) '--Width
                e.Parameters.Add("y", dHeight) '--Height
                dRgr = e.Evaluate()
                Dim dAK1 As Double = dRgr * dCoreArea
                If (RatioCFM1 <> "") Then
                    ' The CFM ratio formula receives the area ratio as x, not the width; for
                    ' example a ratio of 0.8 with the formula "x" turns 400 CFM into 320.
                    Dim e2 As New Expression(RatioCFM1, EvaluateOptions.IgnoreCase)
                    e2.Parameters.Add("x", dRgr) '----RgrRatio
                    dCfmRatio = e2.Evaluate()
                End If
                CFM1 = dCfmRatio * dCFM
                ProgramTracer.TraceOut("AK1 CALCULATION: " _
                        & "Ratio Formula='" & RatioAK1Core & "' " _
                       & "Width(x)=" & dWidth _
                       & " Height(y)=" & dHeight _
                       & " RatioAKCore=" & dRgr _
                       & " CoreArea=" & dCoreArea _
                       & " AK1=" & dAK1 _
                        & " CFMRatio Formula=" & RatioCFM1 _
                       & " CFM1=" & CFM1)
                ' Direction 1 is computed only when RatioAK1Core is present; without it direction
                ' 1's throws stay -1 and its summary string is blanked at the end.
                Throw1H = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowHigh, CFM1, dAK1, K2(0), K3(0), K4(0), dFinalThrowMx))
                Throw1M = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowMed, CFM1, dAK1, K2(0), K3(0), K4(0), dFinalThrowMx))
                Throw1L = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowLow, CFM1, dAK1, K2(0), K3(0), K4(0), dFinalThrowMx))
                Throw1_50 = FormatThrow(CalcThrowGRD(50, CFM1, dAK1, K2(0), K3(0), K4(0), dFinalThrowMx))
                Throw1All = String.Format("{0}-{1}-{2}", Throw1H, Throw1M, Throw1L)
            End If
            ' When RatioCFM2 is empty, CFM2 takes the full airflow, as CFM1 does without RatioCFM1.
            If (RatioAK2Core <> "") Then
                Dim e As New Expression(RatioAK2Core, EvaluateOptions.IgnoreCase)
                e.Parameters.Add("x", dWidth) '--Width
                e.Parameters.Add("y", dHeight) '--Height
                dRgr = e.Evaluate()
                AK2 = dRgr * dCoreArea
                ' Resetting to 1 keeps direction 1's CFM ratio from carrying into direction 2 when
                ' RatioCFM2 is empty.
                dCfmRatio = 1
                If (RatioCFM2 <> "") Then
                    Dim e2 As New Expression(RatioCFM2, EvaluateOptions.IgnoreCase)
                    e2.Parameters.Add("x", dRgr) '----RgrRatio
                    dCfmRatio = e2.Evaluate()
                End If
                CFM2 = dCfmRatio * dCFM
                ProgramTracer.TraceOut("AK2 CALCULATION: " _
                        & "Ratio Formula='" & RatioAK2Core & "' " _
                       & "Width(x)=" & dWidth _
                       & " Height(y)=" & dHeight _
                       & " RatioAKCore=" & dRgr _
                       & " CoreArea=" & dCoreArea _
                       & " AK2=" & AK2 _
                        & " CFMRatio Formula=" & RatioCFM2 _
                       & " CFM2=" & CFM2)
                ' Direction 2 uses the index-0 constants because ReInitialize_Regular fills only
                ' index 0.
                Throw2H = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowHigh, CFM2, AK2, K2(0), K3(0), K4(0), dFinalThrowMx))
                Throw2M = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowMed, CFM2, AK2, K2(0), K3(0), K4(0), dFinalThrowMx))
                Throw2L = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowLow, CFM2, AK2, K2(0), K3(0), K4(0), dFinalThrowMx))
                Throw2_50 = FormatThrow(CalcThrowGRD(50, CFM2, AK2, K2(0), K3(0), K4(0), dFinalThrowMx))
                Throw2All = String.Format("{0}-{1}-{2}", Throw2H, Throw2M, Throw2L)
            End If
        End If
        ' The non-forced reset blanks the summary string of any direction this call did not
        ' compute.
        ResetThrowValues()
    End Sub
    ''' <summary>
    ''' Throw 6 LD
    ''' </summary>
    Public Sub CalculateThrows6_LinearSlotDF(ByVal dCFM As Double, _
                                             ByVal dActiveLength As Double, _
                                             Optional ByVal dExtraThrowMx As Double = 1)
        Dim dCFMRatio As Double = 1
        ' The caller's extra multiplier is applied to each direction's table ThrowMx, while
        ' AKBaseMult is passed to the formula separately as AkMult.
        Dim dAKWithoutModelMult As Double = dExtraThrowMx
        Dim bDir1 As Boolean = False
        Dim bDir2 As Boolean = False
        Dim dThrowMx1 As Double = 1
        Dim dThrowMx2 As Double = 1
        ' Each direction needs a unique row match, a non-zero AK and no more slots than
        ' SlotNumber.
        If (TableParams.Rows.Count > 0) Then
            ' The same checks apply to each direction, so one direction can be computed while the
            ' other is skipped.
            If (SlotsDir1 > 0 AndAlso SlotsDir1 <= SlotNumber AndAlso AK1 <> 0 AndAlso drDirection1 IsNot Nothing) Then
                bDir1 = True
            End If
            If (SlotsDir2 > 0 AndAlso SlotsDir2 <= SlotNumber AndAlso AK2 <> 0 AndAlso drDirection2 IsNot Nothing) Then
                bDir2 = True
            End If
        End If
        If bDir1 Then
            ' The airflow is split by slot share; for example 3 of 4 slots with 400 CFM gives CFM1
            ' = 300.
            dCFMRatio = SlotsDir1 / SlotNumber
            CFM1 = dCFMRatio * dCFM
            dThrowMx1 = ThrowMx1 * dAKWithoutModelMult
            ' The table AK is scaled by active length over 12, for example 48 gives a factor of 4;
            ' keeping the result local leaves AK1 unchanged, so repeated calls do not compound the
            ' scaling.
            Dim newAk As Double = AK1 * (dActiveLength / 12)
            ProgramTracer.TraceOut("AK1 CALCULATION: " _
                                   & "CFMRatio=SlotsDir1/Slots=" & dCFMRatio _
                                   & ", CFM1=" & CFM1 _
                                    & ", AK_New=AK_Table*ActiveLength/12=" & newAk _
                                   & ", AK1=" & AK1)

            ' AKBaseMult enters the formula as AkMult, scaling the area under the square root and
            ' the airflow in the first region.
            Throw1H = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowHigh, CFM1, newAk, K2(0), K3(0), K4(0), dThrowMx1, AKBaseMult))
            Throw1M = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowMed, CFM1, newAk, K2(0), K3(0), K4(0), dThrowMx1, AKBaseMult))
            Throw1L = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowLow, CFM1, newAk, K2(0), K3(0), K4(0), dThrowMx1, AKBaseMult))
            Throw1_50 = FormatThrow(CalcThrowGRD(50, CFM1, newAk, K2(0), K3(0), K4(0), dThrowMx1, AKBaseMult))
            Throw1All = String.Format("{0}-{1}-{2}", Throw1H, Throw1M, Throw1L)
        End If
        If bDir2 Then
            dCFMRatio = SlotsDir2 / SlotNumber
            CFM2 = dCFMRatio * dCFM
            dThrowMx2 = ThrowMx2 * dAKWithoutModelMult
            Dim newAk As Double = AK2 * (dActiveLength / 12)
            ProgramTracer.TraceOut("AK2 CALCULATION: " _
                                   & "CFMRatio=SlotsDir2/Slots=" & dCFMRatio _
                                   & ", CFM2=" & CFM2 _
                                    & ", AK_New='AK_Table*ActiveLength/12=" & newAk _
                                   & ", AK2=" & AK2)
            ' Direction 2 uses its own index-1 constants and ThrowMx2, but the same AKBaseMult as
            ' direction 1.
            Throw2H = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowHigh, CFM2, newAk, K2(1), K3(1), K4(1), dThrowMx2, AKBaseMult))
            Throw2M = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowMed, CFM2, newAk, K2(1), K3(1), K4(1), dThrowMx2, AKBaseMult))
            Throw2L = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowLow, CFM2, newAk, K2(1), K3(1), K4(1), dThrowMx2, AKBaseMult))
            Throw2_50 = FormatThrow(CalcThrowGRD(50, CFM2, newAk, K2(1), K3(1), K4(1), dThrowMx2, AKBaseMult))
            Throw2All = String.Format("{0}-{1}-{2}", Throw2H, Throw2M, Throw2L)
        End If
        ResetThrowValues()
    End Sub
    'TYPE: Radial Diffuser
    'LOOKUP USES: Model, Finish
    'Throws 9 DJ-Series
    Public Sub CalculateThrows9_DJSeries(ByVal dCFM As Double, _
                                         Optional ByVal dExtraThrowMx As Double = 1)
        ' Uses only direction 1 and the index-0 constants loaded by ReInitialize_Regular.
        Dim dFinalThrowMx As Double = (dExtraThrowMx * ThrowMx1)
        Dim dRgr As Double = 0
        Dim dCfmRatio As Double = 1
        If (RatioAK1Core <> "") Then
            ' Here RatioAK1Core is read as a plain number giving the effective area directly, not
            ' as an NCalc expression, and RatioCFM1 falls back to a ratio of 1.
            dRgr = SafeGetDbl(RatioAK1Core, 0)
            dCfmRatio = SafeGetDbl(RatioCFM1, 1)
            ' Overwriting AK1 means a later CalculateThrows1_Regular call without reinitializing
            ' takes its table-AK branch with this value.
            AK1 = dRgr
            CFM1 = dCFM * dCfmRatio
            ProgramTracer.TraceOut("AK1 CALCULATION: Ratio Formula='" & RatioAK1Core _
                   & " RatioAKCore=" & dRgr _
                   & " AK1=" & AK1 _
                   & " CFMRatio Formula=" & RatioCFM1 _
                   & " CFM1=" & CFM1)
            Throw1H = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowHigh, CFM1, AK1, K2(0), K3(0), K4(0), dFinalThrowMx))
            Throw1M = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowMed, CFM1, AK1, K2(0), K3(0), K4(0), dFinalThrowMx))
            Throw1L = FormatThrow(CalcThrowGRD(Globals.gCurrentProject.Defaults.ThrowLow, CFM1, AK1, K2(0), K3(0), K4(0), dFinalThrowMx))
            Throw1_50 = FormatThrow(CalcThrowGRD(50, CFM1, AK1, K2(0), K3(0), K4(0), dFinalThrowMx))
            Throw1All = String.Format("{0}-{1}-{2}", Throw1H, Throw1M, Throw1L)
        End If
        ResetThrowValues()
    End Sub
    'TYPE:  SCD Diffuser
    'LOOKUP USES: Model Number, Linear Slots, Length
    ''' <summary>
    ''' Throws 5, 13 (CD-57)
    ''' </summary>
    Public Sub CalculateThrows5_SCD(ByVal dCFM As Double, _
                                    ByVal dLength As Double, _
                                    Optional ByVal dExtraThrowMx As Double = 1)
        Dim dCFMRatio As Double = 1
        Dim dAKWithoutModelMult As Double = dExtraThrowMx
        Dim bDir1 As Boolean = False
        Dim bDir2 As Boolean = False
        Dim dThrowMx1 As Double = 1
        Dim dThrowMx2 As Double = 1

        ' As in CalculateThrows6_LinearSlotDF, a direction gets no throws without a unique row
        ' match, a non-zero AK and a slot count within SlotNumber.
        If (TableParams.Rows.Count > 0) Then
            ' Requires ReInitialize_SCD to have matched rows, since only it sets ExtraInputParam1.
            If (SlotsDir1 > 0 AndAlso SlotsDir1 <= SlotNumber AndAlso AK1 <> 0 AndAlso drDirection1 IsNot Nothing) Then
                bDir1 = True
            End If
            If (SlotsDir2 > 0 AndAlso SlotsDir2 <= SlotNumber AndAlso AK2 <> 0 AndAlso drDirection2 IsNot Nothing) Then
                bDir2 = True
            End If
        End If
        If bDir1 Then
            ' For example 2 of 4 slots with 500 CFM gives CFM1 = 250.
            dCFMRatio = SlotsDir1 / SlotNumber
            CFM1 = dCFMRatio * dCFM
            dThrowMx1 = ThrowMx1 * dAKWithoutModelMult
            ProgramTracer.TraceOut("AK1 CALCULATION: " _
                   & "Ratio Formula='SlotsDir1 / Slots' CFMRatio1=" & dCFMRatio _
                   & " CFM1=" & CFM1 _
                   & " AK1=" & AK1)

            ' The table AK1 is passed unscaled, and direction 1's ExtraInputParam1 value scales
            ' its outlet velocity.
            Throw1H = FormatThrow(CalcThrowGRD_SCD(Globals.gCurrentProject.Defaults.ThrowHigh, CFM1, AK1, K2(0), K3(0), K4(0), dThrowMx1, AKBaseMult, ExtraInputParam1(0)))
            Throw1M = FormatThrow(CalcThrowGRD_SCD(Globals.gCurrentProject.Defaults.ThrowMed, CFM1, AK1, K2(0), K3(0), K4(0), dThrowMx1, AKBaseMult, ExtraInputParam1(0)))
            Throw1L = FormatThrow(CalcThrowGRD_SCD(Globals.gCurrentProject.Defaults.ThrowLow, CFM1, AK1, K2(0), K3(0), K4(0), dThrowMx1, AKBaseMult, ExtraInputParam1(0)))
            Throw1_50 = FormatThrow(CalcThrowGRD_SCD(50, CFM1, AK1, K2(0), K3(0), K4(0), dThrowMx1, AKBaseMult, ExtraInputParam1(0)))
            Throw1All = String.Format("{0}-{1}-{2}", Throw1H, Throw1M, Throw1L)
        End If
        If bDir2 Then
            dCFMRatio = SlotsDir2 / SlotNumber
            CFM2 = dCFMRatio * dCFM
            dThrowMx2 = ThrowMx2 * dAKWithoutModelMult
            ProgramTracer.TraceOut("AK2 CALCULATION: " _
                   & "Ratio Formula='SlotsDir2 / Slots' CFMRatio2=" & dCFMRatio _
                   & " CFM2=" & CFM2 _
                   & " AK2=" & AK2)
            ' Direction 2 pairs its index-1 K constants with ExtraInputParam1(1) and ThrowMx2.
            Throw2H = FormatThrow(CalcThrowGRD_SCD(Globals.gCurrentProject.Defaults.ThrowHigh, CFM2, AK2, K2(1), K3(1), K4(1), dThrowMx2, AKBaseMult, ExtraInputParam1(1)))
            Throw2M = FormatThrow(CalcThrowGRD_SCD(Globals.gCurrentProject.Defaults.ThrowMed, CFM2, AK2, K2(1), K3(1), K4(1), dThrowMx2, AKBaseMult, ExtraInputParam1(1)))
            Throw2L = FormatThrow(CalcThrowGRD_SCD(Globals.gCurrentProject.Defaults.ThrowLow, CFM2, AK2, K2(1), K3(1), K4(1), dThrowMx2, AKBaseMult, ExtraInputParam1(1)))
            Throw2_50 = FormatThrow(CalcThrowGRD_SCD(50, CFM2, AK2, K2(1), K3(1), K4(1), dThrowMx2, AKBaseMult, ExtraInputParam1(1)))
            Throw2All = String.Format("{0}-{1}-{2}", Throw2H, Throw2M, Throw2L)
        End If
        ResetThrowValues()
    End Sub
    ''' <summary>
    ''' Throw 20, 21 TP-26, TP-26A
    ''' </summary>
    Public Sub CalculateThrows2_LaminarFlow(ByVal dCFM As Double, _
                                            ByVal type As Integer, _
                                            ByVal dWidth As Double, _
                                            ByVal dHeight As Double, _
                                            Optional ByVal dExtraThrowMx As Double = 1)
        ' Only direction 1 is produced, from the laminar coefficients loaded by
        ' ReInitialize_Regular.
        Dim dFinalThrowMx As Double = ThrowMx1 * dExtraThrowMx
        ' CInt rounds the airflow half to even before the division, and both laminar types read
        ' the stored CFMPerSqft.
        CFMPerSqft = GetCFMPerSqft(CInt(dCFM), dWidth, dHeight) 'For type 2 laminar case below
        ' A type other than 2 or 3 assigns no throws, so the fields keep their previous values.
        Select Case type
            Case 2 '-- Throw 20
                Throw1H = FormatThrow(CalcThrowGRD_2_Laminar(Globals.gCurrentProject.Defaults.ThrowHigh, dCFM, CFMPerSqft, A0, B0, C0, dFinalThrowMx))
                Throw1M = FormatThrow(CalcThrowGRD_2_Laminar(Globals.gCurrentProject.Defaults.ThrowMed, dCFM, CFMPerSqft, A0, B0, C0, dFinalThrowMx))
                Throw1L = FormatThrow(CalcThrowGRD_2_Laminar(Globals.gCurrentProject.Defaults.ThrowLow, dCFM, CFMPerSqft, A0, B0, C0, dFinalThrowMx))
                Throw1_50 = FormatThrow(CalcThrowGRD_2_Laminar(50, dCFM, CFMPerSqft, A0, B0, C0, dFinalThrowMx))
                Throw1All = String.Format("{0}-{1}-{2}", Throw1H, Throw1M, Throw1L)
            Case 3 '--Throw 21
                Throw1H = FormatThrow(CalcThrowGRD_3_Laminar(Globals.gCurrentProject.Defaults.ThrowHigh, dCFM, CFMPerSqft, A0, B0, C0, dFinalThrowMx))
                Throw1M = FormatThrow(CalcThrowGRD_3_Laminar(Globals.gCurrentProject.Defaults.ThrowMed, dCFM, CFMPerSqft, A0, B0, C0, dFinalThrowMx))
                Throw1L = FormatThrow(CalcThrowGRD_3_Laminar(Globals.gCurrentProject.Defaults.ThrowLow, dCFM, CFMPerSqft, A0, B0, C0, dFinalThrowMx))
                Throw1_50 = FormatThrow(CalcThrowGRD_3_Laminar(50, dCFM, CFMPerSqft, A0, B0, C0, dFinalThrowMx))
                Throw1All = String.Format("{0}-{1}-{2}", Throw1H, Throw1M, Throw1L)
        End Select
        ' Blanks the direction-1 string if any of its throws was left at -1.
        ResetThrowValues()
    End Sub
End Class
