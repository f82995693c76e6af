' Works out fan sound levels for a terminal unit with a parallel fan, for both the fan path and
' the primary-air path. It looks up sound tables from the database by model, insulation, casing
' and hot-water rows, then interpolates octave-band levels. It subtracts attenuation and rates
' each result with a noise criterion. Radiated and discharge results are then combined into space
' levels. Any stage that lacks data gets "*" placeholders and clears the result's Valid flag, and
' the later stages still run.
Partial Public Class TUCalculatorEx

#Region "TUSoundValues"
    ''' <summary>
    ''' FanRange drives single interpolation for the fan tables, and PrimaryCFM with dPs drive
    ''' double interpolation for the primary tables. The method always returns a TUSoundValues. It
    ''' never sets Valid to True itself, so a successful run keeps whatever Valid value a new
    ''' TUSoundValues starts with.
    ''' </summary>
    Public Function GetParallelSoundData(ByVal PrimaryCFM As Double, ByVal FanRange As Double, ByVal dPs As Double) As TUSoundValues
        Dim Return_Data_Values As New TUSoundValues
        Dim errorMessage As String = ""

        ' With no current iteration there is nothing to size the lookups by. A fresh, unfilled
        ' result is returned, and no error is recorded, because the RecordError call at the end is
        ' skipped.
        If CurrentIteration Is Nothing Then
            Return Return_Data_Values
        End If

        ' One selector adapter and one selector table serve all four table-name queries. Each
        ' query's first row must be read before the next query refills the same table.
        Dim dataSoundTableSelectorAdapter As New TUDataDataSetTableAdapters.TUSoundTableSelectorTableAdapter
        Dim dataSoundTableSelector As New TUDataDataSet
        Dim dataSoundTablesAdapter As New TUDataDataSetTableAdapters.TUSoundTablesTableAdapter
        Dim dataSoundTables As New TUDataDataSet

        Dim dataSoundTablesPri As New TUDataDataSet
        Dim dataSoundTablesDisch As New TUDataDataSet
        Dim dataSoundTablesDischPri As New TUDataDataSet
        ' Each name variable gets the table for the category queried next to it. The RADIATEDFAN
        ' and DISCHARGEFAN tables are then filled by unit size code, and the RADIATEDFANPRI and
        ' DISCHARGEFANPRI tables by inlet size.
        Dim RadiatedFanSoundTable As String = ""
        Dim RadiatedFanPrimarySoundTable As String = ""
        Dim DischargeFanSoundTable As String = ""
        Dim DischargeFanPrimarySoundTable As String = ""

        Try
            '   Get sound data from database
            Dim ModelSize As String = Settings.FloModel.Substring(0, 3)

            ' Hot-water rows count toward the table choice only while the hot-water panel is
            ' visible. Otherwise the lookup uses 0 rows.
            Dim HWRowsVal As Integer = 0
            If Settings.HWPanelVisibility = System.Windows.Visibility.Visible Then
                HWRowsVal = CurrentIteration.HWC_Rows
            End If

            '   First find out what sound table will be used
            dataSoundTableSelectorAdapter.FillByParameters2(dataSoundTableSelector.TUSoundTableSelector,
                                                            Settings.ModelType, "RADIATEDFAN",
                                                            Settings.InsulationCode, HWRowsVal,
                                                            Settings.CasingCode)
            ' When several selector rows match, only the first row's TableName is used. When none
            ' match, the name stays empty and the matching data table stays unfilled, which marks
            ' the result invalid further down.
            If dataSoundTableSelector.TUSoundTableSelector.Rows.Count > 0 Then
                RadiatedFanPrimarySoundTable = CType(dataSoundTableSelector.TUSoundTableSelector.Rows(0).Item("TableName"), String)
                dataSoundTablesAdapter.FillByParallelParameters1(dataSoundTables.TUSoundTables, RadiatedFanPrimarySoundTable, ModelSize, CurrentIteration.CasingSize, CurrentIteration.UnitSizeCode)
            End If

            dataSoundTableSelectorAdapter.FillByParameters2(dataSoundTableSelector.TUSoundTableSelector,
                                                            Settings.ModelType, "RADIATEDFANPRI",
                                                            Settings.InsulationCode, HWRowsVal,
                                                            Settings.CasingCode)
            If dataSoundTableSelector.TUSoundTableSelector.Rows.Count > 0 Then
                RadiatedFanSoundTable = CType(dataSoundTableSelector.TUSoundTableSelector.Rows(0).Item("TableName"), String)
                dataSoundTablesAdapter.FillByParallelParameters2(dataSoundTablesPri.TUSoundTables, RadiatedFanSoundTable, ModelSize, CurrentIteration.CasingSize, CurrentIteration.InletSize)
            End If

            dataSoundTableSelectorAdapter.FillByParameters2(dataSoundTableSelector.TUSoundTableSelector,
                                                            Settings.ModelType, "DISCHARGEFAN",
                                                            Settings.InsulationCode, HWRowsVal,
                                                            Settings.CasingCode)
            If dataSoundTableSelector.TUSoundTableSelector.Rows.Count > 0 Then
                DischargeFanPrimarySoundTable = CType(dataSoundTableSelector.TUSoundTableSelector.Rows(0).Item("TableName"), String)
                dataSoundTablesAdapter.FillByParallelParameters1(dataSoundTablesDisch.TUSoundTables, DischargeFanPrimarySoundTable, ModelSize, CurrentIteration.CasingSize, CurrentIteration.UnitSizeCode)
            End If

            dataSoundTableSelectorAdapter.FillByParameters2(dataSoundTableSelector.TUSoundTableSelector,
                                                            Settings.ModelType, "DISCHARGEFANPRI",
                                                            Settings.InsulationCode, HWRowsVal,
                                                            Settings.CasingCode)
            If dataSoundTableSelector.TUSoundTableSelector.Rows.Count > 0 Then
                DischargeFanSoundTable = CType(dataSoundTableSelector.TUSoundTableSelector.Rows(0).Item("TableName"), String)
                dataSoundTablesAdapter.FillByParallelParameters2(dataSoundTablesDischPri.TUSoundTables, DischargeFanSoundTable, ModelSize, CurrentIteration.CasingSize, CurrentIteration.InletSize)
            End If

            ' The 6 is only an initial capacity. The lists are replaced by whatever the
            ' interpolator returns, and later code accepts them only when they hold exactly six
            ' bands.
            Dim LevelsList As New ArrayList(6)
            Dim LevelsList_DF As New ArrayList(6)
            Dim LevelsList_RFP As New ArrayList(6)
            Dim LevelsList_DFP As New ArrayList(6)
            Dim intFanRange As Integer = 0
            Dim intPrimaryCFM As Integer = 0
            ' The Double arguments pass through a string conversion before the integer parse. A
            ' whole value such as 450 becomes 450, while a value such as 450.5 does not parse and
            ' leaves 0, which then goes to the interpolator.
            Int32.TryParse(FanRange, intFanRange)
            Int32.TryParse(PrimaryCFM, intPrimaryCFM)

            ' Fan-only levels depend on one variable, the fan airflow looked up in the "CFM"
            ' column.
            If dataSoundTables.TUSoundTables.Rows.Count > 0 Then
                LevelsList = Me.Interpolator.GetLwArrayTUSingleInterp(intFanRange, dataSoundTables.TUSoundTables, "CFM")
            End If
            ' A missing table or an empty interpolation only clears Valid here. Execution goes on
            ' so that the other three paths are still filled in.
            If (dataSoundTables.TUSoundTables.Rows.Count = 0 Or (LevelsList Is Nothing OrElse LevelsList.Count = 0)) Then
                Return_Data_Values.Valid = False
            End If

            If dataSoundTablesDisch.TUSoundTables.Rows.Count > 0 Then
                LevelsList_DF = Me.Interpolator.GetLwArrayTUSingleInterp(intFanRange, dataSoundTablesDisch.TUSoundTables, "CFM")
            End If
            If (dataSoundTablesDisch.TUSoundTables.Rows.Count = 0 Or (LevelsList_DF Is Nothing OrElse LevelsList_DF.Count = 0)) Then
                Return_Data_Values.Valid = False
            End If

            If dataSoundTablesPri.TUSoundTables.Rows.Count > 0 Then
                ' The primary-air tables are interpolated on two axes, the "CFM" column for
                ' primary airflow and the "dPs" column for the given pressure.
                LevelsList_RFP = Me.Interpolator.GetLwArrayTUDblInterp(intPrimaryCFM, dPs, dataSoundTablesPri.TUSoundTables, "CFM", "dPs", 5)
            End If
            If (dataSoundTablesPri.TUSoundTables.Rows.Count = 0 Or (LevelsList_RFP Is Nothing OrElse LevelsList_RFP.Count = 0)) Then
                Return_Data_Values.Valid = False
            End If

            If dataSoundTablesDischPri.TUSoundTables.Rows.Count > 0 Then
                LevelsList_DFP = Me.Interpolator.GetLwArrayTUDblInterp(intPrimaryCFM, dPs, dataSoundTablesDischPri.TUSoundTables, "CFM", "dPs", 5)
            End If
            If (dataSoundTablesDischPri.TUSoundTables.Rows.Count = 0 Or (LevelsList_DFP Is Nothing OrElse LevelsList_DFP.Count = 0)) Then
                Return_Data_Values.Valid = False
            End If

            If errorMessage <> "" Then
                Me.RecordError(Me.CurrentIteration, errorMessage)
            End If

            Dim MaxAttenuationList_RF As New ArrayList
            Dim SpaceAttenuationList_RF As New ArrayList
            Dim MaxAttenuationList_DF As New ArrayList
            Dim SpaceAttenuationList_DF As New ArrayList

            ' The attenuation lists are filled by the callee. The first argument receives
            ' discharge values and the second receives radiated values. The first call is
            ' evaluated at the maximum primary airflow and the second at the fan airflow.
            Me.GetAttenuationFromProfile(MaxAttenuationList_DF, MaxAttenuationList_RF, Me.Settings.MaxPrimaryCFM)
            Me.GetAttenuationFromProfile(SpaceAttenuationList_DF, SpaceAttenuationList_RF, Me.Settings.FanAirflow)

            ' One flag is reused for both discharge checks in the space-level sections below.
            Dim DFValid As Boolean

            '  Work to make sure sound calculation values are viable.
            '  So if any criteria is out of range then remove that data.
            If Not LevelsList Is Nothing AndAlso LevelsList.Count = 6 Then
                ' Exactly six octave bands are required, because the loop below reads indices 0 to
                ' 5 from both the levels and the attenuation.
                Return_Data_Values.RadiatedFanSoundLevels = LevelsList

                ' The elbow correction applies only to radiated levels. Both radiated paths
                ' subtract it, and neither discharge path does.
                If Me.Settings.SoundElbowAttached Then
                    Return_Data_Values.RadiatedFanSoundLevels = Calculators.SubtractArrays(Return_Data_Values.RadiatedFanSoundLevels, Return_Data_Values.SoundElbowAttenuation, 0)
                End If

                ' With an empty attenuation list, the subtraction below uses whatever
                ' RadiatedFanAttenuation the result object already holds.
                If Not MaxAttenuationList_RF Is Nothing AndAlso MaxAttenuationList_RF.Count > 0 Then
                    Return_Data_Values.RadiatedFanAttenuation = MaxAttenuationList_RF
                End If

                '   Get Attenuated Radiated Fan Sound Levels
                'Prevent negative values
                Dim FinalAttenuatedSoundList As New ArrayList
                ' Each band is level minus attenuation, floored at zero. For example, 45 − 50
                ' gives 0 rather than −5, and 62 − 10 gives 52.
                For I As Integer = 0 To 5
                    FinalAttenuatedSoundList.Add(Math.Max(0, Return_Data_Values.RadiatedFanSoundLevels(I) - Return_Data_Values.RadiatedFanAttenuation(I)))
                Next
                Return_Data_Values.AttenuatedRadiatedFanSoundLevels = FinalAttenuatedSoundList
                ' The noise rating is taken from the attenuated bands, not the raw ones. Its
                ' message and value also feed the display text.
                Dim RadiatedNCStruct As SoundCriteria = GetSoundCriteria(FinalAttenuatedSoundList, "Noise")

                ' The display text is the trimmed message followed by the value, so a message of
                ' "< " with a value of 15 gives "<15".
                Return_Data_Values.RadiatedFanNC_Display = Trim(RadiatedNCStruct.ReturnMessage) & CStr(RadiatedNCStruct.CriteriaValue)
                Return_Data_Values.RadiatedFanDominantOB = RadiatedNCStruct.OctaveBand
            Else
                ' The "*" placeholders keep all six slots present so the result can still be
                ' shown. These lists are what IsValidSoundArray examines in the space-level step.
                Return_Data_Values.RadiatedFanSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.RadiatedFanAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.AttenuatedRadiatedFanSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.RadiatedFanNC_Display = "*"
                Return_Data_Values.RadiatedFanDominantOB = "*"
                Return_Data_Values.Valid = False
            End If

            ' The discharge fan path mirrors the radiated path, except that it has no elbow
            ' correction and also stores the numeric rating.
            If Not LevelsList_DF Is Nothing AndAlso LevelsList_DF.Count = 6 Then
                Return_Data_Values.DischargeFanSoundLevels = LevelsList_DF

                ' Discharge fan levels are attenuated with the profile evaluated at the fan
                ' airflow, not at the maximum primary airflow.
                If Not SpaceAttenuationList_DF Is Nothing AndAlso SpaceAttenuationList_DF.Count > 0 Then
                    Return_Data_Values.DischargeFanAttenuation = SpaceAttenuationList_DF
                End If

                '   Get Attenuated Discharge Fan Sound Levels
                'Prevent negative values
                Dim FinalAttenuatedSoundList As New ArrayList
                For I As Integer = 0 To 5
                    FinalAttenuatedSoundList.Add(Math.Max(0, Return_Data_Values.DischargeFanSoundLevels(I) - Return_Data_Values.DischargeFanAttenuation(I)))
                Next
                Return_Data_Values.AttenuatedDischargeFanSoundLevels = FinalAttenuatedSoundList

                Dim DischargeNCStruct As SoundCriteria = GetSoundCriteria(FinalAttenuatedSoundList, "Noise")

                ' The numeric value is kept alongside the display text here. The radiated fan path
                ' stores only the display text.
                Return_Data_Values.DischargeFanNC = DischargeNCStruct.CriteriaValue
                Return_Data_Values.DischargeFanNC_Display = Trim(DischargeNCStruct.ReturnMessage) & CStr(DischargeNCStruct.CriteriaValue)

                Return_Data_Values.DischargeFanDominantOB = DischargeNCStruct.OctaveBand
            Else
                Return_Data_Values.DischargeFanSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.DischargeFanAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.AttenuatedDischargeFanSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.DischargeFanNC_Display = "*"
                Return_Data_Values.DischargeFanDominantOB = "*"
                Return_Data_Values.Valid = False
            End If

#Region "Parallel Sound"
            ' The primary radiated path reuses the same maximum-airflow radiated attenuation and
            ' elbow correction as the fan radiated path. Its levels come from the double
            ' interpolation.
            If Not LevelsList_RFP Is Nothing AndAlso LevelsList_RFP.Count = 6 Then
                Return_Data_Values.RadiatedFanPRISoundLevels = LevelsList_RFP

                If Me.Settings.SoundElbowAttached Then
                    Return_Data_Values.RadiatedFanPRISoundLevels = Calculators.SubtractArrays(Return_Data_Values.RadiatedFanPRISoundLevels, Return_Data_Values.SoundElbowAttenuation, 0)
                End If

                If Not MaxAttenuationList_RF Is Nothing AndAlso MaxAttenuationList_RF.Count > 0 Then
                    Return_Data_Values.RadiatedFanPRIAttenuation = MaxAttenuationList_RF
                End If

                '   Get Attenuated Radiated Fan Sound Levels
                'Prevent negative values
                Dim FinalAttenuatedSoundList As New ArrayList
                For I As Integer = 0 To 5
                    FinalAttenuatedSoundList.Add(Math.Max(0, Return_Data_Values.RadiatedFanPRISoundLevels(I) - Return_Data_Values.RadiatedFanPRIAttenuation(I)))
                Next
                Return_Data_Values.AttenuatedRadiatedFanPRISoundLevels = FinalAttenuatedSoundList
                Dim RadiatedNCStruct As SoundCriteria = GetSoundCriteria(FinalAttenuatedSoundList, "Noise")

                Return_Data_Values.RadiatedFanPRINC = RadiatedNCStruct.CriteriaValue
                Return_Data_Values.RadiatedFanPRINC_Display = Trim(RadiatedNCStruct.ReturnMessage) & CStr(RadiatedNCStruct.CriteriaValue)
                Return_Data_Values.RadiatedFanPRIDominantOB = RadiatedNCStruct.OctaveBand
            Else
                Return_Data_Values.RadiatedFanPRISoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.RadiatedFanPRIAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.AttenuatedRadiatedFanPRISoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.RadiatedFanPRINC_Display = "*"
                Return_Data_Values.RadiatedFanPRIDominantOB = "*"
                Return_Data_Values.Valid = False
            End If

            ' The primary discharge path is attenuated with the discharge profile at the maximum
            ' primary airflow. The fan discharge path uses the fan-airflow profile instead.
            If Not LevelsList_DFP Is Nothing AndAlso LevelsList_DFP.Count = 6 Then
                Return_Data_Values.DischargeFanPRISoundLevels = LevelsList_DFP

                If Not MaxAttenuationList_DF Is Nothing AndAlso MaxAttenuationList_DF.Count > 0 Then
                    Return_Data_Values.DischargeFanPRIAttenuation = MaxAttenuationList_DF
                End If

                '   Get Attenuated Discharge Fan Sound Levels
                'Prevent negative values
                Dim FinalAttenuatedSoundList As New ArrayList
                For I As Integer = 0 To 5
                    FinalAttenuatedSoundList.Add(Math.Max(0, Return_Data_Values.DischargeFanPRISoundLevels(I) - Return_Data_Values.DischargeFanPRIAttenuation(I)))
                Next
                Return_Data_Values.AttenuatedDischargeFanPRISoundLevels = FinalAttenuatedSoundList

                Dim DischargeNCStruct As SoundCriteria = GetSoundCriteria(FinalAttenuatedSoundList, "Noise")

                ' This field receives the combined message-and-value text rather than the bare
                ' number.
                Return_Data_Values.DischargeFanPRINC = Trim(DischargeNCStruct.ReturnMessage) & CStr(DischargeNCStruct.CriteriaValue)
                Return_Data_Values.DischargeFanPRIDominantOB = DischargeNCStruct.OctaveBand
            Else
                Return_Data_Values.DischargeFanPRISoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.DischargeFanPRIAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.AttenuatedDischargeFanPRISoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.DischargeFanPRINC = "*"
                Return_Data_Values.DischargeFanPRIDominantOB = "*"
                Return_Data_Values.Valid = False
            End If
#End Region

            '   Compute space fan sound level (attenuated RF and DF combined)
            Dim RFValid As Boolean = Me.IsValidSoundArray(Return_Data_Values.AttenuatedRadiatedFanSoundLevels)
            ' Space levels need valid attenuated radiated and discharge lists together. If either
            ' side fell back to placeholders, the space result is placeholders as well.
            DFValid = Me.IsValidSoundArray(Return_Data_Values.AttenuatedDischargeFanSoundLevels)
            If RFValid = False OrElse DFValid = False Then
                Return_Data_Values.SpaceFanNC = "*"
                Return_Data_Values.SpaceFanDominantOB = "*"
                Return_Data_Values.SpaceFanSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.Valid = False
            Else
                ' Compute Space Sound levels from the attenuated DF and RF.
                ' This is done with sound log rules.
                Return_Data_Values.SpaceFanSoundLevels = Me.GetSpaceSoundPressure(Return_Data_Values.AttenuatedRadiatedFanSoundLevels, Return_Data_Values.AttenuatedDischargeFanSoundLevels)
                ' The space rating is taken from the combined levels, so it can differ from both
                ' the radiated and the discharge ratings.
                Dim SpaceNCStruct As SoundCriteria = GetSoundCriteria(Return_Data_Values.SpaceFanSoundLevels, "Noise")

                Return_Data_Values.SpaceFanNC = Trim(SpaceNCStruct.ReturnMessage) & CStr(SpaceNCStruct.CriteriaValue)
                Return_Data_Values.SpaceFanDominantOB = SpaceNCStruct.OctaveBand
            End If

#Region "Parallel Sound"
            ' The same combination is repeated for the primary-air path, using the primary
            ' radiated and primary discharge attenuated lists.
            Dim RFPRIValid As Boolean = Me.IsValidSoundArray(Return_Data_Values.AttenuatedRadiatedFanPRISoundLevels)
            DFValid = Me.IsValidSoundArray(Return_Data_Values.AttenuatedDischargeFanPRISoundLevels)
            If RFPRIValid = False OrElse DFValid = False Then
                Return_Data_Values.SpaceFanPRINC = "*"
                Return_Data_Values.SpaceFanPRIDominantOB = "*"
                Return_Data_Values.SpaceFanPRISoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Return_Data_Values.Valid = False
            Else
                ' Compute Space Sound levels from the attenuated DF and RF.
                ' This is done with sound log rules.
                Return_Data_Values.SpaceFanPRISoundLevels = Me.GetSpaceSoundPressure(Return_Data_Values.AttenuatedRadiatedFanPRISoundLevels, Return_Data_Values.AttenuatedDischargeFanPRISoundLevels)
                Dim SpaceNCStruct As SoundCriteria = GetSoundCriteria(Return_Data_Values.SpaceFanPRISoundLevels, "Noise")

                Return_Data_Values.SpaceFanPRINC = Trim(SpaceNCStruct.ReturnMessage) & CStr(SpaceNCStruct.CriteriaValue)
                Return_Data_Values.SpaceFanPRIDominantOB = SpaceNCStruct.OctaveBand
            End If
#End Region
        Catch ex As Exception
            ' Any exception in the lookups or arithmetic is reported with this tag and makes the
            ' result invalid. Fields assigned before the failure stay on the returned object.
            Globals.HandleException(ex, False, True, "TUPerformanceViewModel GetParallelSoundData")
            Return_Data_Values.Valid = False
        End Try

        ' Every path that left the result invalid, including an exception, records one range error
        ' against the current iteration before returning.
        If Return_Data_Values.Valid = False Then
            errorMessage = "Sound data out of range."
            Me.RecordError(Me.CurrentIteration, errorMessage)
        End If

        ' The caller always gets an object back, filled as far as the data allowed, and should
        ' check Valid before using the levels.
        Return Return_Data_Values
    End Function
#End Region

End Class
