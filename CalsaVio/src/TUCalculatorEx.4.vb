' Computes sensor signal values and octave-band sound results for terminal units as part of
' TUCalculatorEx. GetAirflowSensorSignal walks the configured sensor slots and uses GetSensorSize
' and GetSensorAirflow to pick a size and an airflow for each slot from the model type. It then
' turns each matching K factor row into a squared ratio. The two sound methods take table names
' from the TUSoundTableSelector data, load the sound tables, interpolate six-band sound power,
' subtract profile attenuation, and rate each path and the combined space level with
' GetSoundCriteria. Both sound methods read Settings and CurrentIteration and fill a TUSoundValues
' whose failed paths carry '*' placeholders. They record one error on the current iteration when
' the result ends up invalid.
Imports System.Data.OleDb
Imports System.IO
Imports GalaSoft.MvvmLight.Messaging
Imports SpreadsheetGear
Imports System.Windows
Imports DravatraModel


Partial Public Class TUCalculatorEx

#Region "Performance Calculations"


    ''' <summary>
    ''' Returns a three-element array indexed by sensor slot, where each entry is (airflow / K
    ''' factor) squared and rounded to two places. For example, airflow 400 and K factor 300 give
    ''' 1.333 squared, stored as 1.78. The bMax flag selects maximum or minimum airflows.
    ''' </summary>
    Public Function GetAirflowSensorSignal(iteration As TUCalcIteration, bMax As Boolean) As Double()

        ' New Double(2) gives indices 0 to 2, which matches the three slot cases in GetSensorSize
        ' and GetSensorAirflow. Slots that are never assigned keep 0.
        Dim KFactorArray() = New Double(2) {}

        ' With no signal rows loaded, no lookups run and every slot returns 0.
        If Settings.TUDataSet.TUSensorSignal.Rows.Count > 0 Then
            Dim sensorSize As String
            Dim signalCode As String
            Dim criteria As String
            Dim iSignalAirflow As Integer
            Dim idx = 0

            Dim dSignal = 0.0
            ' Each Settings.Sensors entry is a signal type code, and its position decides which
            ' size and airflow are used for it.
            Dim sensors = Settings.Sensors
            For idx = 0 To sensors.Length - 1
                signalCode = sensors(idx)
                ' Empty codes mark unused slots and leave their entries at 0.
                If Not String.IsNullOrEmpty(signalCode) Then
                    sensorSize = GetSensorSize(idx, iteration)
                    ' Both the slot's size string and the type code must match for a row to be
                    ' used.
                    criteria = $"[Size] ='{sensorSize}' AND [TypeCode] ='{signalCode}'"
                    dSignal = 0
                    Dim rows = UtilityFunctions.SafeGetRows(Settings.TUDataSet.TUSensorSignal, criteria)
                    ' Only an exact single match is used. No row, or several rows, leave dSignal
                    ' at 0, so the slot reports zero.
                    If rows.Length = 1 Then
                        Dim kFactor = Globals.SafeGetDbl(rows(0)("Kfactor"), 0)
                        ' Airflow is read from UserCriteria, while the size above comes from the
                        ' passed iteration.
                        iSignalAirflow = GetSensorAirflow(UserCriteria, idx, bMax)

                        ' Integer airflow divided by the Double K factor gives a Double ratio,
                        ' which is then squared. For example, 500 / 250 = 2, which gives 4.
                        dSignal = Math.Pow(iSignalAirflow / kFactor, 2)
                    End If
                    dSignal = Math.Round(dSignal, 2)
                    KFactorArray(idx) = dSignal
                End If
            Next
        End If

        Return KFactorArray
    End Function
    ''' <summary>
    ''' Chooses the size string used to find a slot's K factor. For models containing "DUAL", slot 0
    ''' maps to the inlet size code, slot 1 to the hot inlet size and slot 2 to the casing size; any
    ''' other slot gives an empty string. "SINGLE" models use the inlet size code for every slot,
    ''' and all other models use InletSize as an integer, or 0 when it can't be read. The Contains
    ''' checks are case-sensitive, and "DUAL" is tested first.
    ''' </summary>
    Private Function GetSensorSize(idx As Integer, iter As TUCalcIteration) As String
        Dim strSize As String = String.Empty

        If Settings.ModelType.Contains("DUAL") Then
            Select Case idx
                Case 0 'Primary Inlet
                    strSize = iter.InletSizeCode.ToString
                Case 1 'Primary HW
                    strSize = Globals.SafeGetInt(iter.InletSizeHot, 0).ToString
                Case 2 'Secondary Casing Size
                    strSize = iter.CasingSize
            End Select
        Else
            If Settings.ModelType.Contains("SINGLE") Then
                strSize = iter.InletSizeCode.ToString
            Else
                strSize = Globals.SafeGetInt(iter.InletSize, 0).ToString
            End If
        End If

        Return strSize
    End Function
    ''' <summary>
    ''' Chooses the airflow for a slot, reading max or min values according to bMax. In dual models,
    ''' slot 0 uses the primary airflow and slot 1 the hot airflow. Slot 2 uses the primary max when
    ''' bMax is set, and otherwise the sum of the primary and hot minimums, for example 200 + 150 =
    ''' 350. Other models fill only slot 0; every other slot returns the Integer default of 0.
    ''' </summary>
    Private Function GetSensorAirflow(iter As TUCalcIteration, idx As Integer, bMax As Boolean) As Integer
        Dim iAirflow As Integer

        If Settings.ModelType.Contains("DUAL") Then
            Select Case idx
                Case 0 'Primary Inlet
                    If bMax Then
                        iAirflow = Globals.SafeGetInt(iter.PrimaryMaxAirflow, 0)
                    Else
                        iAirflow = Globals.SafeGetInt(iter.PrimaryMinAirflow, 0)
                    End If
                Case 1 'Primary HW
                    If bMax Then
                        iAirflow = Globals.SafeGetInt(iter.PrimaryMaxAirflowHot, 0)
                    Else
                        iAirflow = Globals.SafeGetInt(iter.PrimaryMinAirflowHot, 0)
                    End If
                Case 2 'Secondary Casing Size
                    If bMax Then
                        iAirflow = Globals.SafeGetInt(iter.PrimaryMaxAirflow, 0)
                    Else
                        iAirflow = Globals.SafeGetInt(iter.PrimaryMinAirflow, 0) + Globals.SafeGetInt(iter.PrimaryMinAirflowHot, 0)
                    End If
            End Select
        Else
            If idx = 0 Then
                If bMax Then
                    iAirflow = Globals.SafeGetInt(iter.PrimaryMaxAirflow, 0)
                Else
                    iAirflow = Globals.SafeGetInt(iter.PrimaryMinAirflow, 0)
                End If
            End If
        End If

        Return iAirflow
    End Function
#End Region

#Region "Sound Calculations"


    ''' <summary>
    ''' Builds discharge, radiated and space sound results for a single-duct unit at PrimaryCFM and
    ''' dPs. Tables are chosen by model, flo model, insulation, hot water rows and casing. Discharge
    ''' rows are read by InletSizeCode and radiated rows by the code from GetRadiatedUnitSizeCode. A
    ''' path that does not yield exactly six bands gets '*' placeholders and marks the result
    ''' invalid.
    ''' </summary>
    Public Function GetSingleDuctSoundData(PrimaryCFM As Double, dPs As Double, InletSizeCode As Integer) As TUSoundValues
        Dim soundData As New TUSoundValues()
        Dim ErrorMessage As String = ""

        ' A non-positive pressure drop can't be looked up, so the method returns at once after
        ' recording its own message. The generic out-of-range message at the end is not added in
        ' this case.
        If dPs <= 0 Then
            soundData.Valid = False
            ErrorMessage = "Sound calculation error. Input DPS <= 0."
            RecordError(CurrentIteration, ErrorMessage)
            Return soundData
        End If


        Dim soundAdapter As New TUDataDataSetTableAdapters.TUSoundTableSelectorTableAdapter()

        Dim lineData As New TUDataDataSet()
        Dim dischargeSoundAdapter As New TUDataDataSetTableAdapters.TUSoundTablesTableAdapter()

        Dim RadiatedSoundData As New TUDataDataSet
        Dim DischargeSoundData As New TUDataDataSet
        Dim soundDataSet As New TUDataDataSet

        Dim RadiatedTableName = ""
        Dim DischargeTableName = ""

        Try
            Dim hwRows As Integer = 0

            ' Hot water rows take part in table selection only when the hot water panel is shown.
            ' Otherwise 0 is passed to the selector.
            If Settings.HWPanelVisibility = Visibility.Visible Then
                hwRows = CurrentIteration.HWC_Rows
            End If
            'single Duct are stored in the same radiated tables as single duct reheat
            Dim iLookupUnitSizeCode As Integer = GetRadiatedUnitSizeCode(InletSizeCode)

            ' The selector query returns table names, and only the first row's TableName is used.
            ' The sound data itself is loaded by the second adapter into a separate data set for
            ' each path.
            soundAdapter.FillByParameters1(lineData.TUSoundTableSelector, Settings.ModelType, Settings.FloModel, "DISCHARGE", Settings.InsulationCode, hwRows, Settings.CasingCode)
            If lineData.TUSoundTableSelector.Rows.Count > 0 Then
                DischargeTableName = lineData.TUSoundTableSelector.Rows(0)("TableName")

                dischargeSoundAdapter.FillBySingleDuctParameters(DischargeSoundData.TUSoundTables, DischargeTableName, InletSizeCode)
            End If


            ' The same selector table is refilled for the radiated query, so the discharge table
            ' name must be read before this call.
            soundAdapter.FillByParameters1(lineData.TUSoundTableSelector, Settings.ModelType, Settings.FloModel, "RADIATED", Settings.InsulationCode, hwRows, Settings.CasingCode)
            If lineData.TUSoundTableSelector.Rows.Count > 0 Then
                RadiatedTableName = lineData.TUSoundTableSelector.Rows(0)("TableName")
                dischargeSoundAdapter.FillBySingleDuctParameters(RadiatedSoundData.TUSoundTables, RadiatedTableName, iLookupUnitSizeCode)
            End If


            Dim RadiatedSoundLevels = New ArrayList(6)
            Dim DischargeSoundLevels = New ArrayList(6)

            Dim lookupCFM = 0

            ' The CFM is converted through its string form; when parsing fails, lookupCFM stays 0.
            Integer.TryParse(CStr(PrimaryCFM), lookupCFM)
            'Get interpolated octave band sound power values for radiated and discharge sound
            If RadiatedSoundData.TUSoundTables.Rows.Count > 0 Then
                ' Interpolates the six octave-band sound power values over the CFM and dPS columns
                ' of the loaded table.
                RadiatedSoundLevels = Interpolator.GetLwArrayTUDblInterp(lookupCFM, dPs, RadiatedSoundData.TUSoundTables, "CFM", "dPS", 5)

            End If
            ' An empty table or an empty interpolation result marks the data invalid. The band
            ' count is checked again separately below.
            If RadiatedSoundData.TUSoundTables.Rows.Count = 0 Or (RadiatedSoundLevels Is Nothing OrElse RadiatedSoundLevels.Count = 0) Then
                soundData.Valid = False
            End If

            If DischargeSoundData.TUSoundTables.Rows.Count > 0 Then
                DischargeSoundLevels = Interpolator.GetLwArrayTUDblInterp(lookupCFM, dPs, DischargeSoundData.TUSoundTables, "CFM", "dPS", 5)
            End If
            If DischargeSoundData.TUSoundTables.Rows.Count = 0 Or (DischargeSoundLevels Is Nothing OrElse DischargeSoundLevels.Count = 0) Then
                soundData.Valid = False
            End If

            'Get duct element attenuation values for the given airflow

            Dim DischargeAttenuation = New ArrayList()
            Dim RadiatedAttenuation = New ArrayList()

            ' Fills both attenuation lists in place from the duct profile, at the primary airflow
            ' converted to an integer.
            GetAttenuationFromProfile(DischargeAttenuation, RadiatedAttenuation, CInt(PrimaryCFM))

            ' Exactly six bands are required because the steps below index bands 0 to 5 directly.
            If RadiatedSoundLevels IsNot Nothing AndAlso RadiatedSoundLevels.Count = 6 Then
                soundData.RadiatedSoundLevels = RadiatedSoundLevels
                If RadiatedAttenuation IsNot Nothing AndAlso RadiatedAttenuation.Count > 0 Then
                    soundData.RadiatedAttenuation = RadiatedAttenuation
                Else
                    ' An empty profile is treated as no attenuation, so the attenuated levels
                    ' equal the raw levels.
                    soundData.RadiatedAttenuation = New ArrayList({0, 0, 0, 0, 0, 0})
                End If

                'Subtract attenutation to attenuated sound power levels
                Dim attRadSound = New ArrayList()

                ' Each band is clamped at 0. For example, 52 - 7 = 45, but 30 - 35 gives 0 rather
                ' than a negative level.
                attRadSound.Add(Math.Max(0, soundData.RadiatedSoundLevels(0) - soundData.RadiatedAttenuation(0)))
                attRadSound.Add(Math.Max(0, soundData.RadiatedSoundLevels(1) - soundData.RadiatedAttenuation(1)))
                attRadSound.Add(Math.Max(0, soundData.RadiatedSoundLevels(2) - soundData.RadiatedAttenuation(2)))
                attRadSound.Add(Math.Max(0, soundData.RadiatedSoundLevels(3) - soundData.RadiatedAttenuation(3)))
                attRadSound.Add(Math.Max(0, soundData.RadiatedSoundLevels(4) - soundData.RadiatedAttenuation(4)))
                attRadSound.Add(Math.Max(0, soundData.RadiatedSoundLevels(5) - soundData.RadiatedAttenuation(5)))

                soundData.AttenuatedRadiatedSoundLevels = attRadSound

                'Get radiated octave band levels, NC value, and dominant octave band
                Dim radSoundCriteria = GetSoundCriteria(attRadSound, "Noise")
                ' The numeric criteria value is kept apart from the display string, which joins
                ' the trimmed return message directly to the value with no separator.
                soundData.RadiatedNC = radSoundCriteria.CriteriaValue

                soundData.RadiatedNC_Display = Trim(radSoundCriteria.ReturnMessage) & radSoundCriteria.CriteriaValue
                soundData.RadiatedDominantOB = radSoundCriteria.OctaveBand
            Else
                ' The '*' placeholders mark the path as unavailable for display; these arrays hold
                ' strings, not numbers.
                soundData.RadiatedSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.RadiatedAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.AttenuatedRadiatedSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.RadiatedNC_Display = "*"
                soundData.RadiatedDominantOB = "*"
                soundData.Valid = False
            End If

            ' Discharge follows the same rules as radiated: six bands are required, empty
            ' attenuation is treated as zeros, and each band is clamped at 0.
            If DischargeSoundLevels IsNot Nothing AndAlso DischargeSoundLevels.Count = 6 Then
                soundData.DischargeSoundLevels = DischargeSoundLevels
                If DischargeAttenuation IsNot Nothing AndAlso DischargeAttenuation.Count > 0 Then
                    soundData.DischargeAttenuation = DischargeAttenuation
                Else
                    soundData.DischargeAttenuation = New ArrayList({0, 0, 0, 0, 0, 0})
                End If

                'Subtract attenutation to get discharge sound power levels and attenuated sound power levels
                Dim attDischargetSound = New ArrayList()

                attDischargetSound.Add(Math.Max(0, soundData.DischargeSoundLevels(0) - soundData.DischargeAttenuation(0)))
                attDischargetSound.Add(Math.Max(0, soundData.DischargeSoundLevels(1) - soundData.DischargeAttenuation(1)))
                attDischargetSound.Add(Math.Max(0, soundData.DischargeSoundLevels(2) - soundData.DischargeAttenuation(2)))
                attDischargetSound.Add(Math.Max(0, soundData.DischargeSoundLevels(3) - soundData.DischargeAttenuation(3)))
                attDischargetSound.Add(Math.Max(0, soundData.DischargeSoundLevels(4) - soundData.DischargeAttenuation(4)))
                attDischargetSound.Add(Math.Max(0, soundData.DischargeSoundLevels(5) - soundData.DischargeAttenuation(5)))

                soundData.AttenuatedDischargeSoundLevels = attDischargetSound

                'Get department octave band levels, NC value, and dominant octave band
                Dim dischargeSoundCriteria = GetSoundCriteria(attDischargetSound, "Noise")

                soundData.DischargeNC = dischargeSoundCriteria.CriteriaValue

                soundData.DischargeNC_Display = Trim(dischargeSoundCriteria.ReturnMessage) & dischargeSoundCriteria.CriteriaValue
                soundData.DischargeDominantOB = dischargeSoundCriteria.OctaveBand
            Else
                soundData.DischargeSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.DischargeAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.AttenuatedDischargeSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.DischargeNC_Display = "*"
                soundData.DischargeDominantOB = "*"
                soundData.Valid = False
            End If

            'get space sound pressure

            Dim bValid As Boolean = IsValidSoundArray(soundData.AttenuatedRadiatedSoundLevels)
            Dim bValid2 As Boolean = IsValidSoundArray(soundData.AttenuatedDischargeSoundLevels)
            ' Space sound combines the attenuated radiated and discharge levels, so it is computed
            ' only when both arrays pass IsValidSoundArray.
            If Not bValid OrElse Not bValid2 Then 'or discharge
                soundData.SpaceNC = "*"
                soundData.SpaceDominantOB = "*"
                soundData.SpaceSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.Valid = False

            Else
                ' GetSpaceSoundPressure takes the two attenuated six-band arrays, and its result
                ' is rated with the same "Noise" criteria as each path.
                soundData.SpaceSoundLevels = GetSpaceSoundPressure(soundData.AttenuatedRadiatedSoundLevels, soundData.AttenuatedDischargeSoundLevels)

                Dim spaceSoundCriteria = GetSoundCriteria(soundData.SpaceSoundLevels, "Noise")

                ' Unlike the path results, SpaceNC stores the display string rather than the bare
                ' criteria value.
                soundData.SpaceNC = Trim(spaceSoundCriteria.ReturnMessage) & spaceSoundCriteria.CriteriaValue
                soundData.SpaceDominantOB = spaceSoundCriteria.OctaveBand
            End If
        Catch ex As Exception
            ' Any exception during lookup or arithmetic leaves the partly filled result in place,
            ' marks it invalid and reports it through Globals.HandleException.
            soundData.Valid = False
            Globals.HandleException(ex, False, True, "TUPerformanceViewModel GetSingleDuctSoundData")
        End Try

        ' After the early return, every cause of invalid data leads to the same single message on
        ' CurrentIteration.
        If Not soundData.Valid Then
            ErrorMessage = "Sound data out of range."
            RecordError(CurrentIteration, ErrorMessage)
        End If

        Return soundData
    End Function


    ''' <summary>
    ''' Builds sound results for a series fan unit across three paths. Radiated fan and discharge
    ''' fan are read by unit size code and interpolated on CFM only, at FanRange. Radiated PRI is
    ''' read by unit size and inlet size and interpolated on both CFM and dPs. Unlike the
    ''' single-duct method, the selector is queried without the model type and dPs is not checked up
    ''' front.
    ''' </summary>
    Public Function GetSeriesSoundData(FanRange As Double, dPs As Double) As TUSoundValues
        Dim soundData As New TUSoundValues()
        Dim ErrorMessage As String = ""

        Dim soundAdapter As New TUDataDataSetTableAdapters.TUSoundTableSelectorTableAdapter()

        Dim lineData As New TUDataDataSet()
        Dim dischargeSoundAdapter As New TUDataDataSetTableAdapters.TUSoundTablesTableAdapter()

        Dim RadiatedSoundData As New TUDataDataSet
        Dim RadiatedPRISoundData As New TUDataDataSet
        Dim DischargeSoundData As New TUDataDataSet

        Try
            Dim DischargeTableName = ""
            Dim RadiatedTableName = ""
            Dim RadiatedFanPriTableName = ""

            'Get radiated sound data for given role, insulation, rows, and casing size
            Dim insCode = Settings.FloModel.Substring(0, 3)

            Dim hwRows As Integer = 0

            If Settings.HWPanelVisibility = Visibility.Visible Then
                hwRows = CurrentIteration.HWC_Rows
            End If

            ' The "DISCHARGEFAN", "RADIATEDFAN" and "RADIATEDFANPRI" queries pick the three table
            ' names. Each name is read from the selector before the next refill replaces its rows.
            soundAdapter.FillByParameters3(lineData.TUSoundTableSelector, Settings.FloModel, "DISCHARGEFAN", Settings.InsulationCode, hwRows, Settings.CasingCode)
            If lineData.TUSoundTableSelector.Rows.Count > 0 Then
                DischargeTableName = lineData.TUSoundTableSelector.Rows(0)("TableName")

                dischargeSoundAdapter.FillBySeriesParameters2(DischargeSoundData.TUSoundTables, DischargeTableName, CurrentIteration.UnitSizeCode)
            End If


            soundAdapter.FillByParameters3(lineData.TUSoundTableSelector, Settings.FloModel, "RADIATEDFAN", Settings.InsulationCode, hwRows, Settings.CasingCode)
            If lineData.TUSoundTableSelector.Rows.Count > 0 Then
                RadiatedTableName = lineData.TUSoundTableSelector.Rows(0)("TableName")
                dischargeSoundAdapter.FillBySeriesParameters2(RadiatedSoundData.TUSoundTables, RadiatedTableName, CurrentIteration.UnitSizeCode)
            End If

            'Get radiated PRI sound data for unit size and PRI inlet size
            soundAdapter.FillByParameters3(lineData.TUSoundTableSelector, Settings.FloModel, "RADIATEDFANPRI", Settings.InsulationCode, hwRows, Settings.CasingCode)
            If lineData.TUSoundTableSelector.Rows.Count > 0 Then
                RadiatedFanPriTableName = lineData.TUSoundTableSelector.Rows(0)("TableName")
                ' The PRI table is also keyed by inlet size, converted to Short. A value outside
                ' the Short range throws, and the catch marks the result invalid.
                dischargeSoundAdapter.FillBySeriesParameters1(RadiatedPRISoundData.TUSoundTables, RadiatedFanPriTableName, CurrentIteration.UnitSizeCode, CShort(CurrentIteration.InletSize))
            End If


            Dim RadiatedSoundLevels = New ArrayList(6)
            Dim RadiatedPRISoundLevels = New ArrayList(6)
            Dim DischargeSoundLevels = New ArrayList(6)

            Dim lookupCFM = 0

            ' FanRange is parsed the same way as the single-duct CFM and also serves as the CFM
            ' for the PRI lookup.
            Int32.TryParse(CStr(FanRange), lookupCFM)

            'Get interpolated octave band sound power values for radiated sound
            If RadiatedSoundData.TUSoundTables.Rows.Count > 0 Then
                ' Single interpolation on the CFM column only, so dPs does not affect the radiated
                ' and discharge fan levels.
                RadiatedSoundLevels = Interpolator.GetLwArrayTUSingleInterp(lookupCFM, RadiatedSoundData.TUSoundTables, "CFM")

            End If
            If lineData.TUSoundTableSelector.Rows.Count = 0 Or (RadiatedSoundLevels Is Nothing OrElse RadiatedSoundLevels.Count = 0) Then
                soundData.Valid = False
            End If

            If DischargeSoundData.TUSoundTables.Rows.Count > 0 Then
                DischargeSoundLevels = Interpolator.GetLwArrayTUSingleInterp(lookupCFM, DischargeSoundData.TUSoundTables, "CFM")
            End If
            If DischargeSoundData.TUSoundTables.Rows.Count = 0 Or (DischargeSoundLevels Is Nothing OrElse DischargeSoundLevels.Count = 0) Then
                soundData.Valid = False
            End If

            'get radiated PRI sound
            If RadiatedPRISoundData.TUSoundTables.Rows.Count > 0 Then
                ' PRI sound is the only series path that also depends on dPs.
                RadiatedPRISoundLevels = Interpolator.GetLwArrayTUDblInterp(lookupCFM, dPs, RadiatedPRISoundData.TUSoundTables, "CFM", "dPs", 5)
            End If
            If RadiatedPRISoundData.TUSoundTables.Rows.Count = 0 Or (RadiatedPRISoundLevels Is Nothing OrElse RadiatedPRISoundLevels.Count = 0) Then
                soundData.Valid = False
            End If

            'Get duct element attenuation values for the given airflow

            Dim DischargeAttenuation = New ArrayList()
            Dim RadiatedAttenuation = New ArrayList()

            Dim DischargeFanAttenuation = New ArrayList()
            Dim RadiatedFanAttenuation = New ArrayList()


            ' Two profiles are read. The one at the maximum primary CFM supplies the radiated
            ' attenuation used by both the radiated fan and PRI paths. The one at the fan airflow
            ' supplies the discharge fan attenuation.
            GetAttenuationFromProfile(DischargeAttenuation, RadiatedAttenuation, Settings.MaxPrimaryCFM)
            'use valid single duct attenuation for discharge path for valid radiated PRI sound
            GetAttenuationFromProfile(DischargeFanAttenuation, RadiatedFanAttenuation, Globals.SafeGetInt(Settings.FanAirflow, 0))

            'Radiated Fan
            If RadiatedSoundLevels IsNot Nothing AndAlso RadiatedSoundLevels.Count = 6 Then

                soundData.RadiatedFanSoundLevels = RadiatedSoundLevels
                ' With a sound elbow attached, its attenuation is taken off the raw fan levels
                ' before the profile attenuation, so both reductions apply.
                If Settings.SoundElbowAttached Then
                    soundData.RadiatedFanSoundLevels = Calculators.SubtractArrays(soundData.RadiatedFanSoundLevels, soundData.SoundElbowAttenuation, 0)
                End If
                ' As in the single duct path, zeros stand in for an empty profile.
                If RadiatedAttenuation IsNot Nothing AndAlso RadiatedAttenuation.Count > 0 Then
                    soundData.RadiatedFanAttenuation = RadiatedAttenuation
                Else
                    soundData.RadiatedFanAttenuation = New ArrayList({0, 0, 0, 0, 0, 0})
                End If

                'Subtract attenuation to get attenuated sound power levels

                Dim attRadFanSound = New ArrayList()
                ' Uses the same per-band subtraction clamped at 0 as the single-duct path, written
                ' as a loop over bands 0 to 5.
                For idx = 0 To 5
                    attRadFanSound.Add(Math.Max(0, soundData.RadiatedFanSoundLevels(idx) - soundData.RadiatedFanAttenuation(idx)))
                Next
                soundData.AttenuatedRadiatedFanSoundLevels = attRadFanSound

                'Get radiated octave band levels, NC value, and dominant octave band
                Dim radSoundCriteria = GetSoundCriteria(attRadFanSound, "Noise")

                soundData.RadiatedFanNC_Display = Trim(radSoundCriteria.ReturnMessage) & radSoundCriteria.CriteriaValue
                soundData.RadiatedFanDominantOB = radSoundCriteria.OctaveBand
            Else
                soundData.RadiatedFanSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.RadiatedFanAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.AttenuatedRadiatedFanSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.RadiatedFanNC_Display = "*"
                soundData.RadiatedFanDominantOB = "*"
                soundData.Valid = False
            End If

            'Discharge Fan
            If DischargeSoundLevels IsNot Nothing AndAlso DischargeSoundLevels.Count = 6 Then

                'set sound power to total tu sound pressure
                soundData.DischargeFanSoundLevels = DischargeSoundLevels
                ' Discharge fan attenuation comes from the fan airflow profile, not from the
                ' primary profile used for the radiated paths.
                If DischargeFanAttenuation IsNot Nothing AndAlso DischargeFanAttenuation.Count > 0 Then
                    soundData.DischargeFanAttenuation = DischargeFanAttenuation
                Else
                    soundData.DischargeFanAttenuation = New ArrayList({0, 0, 0, 0, 0, 0})
                End If


                'Subtract attenuation to get discharge sound power levels and attenuated sound power levels
                Dim attDischargeFanSound = New ArrayList()
                For idx = 0 To 5
                    attDischargeFanSound.Add(Math.Max(0, soundData.DischargeFanSoundLevels(idx) - soundData.DischargeFanAttenuation(idx)))
                Next
                soundData.AttenuatedDischargeFanSoundLevels = attDischargeFanSound

                'Get department octave band levels, NC value, and dominant octave band
                Dim dischargeSoundCriteria = GetSoundCriteria(attDischargeFanSound, "Noise")

                soundData.DischargeFanNC = dischargeSoundCriteria.CriteriaValue

                soundData.DischargeFanNC_Display = Trim(dischargeSoundCriteria.ReturnMessage) & dischargeSoundCriteria.CriteriaValue
                soundData.DischargeFanDominantOB = dischargeSoundCriteria.OctaveBand
            Else
                soundData.DischargeFanSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.DischargeFanAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.AttenuatedDischargeFanSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.DischargeFanNC_Display = "*"
                soundData.DischargeFanDominantOB = "*"
                soundData.Valid = False
            End If
            'Radiated PRI Fan
            If RadiatedPRISoundLevels IsNot Nothing AndAlso RadiatedPRISoundLevels.Count = 6 Then

                ' The PRI path gets the same elbow reduction and shares the radiated attenuation
                ' list with the radiated fan path.
                soundData.RadiatedFanPRISoundLevels = RadiatedPRISoundLevels
                If Settings.SoundElbowAttached Then
                    soundData.RadiatedFanPRISoundLevels = Calculators.SubtractArrays(soundData.RadiatedFanPRISoundLevels, soundData.SoundElbowAttenuation, 0)
                End If
                If RadiatedAttenuation IsNot Nothing AndAlso RadiatedAttenuation.Count > 0 Then
                    soundData.RadiatedFanPRIAttenuation = RadiatedAttenuation
                Else
                    soundData.RadiatedFanPRIAttenuation = New ArrayList({0, 0, 0, 0, 0, 0})
                End If

                'Subtract attenuation to get attenuated sound power levels
                Dim attRadFanPRISound = New ArrayList()
                For idx = 0 To 5
                    attRadFanPRISound.Add(Math.Max(0, soundData.RadiatedFanPRISoundLevels(idx) - soundData.RadiatedFanPRIAttenuation(idx)))
                Next
                soundData.AttenuatedRadiatedFanPRISoundLevels = attRadFanPRISound

                'Get radiated PRI octave band levels, NC value, and dominant octave band
                Dim radSoundCriteria = GetSoundCriteria(attRadFanPRISound, "Noise")

                soundData.RadiatedFanPRINC = radSoundCriteria.CriteriaValue
                soundData.RadiatedFanPRINC_Display = Trim(radSoundCriteria.ReturnMessage) & radSoundCriteria.CriteriaValue
                soundData.RadiatedFanPRIDominantOB = radSoundCriteria.OctaveBand

            Else
                soundData.RadiatedFanPRISoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.RadiatedFanPRIAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.AttenuatedRadiatedFanPRISoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.RadiatedFanPRINC_Display = "*"
                soundData.RadiatedFanPRIDominantOB = "*"
                soundData.Valid = False
            End If

            'get space sound pressure
            Dim bValid As Boolean = IsValidSoundArray(soundData.AttenuatedRadiatedFanSoundLevels)
            Dim bValid2 As Boolean = IsValidSoundArray(soundData.AttenuatedDischargeFanSoundLevels)
            ' Space fan sound needs both fan paths. The PRI space level below is checked on its
            ' own, so one may be valid while the other is '*'.
            If Not bValid OrElse Not bValid2 Then 'or discharge
                soundData.SpaceFanNC = "*"
                soundData.SpaceFanDominantOB = "*"
                soundData.SpaceFanSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.Valid = False

            Else
                soundData.SpaceFanSoundLevels = GetSpaceSoundPressure(soundData.AttenuatedRadiatedFanSoundLevels, soundData.AttenuatedDischargeFanSoundLevels)

                Dim spaceSoundCriteria = GetSoundCriteria(soundData.SpaceFanSoundLevels, "Noise")

                soundData.SpaceFanNC = Trim(spaceSoundCriteria.ReturnMessage) & spaceSoundCriteria.CriteriaValue
                soundData.SpaceFanDominantOB = spaceSoundCriteria.OctaveBand
            End If
            'Fan PRI

            If Not IsValidSoundArray(soundData.AttenuatedRadiatedFanPRISoundLevels) Then
                soundData.SpaceFanPRINC = "*"
                soundData.SpaceFanPRIDominantOB = "*"
                soundData.SpaceFanPRISoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                soundData.Valid = False

            Else
                ' Passing Nothing for discharge makes the PRI space level depend on radiated PRI
                ' sound only.
                soundData.SpaceFanPRISoundLevels = GetSpaceSoundPressure(soundData.AttenuatedRadiatedFanPRISoundLevels, Nothing)

                Dim spaceSoundCriteria = GetSoundCriteria(soundData.SpaceFanPRISoundLevels, "Noise")

                soundData.SpaceFanPRINC = Trim(spaceSoundCriteria.ReturnMessage) & spaceSoundCriteria.CriteriaValue
                soundData.SpaceFanPRIDominantOB = spaceSoundCriteria.OctaveBand
            End If
        Catch ex As Exception
            ' As in the single-duct method, an exception leaves a partly filled result that is
            ' marked invalid.
            soundData.Valid = False
            Globals.HandleException(ex, False, True, "TUPerformanceViewModel GetSeriesSoundData")
        End Try

        ' Any invalid path, not just a failed table lookup, leads to the single generic message.
        If Not soundData.Valid Then
            ErrorMessage = "Sound data out of range."
            RecordError(CurrentIteration, ErrorMessage)
        End If

        Return soundData

    End Function

#End Region

End Class
