Option Explicit On
Imports System.ComponentModel
Imports GalaSoft.MvvmLight
Imports System.Windows
Imports System.Text
Imports System.Text.RegularExpressions


Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo
    Implements IScheduleItem
    Implements ITerminalItem
    Implements IMessageReceiver

    Public Sub GetDualDuctSoundData(PrimaryCFM As Double, dPs As Double)


        Try
            ' A zero or negative pressure drop leaves every sound output as it was.
            If dPs <= 0 Then Exit Sub
            'Try to get the binaural sound data
            Dim tuSoundTableSelectorTableAdapter As New TUDataDataSetTableAdapters.TUSoundTableSelectorTableAdapter
            Dim tuSoundTableSelectorDataSet As New TUDataDataSet
            Dim tuSoundTablesTableAdapter As New TUDataDataSetTableAdapters.TUSoundTablesTableAdapter
            Dim radSingleDuctSoundDataSet As New TUDataDataSet
            Dim dischSingleDuctSoundDataSet As New TUDataDataSet
            Dim radDualDuctSoundDataSet As New TUDataDataSet
            Dim strRadTableName As String = ""
            Dim strDischTableName As String = ""
            Dim ZeroCFMOffset As Integer = 0
            ' Only water coils use a row-count offset, and a non-numeric HW_NbrRows gives 0. The
            ' DU1 and DU2 lookups always pass 0.
            If SelectedCoil.ToUpper.Contains("WATER") Then Integer.TryParse(HW_NbrRows, ZeroCFMOffset)

            Dim InletSize As Integer = Globals.SafeGetInt(SelectedInletSize, 0)
            Dim CasingDim As String = SelectedCasingSize
            ' A FloModel outside these branches fills no tables, which gives the out-of-range
            ' message and "*" outputs.
            If FloModel = "DU3" OrElse FloModel = "DU4" OrElse FloModel = "DD00" Then
                'DU4 Ductulator model data comes from single duct TU tables
                'So use single duct soudn procedure
                'Get Primary side data 4th arg "EZTS" is the casing code to indicate a new tu/3 wall model tables
                Dim strOrientation As String = "SINGLEDUCT"
                Dim strModelType As String = "EZTS"
                ' The selector table is reused for each lookup, so Rows(0) is read right after its
                ' own Fill.
                tuSoundTableSelectorTableAdapter.FillByParameters1(tuSoundTableSelectorDataSet.TUSoundTableSelector, strOrientation, strModelType, "DISCHARGE", SelectedLining, ZeroCFMOffset, CasingCode)
                If tuSoundTableSelectorDataSet.TUSoundTableSelector.Rows.Count > 0 Then
                    strDischTableName = tuSoundTableSelectorDataSet.TUSoundTableSelector.Rows(0)("TableName")
                    tuSoundTablesTableAdapter.FillBySingleDuctParameters(dischSingleDuctSoundDataSet.TUSoundTables, strDischTableName, InletSize)
                End If

                tuSoundTableSelectorTableAdapter.FillByParameters1(tuSoundTableSelectorDataSet.TUSoundTableSelector, strOrientation, strModelType, "RADIATED", SelectedLining, ZeroCFMOffset, CasingCode)
                If tuSoundTableSelectorDataSet.TUSoundTableSelector.Rows.Count > 0 Then
                    strRadTableName = tuSoundTableSelectorDataSet.TUSoundTableSelector.Rows(0)("TableName")
                    tuSoundTablesTableAdapter.FillBySingleDuctParameters(radSingleDuctSoundDataSet.TUSoundTables, strRadTableName, InletSize)
                End If
            ElseIf FloModel = "DU1R" Then
                'DU1R Ductulator model sound tables come from the same type of table as the single duct models
                'And also include the casing size data 
                'So get the primary side data
                Dim strOrientation As String = "SINGLEDUCT"
                Dim strModelType As String = "EZTS"
                tuSoundTableSelectorTableAdapter.FillByParameters1(tuSoundTableSelectorDataSet.TUSoundTableSelector, strOrientation, strModelType, "DISCHARGE", SelectedLining, ZeroCFMOffset, CasingCode)
                If tuSoundTableSelectorDataSet.TUSoundTableSelector.Rows.Count > 0 Then
                    strDischTableName = tuSoundTableSelectorDataSet.TUSoundTableSelector.Rows(0)("TableName")
                    tuSoundTablesTableAdapter.FillBySingleDuctParameters(dischSingleDuctSoundDataSet.TUSoundTables, strDischTableName, InletSize)
                End If


                'NOW Get radiated binaural data
                strOrientation = ModelType
                strModelType = FloModel
                ' Radiated lookups pass no lining or offset, and the sound table is then filtered
                ' by casing dimension as well as inlet size.
                tuSoundTableSelectorTableAdapter.FillByParameters4(tuSoundTableSelectorDataSet.TUSoundTableSelector, strOrientation, strModelType, "RADIATED", "", 0, "")
                If tuSoundTableSelectorDataSet.TUSoundTableSelector.Rows.Count > 0 Then
                    strRadTableName = tuSoundTableSelectorDataSet.TUSoundTableSelector.Rows(0)("TableName")
                    tuSoundTablesTableAdapter.FillByDualDuctParameters1(radSingleDuctSoundDataSet.TUSoundTables, strRadTableName, CasingDim, InletSize)
                End If
            ElseIf FloModel = "DU1" OrElse FloModel = "DU2" Then
                'DU1 and  DU2 Ductulator model data comes from normal unit dual duct TU tables
                Dim strOrientation As String = ModelType
                Dim strModelType As String = FloModel
                tuSoundTableSelectorTableAdapter.FillByParameters4(tuSoundTableSelectorDataSet.TUSoundTableSelector, strOrientation, strModelType, "DISCHARGE", SelectedLining, 0, "")
                If tuSoundTableSelectorDataSet.TUSoundTableSelector.Rows.Count > 0 Then
                    strDischTableName = tuSoundTableSelectorDataSet.TUSoundTableSelector.Rows(0)("TableName")
                    tuSoundTablesTableAdapter.FillByDualDuctParameters1(dischSingleDuctSoundDataSet.TUSoundTables, strDischTableName, CasingDim, InletSize)
                End If

                tuSoundTableSelectorTableAdapter.FillByParameters4(tuSoundTableSelectorDataSet.TUSoundTableSelector, strOrientation, strModelType, "RADIATED", "", 0, "")
                If tuSoundTableSelectorDataSet.TUSoundTableSelector.Rows.Count > 0 Then
                    strRadTableName = tuSoundTableSelectorDataSet.TUSoundTableSelector.Rows(0)("TableName")
                    tuSoundTablesTableAdapter.FillByDualDuctParameters1(radSingleDuctSoundDataSet.TUSoundTables, strRadTableName, CasingDim, InletSize)
                End If

            End If

            ' The 6 is capacity only; both lists start empty.
            Dim RadiatedSoundLevels As New ArrayList(6)
            Dim DischargeSoundLevels As New ArrayList(6)
            Dim strMessage As String = ""
            Dim PrimaryCFMInt As Integer = 0 'Rounded to nearest integer input parameter to getlwarray functions
            Integer.TryParse(PrimaryCFM, PrimaryCFMInt) 'Conert primary cfm to integer
            If radSingleDuctSoundDataSet.TUSoundTables.Rows.Count > 0 Then
                ' Each summary is taken right after its own interpolation call and paired with the
                ' table name just used.
                RadiatedSoundLevels = clsTUCalcs.GetLwArrayTUDblInterp(PrimaryCFMInt, dPs, radSingleDuctSoundDataSet.TUSoundTables, "CFM", "dPS", 5)
                RadiatedSoundLevelsSummary = "***Table used: " & strRadTableName & vbNewLine & clsTUCalcs.GetSummary()
            End If
            ' Both checks set the same message only once, so a failure on both sides reports it
            ' once.
            If radSingleDuctSoundDataSet.TUSoundTables.Rows.Count = 0 Or (RadiatedSoundLevels Is Nothing OrElse RadiatedSoundLevels.Count = 0) Then
                If strMessage = "" Then strMessage = "***Sound data out of range.  Contact Dravatra Engineering."
            End If

            If dischSingleDuctSoundDataSet.TUSoundTables.Rows.Count > 0 Then
                DischargeSoundLevels = clsTUCalcs.GetLwArrayTUDblInterp(PrimaryCFMInt, dPs, dischSingleDuctSoundDataSet.TUSoundTables, "CFM", "dPS", 5)
                DischargeSoundLevelsSummary = "***Table used: " & strDischTableName & vbNewLine & clsTUCalcs.GetSummary()
            End If
            If dischSingleDuctSoundDataSet.TUSoundTables.Rows.Count = 0 Or (DischargeSoundLevels Is Nothing OrElse DischargeSoundLevels.Count = 0) Then
                If strMessage = "" Then strMessage = "***Sound data out of range.  Contact Dravatra Engineering."
            End If
            ' The message is added only if InfoMsgText does not already hold it, so repeated
            ' recalculations do not stack copies.
            If strMessage <> "" Then
                If Trim(InfoMsgText).Length = 0 Then
                    InfoMsgText = strMessage
                Else
                    If Not InfoMsgText.Contains(strMessage) Then
                        InfoMsgText = InfoMsgText & vbNewLine & strMessage
                    End If
                End If
            End If

            Dim Attenuation As New ArrayList
            Dim Lw As New ArrayList
            ' As used below, Attenuation feeds the discharge side and Lw feeds the radiated side.
            Dim calc As New TUCalculatorEx(False)
            calc.SaveLineItemSettings(Me)
            calc.GetAttenuationFromProfile(Attenuation, Lw, CInt(MaxPrimaryCFM))

            Dim bDischargeDataOk As Boolean
            If RadiatedSoundLevels IsNot Nothing AndAlso RadiatedSoundLevels.Count = 6 Then
                Me.RadiatedSoundLevels = RadiatedSoundLevels
                If Lw IsNot Nothing AndAlso Lw.Count > 0 Then
                    RadiatedAttenuation = Lw
                    RaisePropertyChanged("RadiatedAttenuation")
                Else
                    ' Six zeros leave the radiated levels unattenuated when the profile returned
                    ' no data.
                    RadiatedAttenuation = New ArrayList(New Integer(5) {}) '6 elements
                End If

                'Calc Radiated Sound Criteria
                Dim Lp As New ArrayList

                ' When attenuation exceeds the level, the band is clamped to 0: 42 - 48 gives 0,
                ' not -6.
                Lp.Add(Math.Max(0, RadiatedSoundLevels(0) - RadiatedAttenuation(0)))
                Lp.Add(Math.Max(0, RadiatedSoundLevels(1) - RadiatedAttenuation(1)))
                Lp.Add(Math.Max(0, RadiatedSoundLevels(2) - RadiatedAttenuation(2)))
                Lp.Add(Math.Max(0, RadiatedSoundLevels(3) - RadiatedAttenuation(3)))
                Lp.Add(Math.Max(0, RadiatedSoundLevels(4) - RadiatedAttenuation(4)))
                Lp.Add(Math.Max(0, RadiatedSoundLevels(5) - RadiatedAttenuation(5)))

                Me.AttenuatedRadiatedSoundLevels = Lp

                Dim r As SoundCriteria = GetSoundCriteria(Lp, "Noise")

                RadiatedNC = Trim(r.ReturnMessage) & r.CriteriaValue
                RadiatedDominantOB = r.OctaveBand
            Else
                ' "*" fills every radiated output when interpolation did not return exactly six
                ' bands.
                Me.RadiatedSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                RadiatedAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Me.AttenuatedRadiatedSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                RadiatedNC = "*"
                RadiatedDominantOB = "*"
            End If
            If DischargeSoundLevels IsNot Nothing AndAlso DischargeSoundLevels.Count = 6 Then
                Me.DischargeSoundLevels = DischargeSoundLevels

                If Attenuation IsNot Nothing AndAlso Attenuation.Count > 0 Then
                    Me.DischargeAttenuation = Attenuation
                    RaisePropertyChanged("DischargeAttenuation")
                Else
                    ' Six zeros leave the discharge levels unattenuated when the profile returned
                    ' no data.
                    Me.DischargeAttenuation = New ArrayList(New Integer(5) {}) '6 elements
                End If

                'Calc Discharge Sound Criteria
                Dim Lp As New ArrayList

                Lp.Add(Math.Max(0, DischargeSoundLevels(0) - DischargeAttenuation(0)))
                Lp.Add(Math.Max(0, DischargeSoundLevels(1) - DischargeAttenuation(1)))
                Lp.Add(Math.Max(0, DischargeSoundLevels(2) - DischargeAttenuation(2)))
                Lp.Add(Math.Max(0, DischargeSoundLevels(3) - DischargeAttenuation(3)))
                Lp.Add(Math.Max(0, DischargeSoundLevels(4) - DischargeAttenuation(4)))
                Lp.Add(Math.Max(0, DischargeSoundLevels(5) - DischargeAttenuation(5)))

                Me.AttenuatedDischargeSoundLevels = Lp


                Dim r As SoundCriteria = GetSoundCriteria(Lp, "Noise")

                DischargeNC = Trim(r.ReturnMessage) & r.CriteriaValue
                DischargeDominantOB = r.OctaveBand
            Else
                ' "*" fills every discharge output when interpolation did not return exactly six
                ' bands.
                Me.DischargeSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Me.DischargeAttenuation = New ArrayList({"*", "*", "*", "*", "*", "*"})
                Me.AttenuatedDischargeSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
                DischargeNC = "*"
                DischargeDominantOB = "*"
            End If

            'Calc Space Sound Criteria
            Dim bRadiatedDataOk As Boolean = TUCalculatorEx.IsValidSoundArray(Me.AttenuatedRadiatedSoundLevels)
            bDischargeDataOk = TUCalculatorEx.IsValidSoundArray(Me.AttenuatedDischargeSoundLevels)

            If Not bRadiatedDataOk OrElse Not bDischargeDataOk Then
                SpaceNC = "*"
                SpaceDominantOB = "*"
                SpaceSoundLevels = New ArrayList({"*", "*", "*", "*", "*", "*"})
            Else
                'Have to use attenuated L-p levels
                SpaceSoundLevels = clsTUCalcs.GetSpaceSoundPressure(Me.AttenuatedRadiatedSoundLevels, Me.AttenuatedDischargeSoundLevels)

                Dim s As SoundCriteria = GetSoundCriteria(SpaceSoundLevels, "Noise")

                SpaceNC = Trim(s.ReturnMessage) & s.CriteriaValue
                SpaceDominantOB = s.OctaveBand
            End If
        Catch ex As Exception
            Globals.HandleException(ex, False, True, "TUPerformanceViewModel GetSingleDuctSoundData")
        End Try
    End Sub
    Public Function GetSoundCriteria(alSoundLevels As ArrayList, strCriteriaType As String) As SoundCriteria
        Dim alSoundCriteria As ArrayList

        'Copy the sound criteria curves table into a list of sound criteria objects
        Dim CriteriaList As New List(Of SoundCriteria)
        SoundCriteriaDataTable = New DataTable

        ' strCriteriaType is placed inside a quoted filter expression, so it must not contain a
        ' single quote.
        Dim FilterCriteria As String = "CriteriaType = '" & strCriteriaType & "'"  'Get NC or RC criteria filter
        Dim SortCriteria As String = "CriteriaValue ASC"
        SoundCriteriaDataTable = Globals.FilterAndCopyToTable(Me.TUDataDataSet.TUSoundCriteria, "", FilterCriteria, SortCriteria, False)
        Dim OctaveBand As Integer = 1
        ' Six levels map to OB2 through OB7. Any other count starts at OB1, so eight levels map to
        ' OB1 through OB8.
        If alSoundLevels.Count = 6 Then OctaveBand = 2 'If 6 values (lwa-lw6), then start with OB2, else 1
        Dim i As Integer
        For i = 0 To alSoundLevels.Count - 1
            ' Each result is read as criteria value, octave band and message at indexes 0, 1 and
            ' 2. CDbl needs numeric levels, so "*" placeholders must not reach this call.
            alSoundCriteria = clsTUCalcs.GetSoundCriteriaSingleInterp(CDbl(alSoundLevels(i)), SoundCriteriaDataTable, "OB" & OctaveBand.ToString)
            Dim Criteria As New SoundCriteria
            Criteria.CriteriaValue = CInt(alSoundCriteria(0))
            Criteria.OctaveBand = CStr(alSoundCriteria(1))
            Criteria.ReturnMessage = CStr(alSoundCriteria(2))
            CriteriaList.Add(Criteria)
            OctaveBand = OctaveBand + 1
        Next
        'OK, now we have a list of sound criteria
        'What we want to do is find the lowest sound criteria that is not "<". The octave band
        'Is included also.
        'But, if there are multiple criteria values that are '=', then we want to
        'select the highest OB.

        'We want to notify the user of the sub-limit octave bands, by making teh OB a string and concatenating
        'the octave bands. If it is a range (eg, Ob 4,5,6), then show by range with a dash (eg 4-6).

        'First let's determine how many values have exactly '=', and we'll pick the highest OB filter
        Dim CriteriaCountEqual As Long = 0
        Dim HighestCriteriaValue As Integer = 0
        Dim t, u As Integer 'holds output of iif that returns highest no of equal sound criteria
        Dim Criteria2 As New SoundCriteria
        CriteriaCountEqual = CriteriaList.Where(Function(m) m.ReturnMessage = "=").Count

        'if all are "<" then just choose the lowest sound octave band that has the filtered noise criteria.
        If CriteriaCountEqual > 0 Then
            If CriteriaCountEqual = 1 Then 'if only one noise criterium has '='. Just pick the value (whether =<, </√, etc) lowest
                ' With a single "=" entry, that entry is chosen and non-digit characters are
                ' stripped from its band.
                Criteria2 = CriteriaList.Where(Function(m) m.ReturnMessage = "=").OrderByDescending(Function(m) m.CriteriaValue).FirstOrDefault
                Criteria2.OctaveBand = Regex.Replace(Criteria2.OctaveBand, "\D", "") 'remove any alpha chars from OB value
            Else
                'Get the highest value in the list
                HighestCriteriaValue = CriteriaList.Where(Function(m) m.ReturnMessage = "=").Max(Function(m) m.CriteriaValue)
                t = 0
                u = 0
                Dim strOctaveBand As New StringBuilder
                strOctaveBand.Length = 0

                ' Builds one band string from every "=" entry at the highest value, in list order.
                ' A step of one adds "-n" and any other step adds ",n". Bands 4,5,6 give "4-5-6";
                ' bands 3,6,7 give "3,6-7".
                For Each Criteria As SoundCriteria In CriteriaList
                    'Now create the list of octave bands that share this highest criteria
                    If Criteria.CriteriaValue = HighestCriteriaValue Then
                        If Criteria.ReturnMessage = "=" Then 'then octave band is appropriate for display
                            t = CInt(Regex.Replace(Criteria.OctaveBand, "\D", "")) 't has present no
                            If u = 0 Then u = t 'if u is not set, set to the first value of filtered noise criteria
                            If strOctaveBand.Length = 0 Then 'set the ob = no5
                                strOctaveBand.Append(t.ToString)
                            Else
                                If t - u = 1 Then 'then these are continuous ob value
                                    strOctaveBand.Append("-" & t.ToString)
                                Else 'these are discontinuous - e.g. 3.6.7.

                                    strOctaveBand.Append("," & t.ToString)
                                End If
                            End If
                        End If
                        ' Every entry at the highest value, "=" or not, gets the string built so
                        ' far and becomes Criteria2. The result is therefore the last such entry
                        ' in band order. These are the same objects held in CriteriaList, so they
                        ' are changed in place.
                        Criteria.OctaveBand = strOctaveBand.ToString
                        Criteria2 = Criteria
                        u = t
                    End If
                Next
            End If
        End If
        If CriteriaCountEqual = 0 Then
            ' With no "=" entry the pick is the highest CriteriaValue, with ties broken by the
            ' greatest ReturnMessage string.
            Criteria2 = CriteriaList.OrderByDescending(Function(m) m.CriteriaValue).ThenByDescending(Function(m) m.ReturnMessage).FirstOrDefault
            ' An empty alSoundLevels leaves CriteriaList empty, so FirstOrDefault returns Nothing
            ' and this line throws.
            Criteria2.OctaveBand = Regex.Replace(Criteria2.OctaveBand, "\D", "")
        End If
        'If message has "=" remove it from return message, so it will display numeric value of NC rating.
        If Not Criteria2 Is Nothing AndAlso Criteria2.ReturnMessage = "=" Then
            ' Clearing "=" lets callers show only the number, e.g. 35. Any other message stays as
            ' a prefix, so "<" with 15 shows "<15".
            Criteria2.ReturnMessage = ""

        End If
        Return Criteria2
    End Function
    Public Function ArrayListToDelimitedString(ByVal al As ArrayList) As String
        ' Return a delimited string from an arraylist 
        Dim sDelim As String = " "
        Dim sReturn As String = sDelim
        ' Null or empty input returns a single space, not an empty string.
        If al Is Nothing OrElse al.Count = 0 Then Return sReturn
        ' Items are joined with "~", e.g. {45, 50, 55} gives "45~50~55".
        For i = 0 To al.Count - 1
            If i = 0 Then
                sReturn = al.Item(i).ToString
            Else
                sReturn = sReturn & "~" & al.Item(i).ToString
            End If
        Next
        Return sReturn
    End Function

    ''' <summary>
    ''' Only input that contains "~" is split. A single value like "45", which is what
    ''' ArrayListToDelimitedString gives for one element, comes back as an empty list. So does the
    ''' lone space it gives for an empty list. Items always come back as strings.
    ''' </summary>
    Public Function DelimitedStringToArrayList(ByVal strInput As String) As ArrayList
        Dim sDelim As String = "~"
        If Not String.IsNullOrEmpty(strInput) AndAlso strInput.Contains(sDelim) Then
            Dim strArr(-1) As String
            strArr = strInput.Split(sDelim)
            Return New ArrayList(strArr)
        Else
            Return New ArrayList
        End If
    End Function

    Public Sub ClearSoundData()
        'Sets all the properties that specify the unit's sound data
        'Null, and it updates all fields and gauges to blank
        RadiatedSoundLevels = Nothing
        DischargeSoundLevels = Nothing
        SpaceSoundLevels = Nothing


        RadiatedFanSoundLevels = Nothing
        DischargeFanSoundLevels = Nothing
        SpaceFanSoundLevels = Nothing

        RadiatedFanPRISoundLevels = Nothing
        DischargeFanPRISoundLevels = Nothing
        SpaceFanPRISoundLevels = Nothing

        AttenuatedRadiatedSoundLevels = Nothing
        AttenuatedDischargeSoundLevels = Nothing

        AttenuatedRadiatedFanSoundLevels = Nothing
        AttenuatedDischargeFanSoundLevels = Nothing

        AttenuatedRadiatedFanPRISoundLevels = Nothing
        AttenuatedDischargeFanPRISoundLevels = Nothing

        RadiatedAttenuation = Nothing
        DischargeAttenuation = Nothing

        RadiatedFanAttenuation = Nothing
        DischargeFanAttenuation = Nothing

        RadiatedFanPRIAttenuation = Nothing
        DischargeFanPRIAttenuation = Nothing

        RadiatedNC = Nothing
        DischargeNC = Nothing
        SpaceNC = Nothing

        RadiatedFanNC = Nothing
        DischargeFanNC = Nothing
        SpaceFanNC = Nothing

        RadiatedFanPRINC = Nothing
        DischargeFanPRINC = Nothing
        SpaceFanPRINC = Nothing

        RadiatedDominantOB = Nothing
        DischargeDominantOB = Nothing
        SpaceDominantOB = Nothing

        RadiatedFanDominantOB = Nothing
        DischargeFanDominantOB = Nothing
        SpaceFanDominantOB = Nothing

        RadiatedFanPRIDominantOB = Nothing
        DischargeFanPRIDominantOB = Nothing
        SpaceFanPRIDominantOB = Nothing

        RaisePropertyChanged("RadiatedSoundLevels")
        RaisePropertyChanged("DischargeSoundLevels")
        RaisePropertyChanged("SpaceSoundLevels")


        RaisePropertyChanged("RadiatedFanSoundLevels")
        RaisePropertyChanged("DischargeFanSoundLevels")
        RaisePropertyChanged("SpaceFanSoundLevels")

        RaisePropertyChanged("RadiatedFanPRISoundLevels")
        RaisePropertyChanged("DischargeFanPRISoundLevels")
        RaisePropertyChanged("SpaceFanPRISoundLevels")

        RaisePropertyChanged("AttenuatedRadiatedSoundLevels")
        RaisePropertyChanged("AttenuatedDischargeSoundLevels")

        RaisePropertyChanged("AttenuatedRadiatedFanSoundLevels")
        RaisePropertyChanged("AttenuatedDischargeFanSoundLevels")

        RaisePropertyChanged("AttenuatedRadiatedFanPRISoundLevels")
        RaisePropertyChanged("AttenuatedDischargeFanPRISoundLevels")

        RaisePropertyChanged("RadiatedAttenuation")
        RaisePropertyChanged("DischargeAttenuation")

        RaisePropertyChanged("RadiatedFanAttenuation")
        RaisePropertyChanged("DischargeFanAttenuation")

        RaisePropertyChanged("RadiatedFanPRIAttenuation")
        RaisePropertyChanged("DischargeFanPRIAttenuation")


        RaisePropertyChanged("RadiatedNC")
        RaisePropertyChanged("DischargeNC")
        RaisePropertyChanged("SpaceNC")


        RaisePropertyChanged("RadiatedFanNC")
        RaisePropertyChanged("DischargeFanNC")
        RaisePropertyChanged("SpaceFanNC")

        RaisePropertyChanged("RadiatedFanPRINC")
        RaisePropertyChanged("DischargeFanPRINC")
        RaisePropertyChanged("SpaceFanPRINC")

        RaisePropertyChanged("RadiatedDominantOB")
        RaisePropertyChanged("DischargeDominantOB")
        RaisePropertyChanged("SpaceDominantOB")

        RaisePropertyChanged("RadiatedFanDominantOB")
        RaisePropertyChanged("DischargeFanDominantOB")
        RaisePropertyChanged("SpaceFanDominantOB")

        RaisePropertyChanged("RadiatedFanPRIDominantOB")
        RaisePropertyChanged("DischargeFanPRIDominantOB")
        RaisePropertyChanged("SpaceFanPRIDominantOB")

    End Sub

    Public Sub ChangeModel(ByVal o As ShowTUModelMessage)
        ' VB string equality treats Nothing as "", so a null code also leaves the model unchanged.
        If o.SelectedModelCode = "" Then Exit Sub
        ImportFlag = False
        FloModel = o.SelectedModelCode
    End Sub
End Class
