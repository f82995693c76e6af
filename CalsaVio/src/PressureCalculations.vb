''' <summary>
''' Turns an airflow in CFM and one or more open areas into a velocity and three pressures: Pv, Ps
''' and Pt. The results are stored in the public output fields. Each Calc method first zeroes those
''' outputs and checks that every divisor it uses is positive. It then rounds CFM divided by area to
''' a whole velocity and squares velocity ratios, scaled by a PressureMultipliers object. Next it
''' writes a trace through ProgramTracer.TraceOut and calls AdjustPressureBasedOnModel with
''' ModelCode. The shared CalcMultipliers builds those multipliers from model, calc type and
''' accessory flags, so callers normally call it first and pass its result in. Each calculation
''' overwrites the previous outputs, so read them before calling another Calc method on the same
''' instance.
''' </summary>
Public Class PressureCalculator

#Region "Class Variables"
    ''' <summary>
    ''' Output fields are reset to zero at the start of every calculation, and they stay zero when
    ''' the divisor check fails.
    ''' </summary>
    Public Ps As Double
    Public Pv As Double
    Public Pt As Double
    Public NeckVelocity As Double
    Public CoreVelocity As Double
    ''' <summary>
    ''' Set only by the one-argument constructor and not reset by ClearCalcOutputs. It is passed to
    ''' AdjustPressureBasedOnModel after every calculation and is Nothing when the parameterless
    ''' constructor is used.
    ''' </summary>
    Public ModelCode As String
#End Region

#Region "Class Constructors"
    Public Sub New()
        ' sub new
        ClearCalcOutputs()
    End Sub

    Public Sub New(ByVal sModel As String)
        ' sub new model
        ClearCalcOutputs()
        ModelCode = sModel
    End Sub

    ''' <summary>
    ''' Clears only the computed outputs, so ModelCode survives every recalculation.
    ''' </summary>
    Private Sub ClearCalcOutputs()
        Ps = 0 : Pv = 0 : Pt = 0                    ' zero pressure variables
        NeckVelocity = 0 : CoreVelocity = 0         ' zero velocity variables
    End Sub

#End Region

#Region "Output Pressures , Velocities"

    'Pt  =   Pv  +   Ps
    'Vel =   4005    *   (Root√pV)

#End Region

#Region "Type 1 Calcs - FPM To Neck Connection, SP @ Neck Connection"

    ''' <summary>
    ''' Pv and Ps both come from the neck velocity: Pv against the fixed 4005 constant and Ps
    ''' against dVel1Inch. Pt is their sum times TotalMult.
    ''' </summary>
    Public Sub CalcPressureFromDuct(ByVal nCFM As Integer, ByVal dNeckArea As Double, ByVal dVel1Inch As Double, ByVal mult As PressureMultipliers)

        ' default to 0 pressure
        ClearCalcOutputs()

        Dim sTrace As New System.Text.StringBuilder

        ' trace
        sTrace.Append("PRESSURE CALCULATION (CalcPressureFromDuct): " &
            "CFM=" & nCFM & " NeckArea=" & dNeckArea & " Vel1Inch=" & dVel1Inch & vbNewLine)
        sTrace.Append("MULTIPLIERS: " & RecordPressureMultipliers(mult) & vbNewLine)

        ' check for issues
        If dNeckArea > 0 AndAlso dVel1Inch > 0 Then

            ' calculate Velocity
            NeckVelocity = Decimal.Round(nCFM / dNeckArea, 0, MidpointRounding.AwayFromZero)

            ' Pv & Ps
            Pv = ((NeckVelocity / 4005) ^ 2) * mult.VelocityMult
            ' Ps equals StaticMult when the velocity equals dVel1Inch. For example, 400 CFM
            ' through 0.5 sq ft gives 800 fpm. With dVel1Inch 1000 and all multipliers 1, Ps =
            ' 0.8^2 = 0.64, Pv = (800/4005)^2 ≈ 0.0399, and Pt ≈ 0.680.
            Ps = ((NeckVelocity / dVel1Inch) ^ 2) * mult.StaticMult

            ' Pt
            Pt = (Pv + Ps) * mult.TotalMult

            ' trace
            sTrace.Append("PRESSURE CALCULATION RESULT: Pv=" & Pv & " Ps=" & Ps & " Pt=" & Pt & vbNewLine)
        Else
            ' The outputs are left at the zeros set by ClearCalcOutputs, while the trace and model
            ' adjustment still run.
            sTrace.Append("PRESSURE CALCULATION PROBLEM: DIVIDE BY 0 DETECTED")
        End If

        ' trace
        ProgramTracer.TraceOut(sTrace.ToString)
        ' Runs after the trace is written, so anything it changes is not reflected in that trace.
        AdjustPressureBasedOnModel(ModelCode)

    End Sub

#End Region

#Region "Type 2 Calcs - Fpm Adjusted To Core For Neck Connection"

    ''' <summary>
    ''' Pv uses the neck velocity, while Ps uses the velocity through the core area, which is
    ''' usually a different opening.
    ''' </summary>
    Public Sub CalcPressureFromCore(ByVal nCFM As Integer, ByVal dNeckArea As Double, ByVal dCoreArea As Double, ByVal dVel1Inch As Double, ByVal mult As PressureMultipliers)

        ' default to 0 pressure
        ClearCalcOutputs()

        Dim sTrace As New System.Text.StringBuilder

        ' trace
        sTrace.Append("PRESSURE CALCULATION (CalcPressureFromCore): " &
            "CFM=" & nCFM & " CoreArea=" & dCoreArea & " NeckArea=" & dNeckArea & " Vel1Inch=" & dVel1Inch & vbNewLine)
        sTrace.Append("MULTIPLIERS: " & RecordPressureMultipliers(mult) & vbNewLine)

        ' check for issues
        If dNeckArea > 0 AndAlso dCoreArea > 0 AndAlso dVel1Inch > 0 Then

            ' calculate Velocity
            NeckVelocity = Decimal.Round(nCFM / dNeckArea, 0, MidpointRounding.AwayFromZero)
            ' This is the only value besides the pressures that CalcPressure_CompositeModel reads
            ' back from an inner calculator.
            CoreVelocity = Decimal.Round(nCFM / dCoreArea, 0, MidpointRounding.AwayFromZero)

            ' Pv & Ps
            Pv = ((NeckVelocity / 4005) ^ 2) * mult.VelocityMult
            ' Because the core area is normally smaller than the neck area, the core velocity is
            ' higher, and Ps grows with its square.
            Ps = ((CoreVelocity / dVel1Inch) ^ 2) * mult.StaticMult

            ' Pt
            Pt = (Pv + Ps) * mult.TotalMult

            ' trace
            sTrace.Append("PRESSURE CALCULATION RESULT: Pv=" & Pv & " Ps=" & Ps & " Pt=" & Pt & vbNewLine)
        Else
            sTrace.Append("PRESSURE CALCULATION PROBLEM: DIVIDE BY 0 DETECTED")
        End If

        ' trace
        ProgramTracer.TraceOut(sTrace.ToString)
        AdjustPressureBasedOnModel(ModelCode)

    End Sub

#End Region

#Region "Old Type 3,4 Calcs - AS, A, B, C, D, DD, ID, FD, MA, MB, MC, MD, ED, EE, EZ "

    ''' <summary>
    ''' Ps comes from the slot velocity divided by dCFM1Inch, so that divisor is compared against a
    ''' velocity here, not against a CFM.
    ''' </summary>
    Public Sub CalcPressure_LinearSlot(ByVal nCFM As Integer, ByVal dNeckArea As Double, ByVal dSlotArea As Double, ByVal dCFM1Inch As Double, ByVal mult As PressureMultipliers)

        ' default to 0 pressure
        ClearCalcOutputs()

        Dim sTrace As New System.Text.StringBuilder

        ' trace
        sTrace.Append("PRESSURE CALCULATION (CalcPressureFromLinearSlots): " &
            "CFM=" & nCFM & " NeckArea=" & dNeckArea & " SlotArea=" & dSlotArea & " CFM1Inch=" & dCFM1Inch & vbNewLine)
        sTrace.Append("MULTIPLIERS: " & RecordPressureMultipliers(mult) & vbNewLine)

        ' check for issues
        If dNeckArea > 0 AndAlso dSlotArea > 0 AndAlso dCFM1Inch > 0 Then

            ' calculate Velocity
            NeckVelocity = Decimal.Round(nCFM / dNeckArea, 0, MidpointRounding.AwayFromZero)
            ' Kept local, so CoreVelocity stays zero after this calculation.
            Dim SlotVelocity As Double = Decimal.Round(nCFM / dSlotArea, 0, MidpointRounding.AwayFromZero)

            ' Pv & Ps
            Pv = ((NeckVelocity / 4005) ^ 2) * mult.VelocityMult
            Ps = ((SlotVelocity / dCFM1Inch) ^ 2) * mult.StaticMult

            ' Pt
            Pt = (Pv + Ps) * mult.TotalMult

            ' trace
            sTrace.Append("PRESSURE CALCULATION RESULT: Pv=" & Pv & " Ps=" & Ps & " Pt=" & Pt & vbNewLine)
        Else
            sTrace.Append("PRESSURE CALCULATION PROBLEM: DIVIDE BY 0 DETECTED")
        End If

        ' trace
        ProgramTracer.TraceOut(sTrace.ToString)
        AdjustPressureBasedOnModel(ModelCode)

    End Sub

    ''' <summary>
    ''' Unlike the other forms, Ps is driven by the raw CFM rather than a velocity. For example, 300
    ''' CFM with dCFM1Inch 600 gives Ps = 0.25 × StaticMult.
    ''' </summary>
    Public Sub CalcPressure_DiscreteSize(ByVal nCFM As Integer, ByVal dDuctArea As Double, dCFM1Inch As Double, ByVal mult As PressureMultipliers)

        ' default to 0 pressure
        ClearCalcOutputs()

        Dim sTrace As New System.Text.StringBuilder

        ' trace
        sTrace.Append("PRESSURE CALCULATION (CalcPressure_DiscreteSize: " &
            "CFM=" & nCFM & " DuctArea=" & dDuctArea & " CFM1Inch=" & dCFM1Inch & vbNewLine)
        sTrace.Append("MULTIPLIERS: " & RecordPressureMultipliers(mult) & vbNewLine)

        ' check for issues
        If dDuctArea > 0 AndAlso dCFM1Inch > 0 Then

            ' calculate Velocity
            Dim Vel As Double = Decimal.Round(nCFM / dDuctArea, 0, MidpointRounding.AwayFromZero)
            ' The duct velocity is exposed through NeckVelocity so callers read it in the same
            ' field as in the other forms.
            NeckVelocity = Vel

            ' pressures
            Pv = ((Vel / 4005) ^ 2) * mult.VelocityMult
            ' dDuctArea affects only Pv, and dCFM1Inch affects only Ps.
            Ps = ((nCFM / dCFM1Inch) ^ 2) * mult.StaticMult

            ' total pressure
            Pt = (Pv + Ps) * mult.TotalMult

            ' trace
            sTrace.Append("PRESSURE CALCULATION RESULT: Pv=" & Pv & " Ps=" & Ps & " Pt=" & Pt)
        Else
            sTrace.Append("PRESSURE CALCULATION PROBLEM: DIVIDE BY 0 DETECTED")
        End If

        ' trace
        ProgramTracer.TraceOut(sTrace.ToString)
        AdjustPressureBasedOnModel(ModelCode)

    End Sub

#End Region

    ''' <summary>
    ''' Combines a base pressure built from the neck with an optional core's static pressure from a
    ''' separate calculator instance. dBaseCoreArea is only written to the trace.
    ''' </summary>
    Public Sub CalcPressure_CompositeModel(ByVal nCFM As Integer, ByVal dNeckArea As Double,
                                           ByVal dBaseCoreArea As Double, ByVal dOptCoreArea As Double,
                                           ByVal dVel1Inch As Double, ByVal BaseMult As PressureMultipliers,
                                           ByVal OptMult As PressureMultipliers)

        ' default to 0 pressure
        ClearCalcOutputs()

        ' A separate instance keeps the inner calculation from overwriting this object's outputs.
        ' Its fixed model code is what its own adjustment call receives.
        Dim ipc As New PressureCalculator("IJ SERIES")

        ' calc pressure of the optional core
        ipc.CalcPressureFromCore(nCFM / 4, dNeckArea, dOptCoreArea, dVel1Inch, OptMult)

        ' The inner call has already traced its own lines, so they appear before this
        ' calculation's trace.
        Dim sTrace As New System.Text.StringBuilder

        ' trace
        sTrace.Append("PRESSURE CALCULATION (CalcPressure_CompositeModel): " &
            "CFM=" & nCFM & " CoreArea=" & dBaseCoreArea & " NeckArea=" & dNeckArea & " Vel1Inch=" & dVel1Inch & vbNewLine)
        ' OptMult is not logged here; it appears in the inner calculator's trace instead.
        sTrace.Append("BASE MULTIPLIERS: " & RecordPressureMultipliers(BaseMult) & vbNewLine)

        ' check for issues
        If dNeckArea > 0 AndAlso dVel1Inch > 0 Then

            ' calculate Velocity
            NeckVelocity = Decimal.Round(nCFM / dNeckArea, 0, MidpointRounding.AwayFromZero)
            ' Taken as is from the inner run. If dOptCoreArea was not positive, its guard failed
            ' and both CoreVelocity and ipc.Ps are zero.
            CoreVelocity = ipc.CoreVelocity

            ' Pv
            Pv = ((NeckVelocity / 4005) ^ 2) * BaseMult.VelocityMult

            ' Ps
            Ps = (Pv * BaseMult.StaticMult) + ipc.Ps

            ' total pressure
            Pt = (Pv + Ps) * BaseMult.TotalMult

            ' trace
            sTrace.Append("PRESSURE CALCULATION RESULT: Pv=" & Pv & " Ps=" & Ps & " Pt=" & Pt & vbNewLine)
        Else
            ' Only the neck area and dVel1Inch are checked here; dOptCoreArea was checked inside
            ' the inner call.
            sTrace.Append("PRESSURE CALCULATION PROBLEM: DIVIDE BY 0 DETECTED")
        End If

        ' trace
        ProgramTracer.TraceOut(sTrace.ToString)
        ' The outer model adjustment runs last, after the inner calculator has made its own
        ' adjustment call.
        AdjustPressureBasedOnModel(ModelCode)

    End Sub

    ''' <summary>
    ''' Same shape as CalcPressureFromDuct, with the face area in place of the neck area.
    ''' </summary>
    Public Sub CalcPressure_RectSilencer(ByVal nCFM As Integer, ByVal dFaceArea As Double, dVel1Inch As Double, ByVal mult As PressureMultipliers)

        ' default to 0 pressure
        ClearCalcOutputs()

        Dim sTrace As New System.Text.StringBuilder

        ' trace
        sTrace.Append("PRESSURE CALCULATION (CalcPressure_RectSilencer: " &
            "CFM=" & nCFM & " FaceArea=" & dFaceArea & " Vel1Inch=" & dVel1Inch & vbNewLine)
        sTrace.Append("MULTIPLIERS: " & RecordPressureMultipliers(mult) & vbNewLine)

        ' check for issues
        If dFaceArea > 0 AndAlso dVel1Inch > 0 Then

            ' calculate Velocity
            Dim Vel As Double = Decimal.Round(nCFM / dFaceArea, 0, MidpointRounding.AwayFromZero)
            ' The face velocity is stored in NeckVelocity, and CoreVelocity stays zero.
            NeckVelocity = Vel

            ' pressures
            Pv = ((Vel / 4005) ^ 2) * mult.VelocityMult
            ' For example, 2000 CFM over 4 sq ft gives 500 fpm. With dVel1Inch 1000, Ps = 0.25 ×
            ' StaticMult.
            Ps = ((Vel / dVel1Inch) ^ 2) * mult.StaticMult

            ' total pressure
            Pt = (Pv + Ps) * mult.TotalMult

            ' trace
            sTrace.Append("PRESSURE CALCULATION RESULT: Pv=" & Pv & " Ps=" & Ps & " Pt=" & Pt)
        Else
            sTrace.Append("PRESSURE CALCULATION PROBLEM: DIVIDE BY 0 DETECTED")
        End If

        ' trace
        ProgramTracer.TraceOut(sTrace.ToString)
        AdjustPressureBasedOnModel(ModelCode)

    End Sub

#Region "Type 7 Calcs"
    ''' <summary>
    ''' Derives Pt directly from the core velocity and then backs Ps out as the part of Pt not taken
    ''' by Pv. This is the reverse order from the other forms.
    ''' </summary>
    Public Sub CalcPressureFromTotalPressure_Type7(ByVal nCFM As Integer, ByVal dNeckArea As Double, ByVal dCoreArea As Double,
                                                   ByVal dVel1Inch As Double, ByVal mult As PressureMultipliers, IsReturn As Boolean)

        ' default to 0 pressure
        ClearCalcOutputs()

        Dim sTrace As New System.Text.StringBuilder

        ' trace
        sTrace.Append("PRESSURE CALCULATION (Type 7): CFM=" & nCFM & " CoreArea=" & dCoreArea & " NeckArea=" & dNeckArea & " Vel1Inch=" & dVel1Inch & vbNewLine)
        sTrace.Append("MULTIPLIERS: " & RecordPressureMultipliers(mult) & vbNewLine)

        ' check for issues
        If dNeckArea > 0 AndAlso dCoreArea > 0 AndAlso dVel1Inch > 0 Then

            ' calculate Velocity
            NeckVelocity = Decimal.Round(nCFM / dNeckArea, 0, MidpointRounding.AwayFromZero)
            ' Pt depends only on this core velocity, and Pv depends only on the neck velocity.
            CoreVelocity = Decimal.Round(nCFM / dCoreArea, 0, MidpointRounding.AwayFromZero)

            ' Pv, Pt, Ps
            Pt = ((CoreVelocity / dVel1Inch) ^ 2) * mult.TotalMult
            ' Pv must be computed after Pt and before Ps, because Ps is derived from both.
            Pv = ((NeckVelocity / 4005) ^ 2) * mult.VelocityMult
            ' Ps can come out negative when Pv exceeds Pt. For a return, CalcMultipliers sets
            ' TotalMult to -1. With a core velocity equal to dVel1Inch, Pt = -1, and an 800 fpm
            ' neck gives Ps ≈ (-1 - 0.0399) × StaticMult.
            Ps = (Pt - Pv) * mult.StaticMult

            ' trace
            sTrace.Append("PRESSURE CALCULATION RESULT: Pv=" & Pv & " Ps=" & Ps & " Pt=" & Pt & vbNewLine)
        Else
            sTrace.Append("PRESSURE CALCULATION PROBLEM: DIVIDE BY 0 DETECTED")
        End If

        ' trace
        ProgramTracer.TraceOut(sTrace.ToString)
        AdjustPressureBasedOnModel(ModelCode)

    End Sub

#End Region

    Public Shared Function CalcMultipliers(SelectedModelType As String, PressureCalcType As String, AttPlenum As String,
                                           IsReturn As Boolean, HasDamper As Boolean,
                                           HasTRV As Boolean, HasPyrDeflector As Boolean) As PressureMultipliers

        ' PURPOSE: EASE A SELECTION CAN HAVE MULTIPLE BRANCH OF MULTIPLIER CALCULATION THIS CAN GET LARGE FAST
        '           WITH INCREASING MODELS, SO DO THE MULTIPLIER CALCULATION HERE ON A MODEL BY MODEL BASIS
        '           TO IMPROVE READABILITY AND MAINTAINABILITY.

        Dim mult As New PressureMultipliers


        ' This is an assignment rather than an increment, and it applies only to linear slots with
        ' plenum "A"; the adjustments below never touch this model.
        If SelectedModelType = "LINEAR SLOT" AndAlso AttPlenum = "A" Then
            mult.StaticMult = 1.1
        End If


        ' model specific static multipliers
        If SelectedModelType = "IJ SERIES" OrElse SelectedModelType = "EJ SERIES" Then
            ' A damper on IJ or EJ series raises StaticMult from 1 to 1.2.
            If HasDamper Then mult.StaticMult += 0.2
        ElseIf SelectedModelType = "DROPBOX" Then
            If HasPyrDeflector Then
                ' A dropbox with a deflector gives 0.7; without one it gives 1.2.
                mult.StaticMult -= 0.3
            Else
                mult.StaticMult += 0.2
            End If
        End If

        ' TRV multiplier
        If HasTRV AndAlso Not IsReturn Then mult.TotalMult += 0.35

        ' OPPOSE MULT SIGN ON RETURNS
        If PressureCalcType = "T7" Then
            ' Replaces TotalMult outright instead of negating it. The TRV increase above never
            ' applies to returns, so before this line TotalMult is always 1 here.
            If IsReturn Then mult.TotalMult = -1
        Else
            ' For other calc types, a return flips only the static sign. For example, a return
            ' dropbox without a deflector ends with StaticMult -1.2.
            If IsReturn Then mult.StaticMult *= -1
        End If

        ' VelocityMult is never changed here, so it is always 1 in the returned object.
        Return mult

    End Function

    ''' <summary>
    ''' Builds the one-line text that every Calc method appends to its trace, in Pv, Ps, Pt order.
    ''' </summary>
    Public Shared Function RecordPressureMultipliers(ByVal mult As PressureMultipliers) As String
        Return $"PvMult={mult.VelocityMult} PsMult={mult.StaticMult} PtMult={mult.TotalMult}"
    End Function

    ''' <summary>
    ''' Called at the end of every Calc method with ModelCode, after the trace has been written.
    ''' </summary>
    Public Sub AdjustPressureBasedOnModel(sModel As String)

    End Sub

End Class

#Region "Pressure multiplier class"

''' <summary>
''' Every multiplier starts at 1, so a fresh instance leaves the formulas unscaled, and
''' CalcMultipliers adjusts from that baseline.
''' </summary>
Public Class PressureMultipliers
    Public StaticMult As Double = 1
    Public VelocityMult As Double = 1
    Public TotalMult As Double = 1
End Class

#End Region
