' Works out the sound performance of a dual duct terminal unit at one airflow and static pressure
' drop, and supplies helpers for that result. GetDualDuctSoundData uses the flow model to pick a
' discharge and a radiated sound table and interpolates six octave band levels from each. It
' subtracts the attenuation that GetAttenuationFromProfile reads from the current duct profile,
' then passes each attenuated set to GetSoundCriteria to get its NC rating and governing band. The
' two attenuated sets are added logarithmically by GetSpaceSoundPressure into a space level. The
' shared helpers check six-value sound lists and convert them to and from "~"-delimited text.
Imports CalsaVio.TUDataDataSetTableAdapters
Imports SpreadsheetGear
Imports System.Data
Imports CalsaVio.PerformanceCurveLib
Imports System.Text.RegularExpressions
Imports CalsaVio.DravatraDataDataSetTableAdapters
Imports CalsaVio.DravatraDataDataSet
Imports CalsaVio.TUDataDataSet
Imports System.Xml
Imports System.Text
Imports System.Math
Imports System.Collections.Generic

Partial Public Class TUCalculatorEx
#Region "Declarations"

#End Region

#Region "Sound Performance Calculations"

    Public Function GetDualDuctSoundData(ByVal PrimaryCFM As Double, ByVal dPs As Double) As TUSoundValues
        Dim SoundValues As New TUSoundValues
        Dim errMessage As String = ""

        ' A non-positive pressure drop is rejected before any table is read, and its own message
        ' is recorded. The general "out of range" message at the end is not reached on this path.
        If dPs <= 0 Then
            SoundValues.Valid = False
            errMessage = "***Sound calculation error. Input DPS <= 0."
            Me.RecordError(CurrentIteration, errMessage)
            Return SoundValues
        End If

        ' constant data found in Sound Selector table
        Dim ta As New CalsaVio.TUDataDataSetTableAdapters.TUSoundTableSelectorTableAdapter
        ' Each sound table gets its own dataset, so the exposed and radiated fills land in
        ' separate tables. The selector dataset is reused for both lookups, and Rows(0) takes the
        ' first matching selector row each time.
        Dim tblSoundSelector As New TUDataDataSet
        Dim taSoundTables As New CalsaVio.TUDataDataSetTableAdapters.TUSoundTablesTableAdapter
        Dim tblRadiatedSoundTable As New TUDataDataSet
        Dim tblExposedSoundTable As New TUDataDataSet
        Dim tblRcVar As New TUDataDataSet
        Dim radiatedSoundTableName As String = ""
        Dim exposedSoundTableName As String = ""

        Dim inletShapeCode As Integer = 0
        Dim catalogFileName As String
        Dim tuInsulationCode As String
        Dim tuModelType As String
        Dim tucaileName As String

        '----------------INLET/CASING-------------
        Dim inletSizeCode As Integer = CurrentIteration.InletSizeCode
        Dim casingCode As String = CurrentIteration.CasingSize

        Try
            'INLET/CASING is black box for dual duct primary outlet
            'All others use DISCHARGE lookup with INLET/CASING data from Performance
            If Settings.FloModel = "DU3" OrElse Settings.FloModel = "DU4" OrElse
                Settings.FloModel = "DD00" Then
                ' For DU3, DU4 and DD00, both tables come from the SINGLEDUCT/EZTS catalog. They
                ' are chosen by insulation code, inlet shape 0 and casing code, and the data rows
                ' are filtered by inlet size only.
                catalogFileName = "SINGLEDUCT"
                tucaileName = "EZTS"

                'Find the correct exposed table to use from the sound selector table
                Call ta.FillByParameters1(tblSoundSelector.TUSoundTableSelector, catalogFileName, tucaileName,
                                          "DISCHARGE", Settings.InsulationCode, CShort(inletShapeCode), Settings.CasingCode)
                If tblSoundSelector.TUSoundTableSelector.Rows.Count > 0 Then
                    exposedSoundTableName = tblSoundSelector.TUSoundTableSelector.Rows(0)("TableName")

                    'Now get sound data, need to 0 fill since table is one-based.
                    Call taSoundTables.FillBySingleDuctParameters(tblExposedSoundTable.TUSoundTables, exposedSoundTableName,
                                                                  CShort(inletSizeCode))
                End If

                'Now find appropriate radiated table from the sound selector table
                Call ta.FillByParameters1(tblSoundSelector.TUSoundTableSelector, catalogFileName, tucaileName,
                                          "RADIATED", Settings.InsulationCode, CShort(inletShapeCode), Settings.CasingCode)
                If tblSoundSelector.TUSoundTableSelector.Rows.Count > 0 Then
                    radiatedSoundTableName = tblSoundSelector.TUSoundTableSelector.Rows(0)("TableName")

                    'Now get sound data, need to 0 fill since table is one-based.
                    Call taSoundTables.FillBySingleDuctParameters(tblRadiatedSoundTable.TUSoundTables, radiatedSoundTableName,
                                                                  CShort(inletSizeCode))
                End If

            ElseIf Settings.FloModel = "DU1R" Then
                ' DU1R mixes sources. Discharge comes from the single-duct catalog as above.
                ' Radiated comes from a selector row keyed on model type and flo model, with blank
                ' insulation and casing, and its rows are filtered by casing size as well as inlet
                ' size.
                catalogFileName = "SINGLEDUCT"
                tucaileName = "EZTS"

                'Find the correct exposed table to use from the sound selector table
                Call ta.FillByParameters1(tblSoundSelector.TUSoundTableSelector, catalogFileName, tucaileName,
                                          "DISCHARGE", Settings.InsulationCode, CShort(inletShapeCode), Settings.CasingCode)
                If tblSoundSelector.TUSoundTableSelector.Rows.Count > 0 Then
                    exposedSoundTableName = tblSoundSelector.TUSoundTableSelector.Rows(0)("TableName")

                    'Now get sound data, need to 0 fill since table is one-based.
                    Call taSoundTables.FillBySingleDuctParameters(tblExposedSoundTable.TUSoundTables, exposedSoundTableName,
                                                                  CShort(inletSizeCode))
                End If

                'Now find appropriate radiated table from the sound selector table
                tuInsulationCode = ""
                tuModelType = Settings.ModelType
                tucaileName = Settings.FloModel
                Call ta.FillByParameters4(tblSoundSelector.TUSoundTableSelector, tuModelType, tucaileName,
                                          "RADIATED", tuInsulationCode, CShort(0), "")
                If tblSoundSelector.TUSoundTableSelector.Rows.Count > 0 Then
                    radiatedSoundTableName = tblSoundSelector.TUSoundTableSelector.Rows(0)("TableName")

                    'Now get sound data, need to 0 fill since table is one-based.
                    Call taSoundTables.FillByDualDuctParameters1(tblRadiatedSoundTable.TUSoundTables, radiatedSoundTableName, casingCode,
                                                                 CShort(inletSizeCode))
                End If

            ElseIf Settings.FloModel = "DU1" OrElse Settings.FloModel = "DU2" Then
                ' For DU1 and DU2, both tables come from model-specific selector rows. The
                ' discharge lookup passes the insulation code from settings, while the radiated
                ' lookup passes a blank one. Any other FloModel loads no table, so both paths end
                ' up invalid with "*" placeholders.
                tuInsulationCode = ""
                tuModelType = Settings.ModelType
                tucaileName = Settings.FloModel
                Call ta.FillByParameters4(tblSoundSelector.TUSoundTableSelector, tuModelType, tucaileName,
                                          "DISCHARGE", Settings.InsulationCode, CShort(0), "")
                If tblSoundSelector.TUSoundTableSelector.Rows.Count > 0 Then
                    exposedSoundTableName = tblSoundSelector.TUSoundTableSelector.Rows(0)("TableName")

                    'Now get sound data, need to 0 fill since table is one-based.
                    Call taSoundTables.FillByDualDuctParameters1(tblExposedSoundTable.TUSoundTables, exposedSoundTableName, casingCode, CShort(inletSizeCode))
                End If

                Call ta.FillByParameters4(tblSoundSelector.TUSoundTableSelector, tuModelType, tucaileName,
                                         "RADIATED", tuInsulationCode, CShort(0), "")
                If tblSoundSelector.TUSoundTableSelector.Rows.Count > 0 Then
                    radiatedSoundTableName = tblSoundSelector.TUSoundTableSelector.Rows(0)("TableName")

                    'Now get sound data, need to 0 fill since table is one-based.
                    Call taSoundTables.FillByDualDuctParameters1(tblRadiatedSoundTable.TUSoundTables, radiatedSoundTableName, casingCode,
                                                                 CShort(inletSizeCode))
                End If
            End If

            'Now populate sound arrays
            Dim alCluster As New ArrayList(6)
            Dim alRcVar As New ArrayList(6)
            Dim intCFM As Integer = 0
            ' PrimaryCFM is turned into text and parsed as an integer. A whole number such as 1200
            ' parses directly, while a value with a fraction fails the parse and leaves intCFM at
            ' 0.
            Int32.TryParse(PrimaryCFM, intCFM)
            If tblRadiatedSoundTable.TUSoundTables.Rows.Count > 0 Then
                ' Interpolates across the table's CFM and dPS columns at (intCFM, dPs). An empty
                ' or missing result counts as out of range in the check that follows.
                alCluster = Me.Interpolator.GetLwArrayTUDblInterp(intCFM, dPs,
                                                              tblRadiatedSoundTable.TUSoundTables, "CFM",
                                                              "dPS", 5)
            End If

            ' check to see if any values are zero indicating an out of range condition
            If tblRadiatedSoundTable.TUSoundTables.Rows.Count = 0 Or (alCluster Is Nothing OrElse alCluster.Count = 0) Then
                SoundValues.Valid = False
            End If

            If tblExposedSoundTable.TUSoundTables.Rows.Count > 0 Then
                alRcVar = Me.Interpolator.GetLwArrayTUDblInterp(intCFM, dPs,
                                                              tblExposedSoundTable.TUSoundTables, "CFM",
                                                              "dPS", 5)
            End If

            ' check to see if any values are zero indicating an out of range condition
            If tblExposedSoundTable.TUSoundTables.Rows.Count = 0 Or (alRcVar Is Nothing OrElse alRcVar.Count = 0) Then
                SoundValues.Valid = False
            End If

            Dim alDischargeAtt As New ArrayList
            Dim alRadiatedAtt As New ArrayList
            ' The profile is looked up with Settings.MaxPrimaryCFM, not PrimaryCFM. The discharge
            ' attenuation row chosen therefore does not change with the airflow passed to this
            ' call.
            GetAttenuationFromProfile(alDischargeAtt, alRadiatedAtt, Settings.MaxPrimaryCFM)

            'now we have cluster, variable and exposed data from tables so populate arraylists
            If Not alCluster Is Nothing AndAlso alCluster.Count = 6 Then
                ' we have some radiated sound data
                SoundValues.RadiatedSoundLevels = alCluster
                If Not alRadiatedAtt Is Nothing AndAlso alRadiatedAtt.Count > 0 Then
                    SoundValues.RadiatedAttenuation = alRadiatedAtt
                Else
                    SoundValues.RadiatedAttenuation = New ArrayList({0, 0, 0, 0, 0, 0})
                End If

                Dim attenuatedRadiatedSoundLevels As New ArrayList
                ' Each band is level minus attenuation, floored at zero: for example 48 - 10 gives
                ' 38 and 5 - 10 gives 0. An attenuation list shorter than six raises an index
                ' error here, and the Catch turns that into an invalid result.
                attenuatedRadiatedSoundLevels.Add(Math.Max(0, SoundValues.RadiatedSoundLevels(0) - SoundValues.RadiatedAttenuation(0)))
                attenuatedRadiatedSoundLevels.Add(Math.Max(0, SoundValues.RadiatedSoundLevels(1) - SoundValues.RadiatedAttenuation(1)))
                attenuatedRadiatedSoundLevels.Add(Math.Max(0, SoundValues.RadiatedSoundLevels(2) - SoundValues.RadiatedAttenuation(2)))
                attenuatedRadiatedSoundLevels.Add(Math.Max(0, SoundValues.RadiatedSoundLevels(3) - SoundValues.RadiatedAttenuation(3)))
                attenuatedRadiatedSoundLevels.Add(Math.Max(0, SoundValues.RadiatedSoundLevels(4) - SoundValues.RadiatedAttenuation(4)))
                attenuatedRadiatedSoundLevels.Add(Math.Max(0, SoundValues.RadiatedSoundLevels(5) - SoundValues.RadiatedAttenuation(5)))
                SoundValues.AttenuatedRadiatedSoundLevels = attenuatedRadiatedSoundLevels

                ' The numeric NC is kept separately from the display text, which is the trimmed
                ' criteria message followed by the value.
                Dim sc As SoundCriteria = GetSoundCriteria(attenuatedRadiatedSoundLevels, "Noise")
                SoundValues.RadiatedNC = sc.CriteriaValue
                SoundValues.RadiatedNC_Display = Trim(sc.ReturnMessage) & sc.CriteriaValue
                SoundValues.RadiatedDominantOB = sc.OctaveBand
            Else
                ' The "*" placeholders fail IsValidSoundArray, which makes the space calculation
                ' below fall into its "*" branch as well.
                SoundValues.RadiatedSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                SoundValues.RadiatedAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                SoundValues.AttenuatedRadiatedSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                SoundValues.RadiatedNC_Display = "*"
                SoundValues.RadiatedDominantOB = "*"
                SoundValues.Valid = False
            End If

            ' Mirrors the radiated path for the discharge levels, using the discharge attenuation
            ' list.
            If Not alRcVar Is Nothing AndAlso alRcVar.Count = 6 Then
                SoundValues.DischargeSoundLevels = alRcVar
                If Not alDischargeAtt Is Nothing AndAlso alDischargeAtt.Count > 0 Then
                    SoundValues.DischargeAttenuation = alDischargeAtt
                Else
                    SoundValues.DischargeAttenuation = New ArrayList({0, 0, 0, 0, 0, 0})
                End If

                Dim attenuatedDischargeSoundLevels As New ArrayList
                ' Same per-band subtraction with a floor of zero as for radiated.
                attenuatedDischargeSoundLevels.Add(Math.Max(0, SoundValues.DischargeSoundLevels(0) - SoundValues.DischargeAttenuation(0)))
                attenuatedDischargeSoundLevels.Add(Math.Max(0, SoundValues.DischargeSoundLevels(1) - SoundValues.DischargeAttenuation(1)))
                attenuatedDischargeSoundLevels.Add(Math.Max(0, SoundValues.DischargeSoundLevels(2) - SoundValues.DischargeAttenuation(2)))
                attenuatedDischargeSoundLevels.Add(Math.Max(0, SoundValues.DischargeSoundLevels(3) - SoundValues.DischargeAttenuation(3)))
                attenuatedDischargeSoundLevels.Add(Math.Max(0, SoundValues.DischargeSoundLevels(4) - SoundValues.DischargeAttenuation(4)))
                attenuatedDischargeSoundLevels.Add(Math.Max(0, SoundValues.DischargeSoundLevels(5) - SoundValues.DischargeAttenuation(5)))
                SoundValues.AttenuatedDischargeSoundLevels = attenuatedDischargeSoundLevels

                Dim sc As SoundCriteria = GetSoundCriteria(attenuatedDischargeSoundLevels, "Noise")
                SoundValues.DischargeNC = sc.CriteriaValue
                SoundValues.DischargeNC_Display = Trim(sc.ReturnMessage) & sc.CriteriaValue
                SoundValues.DischargeDominantOB = sc.OctaveBand
            Else
                SoundValues.DischargeSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                SoundValues.DischargeAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                SoundValues.AttenuatedDischargeSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                SoundValues.DischargeNC_Display = "*"
                SoundValues.DischargeDominantOB = "*"
                SoundValues.Valid = False
            End If

            'Get space sound levels here by combining the attenuated radiated and discharge levels
            Dim ValidAttRadiatedNC As Boolean = IsValidSoundArray(SoundValues.AttenuatedRadiatedSoundLevels)
            Dim ValidAttDischargeNC As Boolean = IsValidSoundArray(SoundValues.AttenuatedDischargeSoundLevels)
            ' Space levels need both attenuated paths to hold six integer-parsable values. If
            ' either path failed, the space result is also "*".
            If Not ValidAttRadiatedNC OrElse Not ValidAttDischargeNC Then
                SoundValues.SpaceNC = "*"
                SoundValues.SpaceDominantOB = "*"
                SoundValues.SpaceSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                SoundValues.Valid = False
            Else
                ' Unlike the radiated and discharge paths, SpaceNC stores the combined display
                ' string (message and value) instead of a bare number.
                SoundValues.SpaceSoundLevels = GetSpaceSoundPressure(SoundValues.AttenuatedRadiatedSoundLevels, SoundValues.AttenuatedDischargeSoundLevels)
                Dim sc As SoundCriteria = GetSoundCriteria(SoundValues.SpaceSoundLevels, "Noise")
                SoundValues.SpaceNC = Trim(sc.ReturnMessage) & sc.CriteriaValue
                SoundValues.SpaceDominantOB = sc.OctaveBand
            End If
        Catch ex As Exception
            ' Any exception, including a CInt failure on bad profile text, marks the result
            ' invalid instead of being raised to the caller.
            Globals.HandleException(ex, False, True, "TUPerformanceViewModel GetSingleDuctSoundData")
            SoundValues.Valid = False
        End Try

        ' Valid is only ever set to False in this method, so a single "out of range" error is
        ' recorded however many checks failed.
        If SoundValues.Valid = False Then
            errMessage = "Sound data out of range."
            Me.RecordError(CurrentIteration, errMessage)
        End If

        Return SoundValues
    End Function

    '****************************************
    Public Function GetSpaceSoundPressure(al1 As ArrayList, al2 As ArrayList) As ArrayList
        Dim alSpaceLevels As New ArrayList({0, 0, 0, 0, 0, 0})
        For i As Integer = 0 To al1.Count - 1
            Dim LI1 As Integer = al1(i)
            Dim LI2 As Integer = 0
            Dim LI_Total As Double = 0
            If al2 Is Nothing OrElse al2.Count = 0 Then
                LI_Total = Math.Log10((10 ^ (LI1 / 10))) * 10
            Else
                LI2 = al2(i)
                LI_Total = Math.Log10((10 ^ (LI1 / 10)) + (10 ^ (LI2 / 10))) * 10
            End If
            alSpaceLevels(i) = Math.Round(LI_Total, 0)
        Next
        Return alSpaceLevels
    End Function

    'Receive a list of 6 sound levels, return the associated sound criteria.
    Public Function GetSoundCriteria(ByVal alSoundLevels As ArrayList, ByVal strCriteriaType As String) As SoundCriteria
        Dim alSingleSoundCriteria As ArrayList
        Dim listSoundCriteria As New List(Of SoundCriteria)
        Dim dtSoundCriteria As New DataTable

        Dim strFilterCriteria As String = "CriteriaType = '" & strCriteriaType & "'"
        Dim strSort As String = "CriteriaValue ASC"
        'filter table rows into new dataTable
        dtSoundCriteria = Globals.FilterAndCopyToTable(Settings.TUDataSet.TUSoundCriteria, "", strFilterCriteria, strSort, False)

        Dim intOctaveBand As Integer = 1
        ' A six-band list is read against columns OB2 to OB7, and any other length starts at OB1.
        If alSoundLevels.Count = 6 Then intOctaveBand = 2

        For intIndex As Integer = 0 To alSoundLevels.Count - 1
            'list will have exactly 6 iterations.
            alSingleSoundCriteria = Me.Interpolator.GetSoundCriteriaSingleInterp(alSoundLevels(intIndex),
                                                                                 dtSoundCriteria,
                                                                                 "OB" & intOctaveBand.ToString)
            Dim sc1 As New SoundCriteria
            sc1.CriteriaValue = alSingleSoundCriteria(0)
            sc1.OctaveBand = alSingleSoundCriteria(1)
            sc1.ReturnMessage = alSingleSoundCriteria(2)
            listSoundCriteria.Add(sc1)
            intOctaveBand += 1
        Next

        'Next, find all criteria that equal "="
        Dim cntEqualToMax As Long = 0
        Dim maxValue As Integer = 0
        Const strEqualToMax As String = "="
        Dim scMaxNC As New SoundCriteria
        Dim sb As New StringBuilder()
        ' The count of "=" bands picks the strategy below: none, exactly one, or several tied.
        cntEqualToMax = listSoundCriteria.Where(Function(m) m.ReturnMessage = strEqualToMax).Count

        If cntEqualToMax > 0 Then
            If cntEqualToMax = 1 Then
                'we only have 1 equal max so find the max,  set scMaxNC to that binding, and quit!
                scMaxNC = listSoundCriteria.Where(Function(m) m.ReturnMessage = strEqualToMax).OrderByDescending(Function(m) m.CriteriaValue).FirstOrDefault

                'keep only the digits of the octave band
                scMaxNC.OctaveBand = Regex.Replace(scMaxNC.OctaveBand, "\D", "")
            Else
                'we have more than 1 equal max, so find the highest value and set scMaxNC to that, then set "=" to OB#-OB# for everything above
                maxValue = listSoundCriteria.Where(Function(m) m.ReturnMessage = strEqualToMax).Max(Function(m) m.CriteriaValue)
                Dim intCur As Integer = 0
                Dim intPrev As Integer = 0
                sb.Length = 0
                For Each sc As SoundCriteria In listSoundCriteria
                    If sc.CriteriaValue = maxValue Then
                        'set max
                        If sc.ReturnMessage = strEqualToMax Then
                            intCur = Regex.Replace(sc.OctaveBand, "\D", "")
                            If intPrev = 0 Then
                                intPrev = intCur
                            End If

                            'udpate = here
                            If sb.Length = 0 Then
                                'first time thru
                                sb.Append(intCur.ToString)
                            Else
                                If intCur - intPrev = 1 Then
                                    sb.Append("-" & intCur.ToString)
                                Else
                                    sb.Append("," & intCur.ToString)
                                End If
                            End If

                        End If

                        'update binding
                        sc.OctaveBand = sb.ToString
                        scMaxNC = sc
                        intPrev = intCur
                    End If
                Next
            End If
        End If

        If cntEqualToMax = 0 Then
            'No equal maxima so find the max, set scMaxNC to that binding, and quit!
            scMaxNC = listSoundCriteria.OrderByDescending(Function(m) m.CriteriaValue).ThenByDescending(Function(m) m.ReturnMessage).FirstOrDefault
            scMaxNC.OctaveBand = Regex.Replace(scMaxNC.OctaveBand, "\D", "")
        End If

        If scMaxNC IsNot Nothing Then
            ' "=" is cleared, so the display strings built by callers show only the number. Any
            ' other message is kept and appears before the value.
            If scMaxNC.ReturnMessage = "=" Then scMaxNC.ReturnMessage = ""
        End If

        Return scMaxNC
    End Function

    ''' <summary>
    ''' Appends to the two lists passed in and does not clear them, so callers pass fresh lists. If
    ''' there is no current profile row, both lists stay empty.
    ''' </summary>
    Public Sub GetAttenuationFromProfile(ByRef aProfileDischargeAtt As ArrayList, ByRef aProfileRadiatedAtt As ArrayList, ByVal nCFMLimit As Integer)
        ' Method to lookup correct attenuation from duct profile loaded into model
        ' Discharge attenuation passed back as ArrayList ByRef for populating controls
        ' Radiated attenuation passed back as ArrayList ByRef for populating controls

        Dim sAttArray As String() = {}

        ' Radiated attenuation from profile and passed back
        ' No variation by member CFM for radiated attenuation so only need DUCT PROFILE standard name to retrieve
        If Settings.AttenuationProfileRow IsNot Nothing Then
            Dim row As Object = Settings.AttenuationProfileRow
            Dim sProfileName As String = Globals.SafeGet(row("StandardName"), "")
            If Globals.SafeGet(row("TotalRadiatedAttenuation"), "") <> "" Then
                ' The radiated attenuation is a "~"-separated integer list, and non-numeric text
                ' makes CInt throw. When eight values are present, the first and last are dropped,
                ' which leaves the six bands matching the interpolated levels.
                Dim sAttArray1 As String() = row("TotalRadiatedAttenuation").ToString.Split("~")
                For Each number In sAttArray1
                    aProfileRadiatedAtt.Add(CInt(number))
                Next
                If aProfileRadiatedAtt.Count = 8 Then
                    aProfileRadiatedAtt.RemoveAt(7)
                    aProfileRadiatedAtt.RemoveAt(0)
                End If
            End If

            ' A user-defined profile carries its own discharge attenuation. A standard profile
            ' takes it from the shared profile table instead.
            If Globals.SafeGetBln(row("UserDefined"), False) Then
                'check the attenuation array is populated or not
                If Globals.SafeGet(row("TotalDischargeAttenuation"), "") <> "" Then
                    sAttArray = row("TotalDischargeAttenuation").ToString.Split("~")
                End If
            Else
                ''' NOT A USER DEFINED PROFILE
                ' Else discharge attenuation found in Control Variables attenuation profile file for sProfileName = 'TUAttenuationProfiles.xml'
                ' get all rows which has the particular standard stored
                'code invalid for user defined cases
                If Settings.AttenuationProfiles.AttenuationProfiles.Rows.Count > 0 AndAlso nCFMLimit >= 0 Then
                    ' Single quotes in the profile name are doubled so the name stays a valid
                    ' DataTable.Select string literal.
                    Dim aryBoxProfiles As DataRow() = Settings.AttenuationProfiles.AttenuationProfiles.Select("StandardName ='" & sProfileName.Replace("'", "''") & "'")

                    If aryBoxProfiles.Length > 0 Then

                        For Each profiledetail As DataRow In aryBoxProfiles
                            Dim nMinCFM As Integer = Globals.SafeGetInt(profiledetail("MinCFM"), 0)
                            Dim nMaxCFM As Integer = Globals.SafeGetInt(profiledetail("MaxCFM"), 0)

                            ' The CFM range is inclusive at both ends, and the first matching row
                            ' wins. If no row matches, sAttArray stays empty and no discharge
                            ' attenuation is added.
                            If nCFMLimit >= nMinCFM AndAlso nCFMLimit <= nMaxCFM Then
                                sAttArray = profiledetail("TotalDischargeAttenuation").ToString.Split("~")
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If

            For Each number As String In sAttArray
                ' Add discharge attenuation to collection
                aProfileDischargeAtt.Add(CInt(number))
            Next
            ' Trimmed from eight to six values, the same way as the radiated list.
            If aProfileDischargeAtt.Count = 8 Then
                aProfileDischargeAtt.RemoveAt(7)
                aProfileDischargeAtt.RemoveAt(0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Return false if all values in the array are not legal sound values, else true.
    ''' </summary>
    ''' <param name="aInput"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsValidSoundArray(ByVal aInput As ArrayList) As Boolean
        ' A list fails the check if it is missing, holds fewer than six items, or has any item
        ' that does not parse as an integer, such as the "*" placeholder.
        If aInput Is Nothing Then Return False
        If aInput.Count < 6 Then Return False

        Dim intSoundValue As Integer

        For i As Integer = 0 To aInput.Count - 1
            If Not Int32.TryParse(aInput(i), intSoundValue) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Joins the items with "~", so {45, 40, 38} becomes "45~40~38". This is the format that
    ''' GetAttenuationFromProfile and DelimitedStringToArrayList split.
    ''' </summary>
    Public Shared Function ArrayListToDelimitedString(al As ArrayList, Optional ByVal strDefault As String = "") As String
        'While generic, created for converting discharge/radiated sound levels, attenuation to 1 or 2 fields for reporting output
        'If list passed in is nothing or 0 count, output is = strDefault
        Dim strOutput = strDefault
        If al Is Nothing OrElse al.Count = 0 Then Return strOutput

        For i As Integer = 0 To al.Count - 1
            If i = 0 Then
                strOutput = (al(i)).ToString
            Else
                strOutput = strOutput & "~" & (al(i)).ToString
            End If
        Next
        Return strOutput
    End Function

    Public Shared Function DelimitedStringToArrayList(ByVal strInput As String) As ArrayList
        'While generic, this looks for a specific DELIMITER = ~
        Dim strDel = "~"
        ' Text without a "~" returns an empty list, so a single value such as "45" produces no
        ' items.
        If String.IsNullOrEmpty(strInput) OrElse Not strInput.Contains(strDel) Then
            Return New ArrayList
        End If

        Dim arrayTemp() As String = New String() {}
        arrayTemp = strInput.Split(CChar(strDel))
        ' The items stay as strings: "45~40" gives {"45", "40"}, and callers must convert them
        ' before doing arithmetic.
        Dim arrayList As New ArrayList(CType(arrayTemp, System.Collections.ICollection))
        Return arrayList
    End Function


#End Region

End Class
