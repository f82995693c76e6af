' Drives a sound plotting screen with three modes: an NC plot, an NC comparison of two sources,
' and an RC plot, each holding six octave-band levels in its own SoundPlotterCollection. A change
' of plot type, a change of attenuation profile, or an incoming RecalculateSoundPlotResults
' message all run the same pipeline. LoadData reads the criteria curves and attenuation profiles
' once and may reseed the levels, CalculateSoundLevels derives attenuated levels and result
' labels, and GenerateChart builds or refreshes a WinForms chart exposed through a property. The
' shared ResetChart flag is set before each run and decides whether levels are reseeded and the
' chart rebuilt, or whether user entries and the existing chart are kept and only the data series
' are replotted. Results reach the view only through property change notifications, including two
' band-style arrays that highlight the dominant NC band.
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Command
Imports GalaSoft.MvvmLight.Messaging
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Inherits ViewModelBase for RaisePropertyChanged; every public property below raises a
''' notification when set, most only when the value actually changes, so the view picks up results
''' computed here.
''' </summary>
Public Class SoundPlotterViewModel
    Inherits ViewModelBase

#Region "Variables"

    ''' <summary>
    ''' Criteria curve rows, loaded once in LoadData and reused for the life of the view model; rows
    ''' with CriteriaType 'Noise' feed the NC curves, and rows with 'Room' feed the RC curves and
    ''' the RC contour lookup.
    ''' </summary>
    Private SoundCriteriaTable As ToolsDataSet.Tools_SoundCurvesDataTable
    ''' <summary>
    ''' True when a run came through CalculateSoundData (construction or plot type change) and False
    ''' through ReCalculateSoundData; ResetSoundData and the three chart builders read it, so it
    ''' must be set before LoadData runs.
    ''' </summary>
    Private ResetChart As Boolean
    ''' <summary>
    ''' Upper cap applied to each band deviation in CalculateSpectralDeviation; it is copied once
    ''' here from SoundPlotCalculations, so a later change to that value is not seen by this
    ''' instance.
    ''' </summary>
    Private MaxSoundValue As Integer

#End Region

#Region "Constructor"

    Public Sub New()
        MaxSoundValue = SoundPlotCalculations.MaxSoundValue

        ' Set default chart color styles and other values.
        ResetOctaveBandStyles()
        ' Assigning through the property runs PlotType_Changed, because the backing field starts
        ' as Nothing and differs from 'NC Plot'; that call already sets the NC visibility and
        ' instructions and performs one full CalculateSoundData pass.
        SelectedPlotType = "NC Plot"

        ' Load data and calculate NC - RC values based on incoming sound data
        CalculateSoundData()

        ' Visibility is set directly because the InfoMsgText assignment below changes nothing: VB
        ' compares Nothing and an empty string as equal, so the setter's visibility toggle does
        ' not run.
        InfoMsgTextVisibility = Visibility.Collapsed
        InfoMsgText = ""

        ' Clears the instruction text that PlotType_Changed wrote while SelectedPlotType was being
        ' assigned above.
        PlotInstructions = ""

        Messenger.Default.Unregister(Of RecalculateSoundPlotResults)(Me, Sub(a)
                                                                             ReCalculateSoundData()
                                                                         End Sub)

        ' Any RecalculateSoundPlotResults message sent through the default messenger triggers a
        ' recalculation that keeps the chart and the current levels; the message content itself is
        ' ignored.
        Messenger.Default.Register(Of RecalculateSoundPlotResults)(Me, Sub(a)
                                                                           ReCalculateSoundData()
                                                                       End Sub)
    End Sub

#End Region

#Region "Load data and reset octave band styles"

    ''' <summary>
    ''' Prepares data for a run: the criteria table and the attenuation dropdown are loaded only
    ''' when missing, then ResetSoundData may reseed the levels. Both CalculateSoundData and
    ''' ReCalculateSoundData start here, so the database is read only on the first run.
    ''' </summary>
    Private Sub LoadData()
        If SoundCriteriaTable Is Nothing Then
            SoundCriteriaTable = New ToolsDataSet.Tools_SoundCurvesDataTable()

            Dim daSound As New ToolsDataSetTableAdapters.Tools_SoundCurvesTableAdapter
            daSound.Fill(SoundCriteriaTable)
        End If

        ' The dropdown is built once; later runs keep the same list and IDs, so SelectedProfileID
        ' stays valid across plot type changes.
        If SoundProfileList Is Nothing OrElse SoundProfileList.Count = 0 Then
            Dim list As New List(Of DropdownOption)

            ' Put user entry record first in the list
            Dim ob As New ProgramDataDataSet.AttenuationProfilesDataTable
            Dim da As New ProgramDataDataSetTableAdapters.AttenuationProfilesTableAdapter()
            da.Fill(ob)

            Dim defaultOption As DropdownOption = New DropdownOption
            defaultOption.Description = "User Entry"
            defaultOption.ID = 1
            ' Six tilde-separated zeros, one per octave band, in the same format
            ' AttenuationProfile_Changed splits; choosing this entry sets every band's attenuation
            ' to 0.
            defaultOption.Tag = "0~0~0~0~0~0"
            list.Add(defaultOption)

            ' The ascending MinCFM order decides the dropdown order and also which row's radiated
            ' value is left in radiateAtten after the loop.
            Dim arrRows() As DataRow = ob.Select("", "[MinCFM] ASC")
            If arrRows.Length > 0 Then
                Dim dischargeAtten As String
                Dim radiateAtten As String

                For Each r As DataRow In arrRows
                    dischargeAtten = SafeGet(r("TotalDischargeAttenuation"), "")
                    radiateAtten = SafeGet(r("TotalRadiatedAttenuation"), "")

                    defaultOption = New DropdownOption
                    defaultOption.Description = SafeGet(r("ProfileName"), "") & " - Discharge"
                    defaultOption.Tag = dischargeAtten
                    ' IDs follow list position: with three profile rows, User Entry is 1, the
                    ' discharge entries are 2, 3 and 4, and the radiated entry is 5.
                    ' AttenuationProfile_Changed depends on unique IDs because it uses
                    ' SingleOrDefault.
                    defaultOption.ID = list.Count + 1
                    list.Add(defaultOption)
                Next

                ' Added once, after the loop, so it carries the TotalRadiatedAttenuation of the
                ' last row visited, the one with the largest MinCFM; when no profile rows exist
                ' this block is skipped and only User Entry is offered.
                defaultOption = New DropdownOption
                defaultOption.Description = "AHRI 885 - Radiated"
                defaultOption.Tag = radiateAtten
                defaultOption.ID = list.Count + 1
                list.Add(defaultOption)
            End If

            SoundProfileList = list
        End If

        ' Runs on every pass but changes nothing unless ResetChart is True.
        ResetSoundData()
    End Sub

    'NC - RC Colors For Bar Chart
    Private Sub ResetOctaveBandStyles()
        ' Row 1 bands start white and row 2 bands start with a fixed ARGB color string, which
        ' clears any earlier dominant-band highlight. New arrays go through the property setters
        ' and raise notifications; SetDominantBand later edits these arrays in place.
        Dim colorName As String = Windows.Media.Colors.White.ToString
        Dim colorName2 As String = "#FFF0F0F0"

        OctaveBandStyles1 = {colorName, colorName, colorName, colorName, colorName, colorName}
        OctaveBandStyles2 = {colorName2, colorName2, colorName2, colorName2, colorName2, colorName2}
    End Sub

    ''' <summary>
    ''' Marks one band of row 1 (input) or row 2 (attenuated) in light green, and only when the plot
    ''' type is NC Plot; other row numbers change nothing. nBand indexes the six-element arrays, so
    ''' the OctaveBand value from CalculateNoiseCriteria must lie between 0 and 5.
    ''' </summary>
    Private Sub SetDominantBand(ByVal nRow As Integer, ByVal nBand As Integer)
        Dim sColorName As String = Windows.Media.Colors.LightGreen.ToString

        If SelectedPlotType = "NC Plot" Then
            If nRow = 1 Then
                OctaveBandStyles1(nBand) = sColorName
            ElseIf nRow = 2 Then
                OctaveBandStyles2(nBand) = sColorName
            End If
        End If

        ' Element writes bypass the property setters, so notifications are raised by hand; they
        ' are raised even when no color changed, as in NC Compare mode.
        RaisePropertyChanged("OctaveBandStyles1")
        RaisePropertyChanged("OctaveBandStyles2")
    End Sub

#End Region

#Region "Respond to user selection changes"

    'User has changed the plot type that they would like to display.
    'Three plot types are :
    'NC1. NC Plot form : User inputs sound data levels and generates NC curves. Then the dB(A) & NC values at low, med, high flow points are evaluated for max noise levels.
    'NC2. NC Compare form : 2 NC Plots are superimposed to compare performance for a selection criteria test (eg. Sound Lw vs. Sound Lp).
    'RC1. RC Plot forms : User inputs sound data levels and generates RC curves. Then the dB(A) & RC values at low, med, high flow points are evaluated for max noise levels.
    Private Sub PlotType_Changed()
        ' Shows one of the three input panels and sets the matching instructions, then runs
        ' CalculateSoundData, which sets ResetChart so the new mode gets fresh default levels and
        ' a newly built chart. An unknown type changes no visibility or text, and the calculation
        ' that follows skips every mode branch.
        Dim sPlotType As String = SelectedPlotType

        Select Case sPlotType
            Case "NC Plot"
                NCPlotVisibility = Visibility.Visible
                NCCompareVisibility = Visibility.Collapsed
                RCPlotVisibility = Visibility.Collapsed
                PlotInstructions = "Input values are decibels, dB."

            Case "NC Compare"
                NCPlotVisibility = Visibility.Collapsed
                NCCompareVisibility = Visibility.Visible
                RCPlotVisibility = Visibility.Collapsed
                PlotInstructions = "Input values are decibels, dB." & vbCrLf
                ' Appended with += so the text holds two lines; each assignment goes through the
                ' setter and raises its own notification.
                PlotInstructions += "NC Compare allows graphical comparison of two sound sources, and includes both power level and pressure level plotting."

            Case "RC Plot"
                NCPlotVisibility = Visibility.Collapsed
                NCCompareVisibility = Visibility.Collapsed
                RCPlotVisibility = Visibility.Visible
                PlotInstructions = "Input values are decibels, dB."
        End Select

        CalculateSoundData()
    End Sub

    ''' <summary>
    ''' Copies the chosen profile's band attenuations into InputAtten1Levels of the current mode's
    ''' profile only; the other two modes keep their values. With bRecalc True, ReCalculateSoundData
    ''' follows, so input levels and the chart are kept and only derived values and data series
    ''' change.
    ''' </summary>
    Private Sub AttenuationProfile_Changed(ByVal bRecalc As Boolean)
        ' SingleOrDefault returns Nothing when no option has this ID, such as the initial ID 0,
        ' and then no levels change; duplicate IDs would throw, which the consecutive numbering in
        ' LoadData avoids.
        Dim selectedProfile As DropdownOption = SoundProfileList.Where(Function(p) p.ID = SelectedProfileID).SingleOrDefault()

        If (selectedProfile IsNot Nothing) Then
            Dim sAttenData As String = selectedProfile.Tag
            ' Each part goes through Convert.ToInt32, so every part must be an integer string, and
            ' the part count must not exceed the number of bands because values are written by
            ' index. With '3~4~5~6~7~8', band 0 gets 3 and band 5 gets 8.
            Dim arrData As String() = sAttenData.Split("~"c)
            Dim lstData As New List(Of Integer)
            For Each s As String In arrData
                lstData.Add(Convert.ToInt32(s))
            Next

            If SelectedPlotType = "NC Plot" Then
                For i As Integer = 0 To lstData.Count - 1
                    NCPlotSoundProfile.InputAtten1Levels(i) = lstData(i)
                Next
            ElseIf SelectedPlotType = "NC Compare" Then
                For i As Integer = 0 To lstData.Count - 1
                    NCCompareSoundProfile.InputAtten1Levels(i) = lstData(i)
                Next
            ElseIf SelectedPlotType = "RC Plot" Then
                For i As Integer = 0 To lstData.Count - 1
                    RCPlotSoundProfile.InputAtten1Levels(i) = lstData(i)
                Next
            End If
        End If

        'Recalculate values after change in attentuation profile
        If bRecalc Then
            ReCalculateSoundData()
        End If
    End Sub

    'Re-set plot form properties to the initial settings upon PlotType change.
    Private Sub ResetSoundData()
        ' Acts only on a CalculateSoundData pass. All three mode profiles are replaced with new
        ' collections, discarding entries made in any mode, and only the current mode is then
        ' seeded with defaults; a recalculation leaves every collection untouched.
        If ResetChart Then
            NCPlotSoundProfile = New SoundPlotterCollection
            NCCompareSoundProfile = New SoundPlotterCollection
            RCPlotSoundProfile = New SoundPlotterCollection

            If SelectedPlotType = "NC Plot" Then
                For i As Integer = 0 To NCPlotSoundProfile.InputAtten1Levels.Count - 1
                    ' NC Plot defaults are 40 dB input with 5 dB attenuation per band, so the
                    ' attenuated curve computed later sits at 35 dB.
                    NCPlotSoundProfile.InputAtten1Levels(i) = 5
                    NCPlotSoundProfile.InputData1Levels(i) = 40
                Next
            ElseIf SelectedPlotType = "NC Compare" Then
                For i As Integer = 0 To NCCompareSoundProfile.InputAtten1Levels.Count - 1
                    NCCompareSoundProfile.InputAtten1Levels(i) = 0
                    ' NC Compare seeds two sources at 50 and 40 dB with no attenuation, so each
                    ' attenuated level equals its input; CalculateSoundLevels recomputes the
                    ' attenuated values anyway.
                    NCCompareSoundProfile.InputData1Levels(i) = 50
                    NCCompareSoundProfile.InputData2Levels(i) = 40
                    NCCompareSoundProfile.AttenData1Levels(i) = 50
                    NCCompareSoundProfile.AttenData2Levels(i) = 40
                Next
            ElseIf SelectedPlotType = "RC Plot" Then
                For i As Integer = 0 To RCPlotSoundProfile.InputAtten1Levels.Count - 1
                    ' RC Plot defaults are 40 dB input with no attenuation.
                    RCPlotSoundProfile.InputAtten1Levels(i) = 0
                    RCPlotSoundProfile.InputData1Levels(i) = 40
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Full run used at construction and on plot type changes. ResetChart is set first because
    ''' ResetSoundData (inside LoadData) and the chart builders both read it; as a result the levels
    ''' are reseeded and the chart is rebuilt from scratch.
    ''' </summary>
    Private Sub CalculateSoundData()
        ResetChart = True
        ' Set defaults and sound properties
        LoadData()
        ' Calculate all sound curves and noise criterias
        CalculateSoundLevels()
        ' Generate charts
        GenerateChart()
    End Sub

    ''' <summary>
    ''' Run used by attenuation changes and by the messenger. It takes the same three steps as
    ''' CalculateSoundData, but with ResetChart False the current levels are kept and the chart
    ''' builders only replot the data series on the existing chart.
    ''' </summary>
    Private Sub ReCalculateSoundData()
        'Do not reset the chart on an updated response or a forced re-calculation
        ResetChart = False
        LoadData()
        CalculateSoundLevels()
        GenerateChart()
    End Sub

    ''' <summary>
    ''' Derives, for the current mode, the attenuated levels and the NC or RC and dBA result strings
    ''' shown by the view. Order matters: attenuated levels must exist before their NC and dBA
    ''' levels, and in RC mode the contour points must exist before CalculateRoomNoiseParameters
    ''' compares against them.
    ''' </summary>
    Private Sub CalculateSoundLevels()
        Dim nIdx As Integer

        'Calculate all Sound, dBA levels for all 3 legs
        If SelectedPlotType = "NC Plot" Then
            'Compute Input, Attenuated Levels
            For nIdx = 0 To NCPlotSoundProfile.InputData1Levels.Count - 1
                ' The attenuated level is input minus attenuation per band; with the defaults, 40
                ' - 5 gives 35 dB in every band. No floor is applied, so an attenuation larger
                ' than the input yields a negative level.
                NCPlotSoundProfile.AttenData1Levels(nIdx) = NCPlotSoundProfile.InputData1Levels(nIdx) - NCPlotSoundProfile.InputAtten1Levels(nIdx)
            Next

            ' Compute NC LEvels ( Input ) NC Levels(AttenData) & DBA Levels
            CalculateNCLevels(NCPlotSoundProfile.InputData1Levels, NCPlotSoundProfile.InputData1NCLevels)
            CalculateNCLevels(NCPlotSoundProfile.AttenData1Levels, NCPlotSoundProfile.AttenData1NCLevels)
            CalculateDBALevels(NCPlotSoundProfile.InputData1Levels, NCPlotSoundProfile.InputData1DBALevels)
            CalculateDBALevels(NCPlotSoundProfile.AttenData1Levels, NCPlotSoundProfile.AttenData1DBALevels)

            ' Default to the decibels measuring scale, and compute Noise Criteria
            Dim soundResult1 As SoundResult = CalculateNoiseCriteria(NCPlotSoundProfile.InputData1NCLevels)
            ' Each SoundResult supplies both the level used in the NC label and the band index
            ' that SetDominantBand highlights; result 1 belongs to the input curve and result 2 to
            ' the attenuated curve.
            Dim soundResult2 As SoundResult = CalculateNoiseCriteria(NCPlotSoundProfile.AttenData1NCLevels)

            ' Labels are the level followed by ' NC'; index 0 is the input and index 1 the
            ' attenuated result, matching rows 1 and 2 of the band styles.
            NCPlotSoundProfile.CriteriaResults(0) = soundResult1.SoundLevel & " NC"
            NCPlotSoundProfile.CriteriaResults(1) = soundResult2.SoundLevel & " NC"

            NCPlotSoundProfile.DBAResults(0) = CalculateDBAResult(NCPlotSoundProfile.InputData1DBALevels) & " dBa"
            NCPlotSoundProfile.DBAResults(1) = CalculateDBAResult(NCPlotSoundProfile.AttenData1DBALevels) & " dBa"

            ' Styles are reset before marking, so only the current dominant bands stay
            ' highlighted.
            ResetOctaveBandStyles()
            SetDominantBand(1, soundResult1.OctaveBand)
            SetDominantBand(2, soundResult2.OctaveBand)

        ElseIf SelectedPlotType = "NC Compare" Then
            'Compute Input, Attenuated Levels
            For nIdx = 0 To NCCompareSoundProfile.InputData1Levels.Count - 1
                NCCompareSoundProfile.AttenData1Levels(nIdx) = NCCompareSoundProfile.InputData1Levels(nIdx) - NCCompareSoundProfile.InputAtten1Levels(nIdx)
                ' Both sources subtract the same InputAtten1Levels, so one attenuation profile
                ' applies to source 1 and source 2 alike.
                NCCompareSoundProfile.AttenData2Levels(nIdx) = NCCompareSoundProfile.InputData2Levels(nIdx) - NCCompareSoundProfile.InputAtten1Levels(nIdx)
            Next

            ' Compute NC LEvels ( Input ) NC Levels(AttenData) & DBA Levels on 4 legs.
            CalculateNCLevels(NCCompareSoundProfile.InputData1Levels, NCCompareSoundProfile.InputData1NCLevels)
            CalculateNCLevels(NCCompareSoundProfile.AttenData1Levels, NCCompareSoundProfile.AttenData1NCLevels)
            CalculateNCLevels(NCCompareSoundProfile.InputData2Levels, NCCompareSoundProfile.InputData2NCLevels)
            CalculateNCLevels(NCCompareSoundProfile.AttenData2Levels, NCCompareSoundProfile.AttenData2NCLevels)
            CalculateDBALevels(NCCompareSoundProfile.InputData1Levels, NCCompareSoundProfile.InputData1DBALevels)
            CalculateDBALevels(NCCompareSoundProfile.AttenData1Levels, NCCompareSoundProfile.AttenData1DBALevels)
            CalculateDBALevels(NCCompareSoundProfile.InputData2Levels, NCCompareSoundProfile.InputData2DBALevels)
            CalculateDBALevels(NCCompareSoundProfile.AttenData2Levels, NCCompareSoundProfile.AttenData2DBALevels)

            ' Default to the decibels measuring scale, and compute Noise Criteria
            Dim soundResult As List(Of SoundResult) = New List(Of SoundResult)
            ' Results are kept in the order input 1, attenuated 1, input 2, attenuated 2, and
            ' CriteriaResults and DBAResults use the same indexes 0 to 3.
            soundResult.Add(CalculateNoiseCriteria(NCCompareSoundProfile.InputData1NCLevels))
            soundResult.Add(CalculateNoiseCriteria(NCCompareSoundProfile.AttenData1NCLevels))
            soundResult.Add(CalculateNoiseCriteria(NCCompareSoundProfile.InputData2NCLevels))
            soundResult.Add(CalculateNoiseCriteria(NCCompareSoundProfile.AttenData2NCLevels))

            NCCompareSoundProfile.CriteriaResults(0) = soundResult(0).SoundLevel & " NC"
            NCCompareSoundProfile.CriteriaResults(1) = soundResult(1).SoundLevel & " NC"
            NCCompareSoundProfile.CriteriaResults(2) = soundResult(2).SoundLevel & " NC"
            NCCompareSoundProfile.CriteriaResults(3) = soundResult(3).SoundLevel & " NC"

            NCCompareSoundProfile.DBAResults(0) = CalculateDBAResult(NCCompareSoundProfile.InputData1DBALevels) & " dBa"
            NCCompareSoundProfile.DBAResults(1) = CalculateDBAResult(NCCompareSoundProfile.AttenData1DBALevels) & " dBa"
            NCCompareSoundProfile.DBAResults(2) = CalculateDBAResult(NCCompareSoundProfile.InputData2DBALevels) & " dBa"
            NCCompareSoundProfile.DBAResults(3) = CalculateDBAResult(NCCompareSoundProfile.AttenData2DBALevels) & " dBa"

            ResetOctaveBandStyles()
            ' Only source 1 results are passed, and SetDominantBand changes no colors outside NC
            ' Plot mode, so here these calls just raise the style notifications over the freshly
            ' reset styles.
            SetDominantBand(1, soundResult(0).OctaveBand)
            SetDominantBand(2, soundResult(1).OctaveBand)

        ElseIf SelectedPlotType = "RC Plot" Then
            'Compute Input, Attenuated Levels
            For nIdx = 0 To RCPlotSoundProfile.InputData1Levels.Count - 1
                RCPlotSoundProfile.AttenData1Levels(nIdx) = RCPlotSoundProfile.InputData1Levels(nIdx) - RCPlotSoundProfile.InputAtten1Levels(nIdx)
            Next

            'Compute NC LEvels & DBA Levels
            CalculateNCLevels(RCPlotSoundProfile.InputData1Levels, RCPlotSoundProfile.InputData1NCLevels)
            CalculateNCLevels(RCPlotSoundProfile.AttenData1Levels, RCPlotSoundProfile.AttenData1NCLevels)
            CalculateDBALevels(RCPlotSoundProfile.InputData1Levels, RCPlotSoundProfile.InputData1DBALevels)
            CalculateDBALevels(RCPlotSoundProfile.AttenData1Levels, RCPlotSoundProfile.AttenData1DBALevels)

            ' Default to the decibels measuring scale, and compute Noise Criteria
            CalculateNoiseCriteria(RCPlotSoundProfile.InputData1NCLevels)
            ' These results are discarded; the RC labels come from CalculateRoomCriteria and
            ' CalculateRoomNoiseParameters instead.
            CalculateNoiseCriteria(RCPlotSoundProfile.AttenData1NCLevels)

            ' Calculate RC
            Dim rcResult1 As Integer = CalculateRoomCriteria(RCPlotSoundProfile.InputData1Levels)
            ' RC levels are found from the raw input and attenuated levels, not from the NC levels
            ' computed above.
            Dim rcResult2 As Integer = CalculateRoomCriteria(RCPlotSoundProfile.AttenData1Levels)

            ' Contour points are stored before CalculateRoomNoiseParameters, which reads them back
            ' band by band to measure each band's deviation.
            RCPlotSoundProfile.InputData1RCLevels = GetRCContourPoints(rcResult1)
            RCPlotSoundProfile.AttenData1RCLevels = GetRCContourPoints(rcResult2)

            ' Compare the spectral deviation
            CalculateRoomNoiseParameters(rcResult1, rcResult2)

            RCPlotSoundProfile.DBAResults(0) = CalculateDBAResult(RCPlotSoundProfile.InputData1DBALevels) & " dBa"
            RCPlotSoundProfile.DBAResults(1) = CalculateDBAResult(RCPlotSoundProfile.AttenData1DBALevels) & " dBa"
            ' Styles are reset and no band is marked, so RC mode shows no dominant band.
            ResetOctaveBandStyles()
        End If
    End Sub

    ''' <summary>
    ''' Turns an RC level into the Y values of a stored Room curve, read in ascending Xco order. The
    ''' result is used to draw the 'Input RC' or 'Atten RC' series and for the band-by-band
    ''' comparison. When the table holds no usable Room level, six zeros are returned.
    ''' </summary>
    Private Function GetRCContourPoints(ByVal nLookupValue As Integer) As List(Of Integer)
        'Get the RC contour points
        Dim lstRCPoints As New List(Of Integer)
        ' Dim arrPoints(5) declares six elements, so the fallback result is six zeros, one per
        ' band.
        Dim arrPoints(5) As Integer

        lstRCPoints.AddRange(arrPoints)

        Dim nCriteriaLevel As Integer = 0
        Dim sFilterExpr As String = "[CriteriaType]='Room'"
        Dim sSortExpr As String = "[CriteriaLevel] ASC"
        Dim rowCriteria = FilterAndCopyToTable(SoundCriteriaTable, "CriteriaLevel", sFilterExpr, sSortExpr, True)
        If rowCriteria.Rows.Count > 0 Then
            Dim nValue As Double
            ' This search relies on the ascending sort. It finds the first level at or above the
            ' lookup; an exact match keeps that level, and a miss steps back to the next lower
            ' one. With levels 30, 35 and 40, a lookup of 37 gives 35 and 40 gives 40. A lookup
            ' below the lowest level takes the lowest, and one above the highest takes the
            ' highest.
            For nIdx As Integer = 0 To rowCriteria.Rows.Count - 1
                nValue = SafeGetInt(rowCriteria.Rows(nIdx)("CriteriaLevel"), 0)
                If nValue >= nLookupValue Then
                    If nValue = nLookupValue Then
                        nCriteriaLevel = CType(nValue, Integer)
                    Else
                        If nIdx = 0 Then
                            nCriteriaLevel = CType(nValue, Integer)
                        Else
                            nCriteriaLevel = SafeGetInt(rowCriteria.Rows(nIdx - 1)("CriteriaLevel"), 0)
                        End If
                    End If
                    Exit For
                End If
            Next
            ' This check relies on nValue still holding the last row's level after a full pass;
            ' nCriteriaLevel is still 0 there only when no row reached the lookup.
            If nCriteriaLevel = 0 AndAlso nValue < nLookupValue Then
                nCriteriaLevel = CType(nValue, Integer)
            End If
        End If

        'Convert to points based on criteria level picked. These will be used to draw the overlay.
        Dim filteredRows As DataTable
        ' A level of 0, as when no Room rows exist, skips the second query and keeps the zeros.
        If nCriteriaLevel > 0 Then
            sFilterExpr = "[CriteriaType]='Room' AND [CriteriaLevel]=" & nCriteriaLevel
            sSortExpr = "[Xco] ASC"
            filteredRows = FilterAndCopyToTable(SoundCriteriaTable, "CriteriaLevel", sFilterExpr, sSortExpr, False)

            If filteredRows.Rows.Count > 0 Then
                ' The zeros are replaced only when matching rows exist, and the result then has
                ' one entry per row rather than a fixed six. CalculateRoomNoiseParameters reads
                ' six entries by index, and PlotPoints skips a series whose count differs from the
                ' six bands.
                lstRCPoints.Clear()

                For Each r As DataRow In filteredRows.Rows
                    lstRCPoints.Add(SafeGetInt(r("YCo"), 0))
                Next
            End If
        End If

        Return lstRCPoints
    End Function

    'Compute the spectral deviation parameters at the contour point RC curve levels
    'Base on QAI levels  roar/hiss/neutral(default) are Determined by comparing the spectral deviation parameters 
    'at RC levels by calculating the violation of the frequency bands.
    Private Sub CalculateRoomNoiseParameters(ByVal RCResult1 As Integer, ByVal RCResult2 As Integer)
        ' Builds the RC label for the input and attenuated curves. Per-band deviations from the
        ' chosen contour are energy-averaged over bands 0-2 and 3-5, CalculateQAI turns the two
        ' averages into three values, and GetQAILabel picks Neutral, Roar or Hiss. A result reads
        ' like 'RC35 Neutral'.
        Dim arrTotal(5) As Integer
        Dim arrTotal2(5) As Integer

        Dim arrQAI(1) As Double
        Dim arrQAI2(1) As Double

        Dim arrSpectral(2) As Double
        Dim arrSpectral2(2) As Double

        'Line shift must be done 2-by-2 both by frequency sets
        Dim sQAILabel1 As String
        Dim sQAILabel2 As String

        'Computing comparison between Raw Data Levels & RC Lines
        For nIdx As Integer = 0 To RCPlotSoundProfile.InputData1Levels.Count - 1
            ' The deviation per band is level minus contour; an input of 45 dB over a contour
            ' point of 40 dB gives 5. Six bands are assumed: the arrays hold six elements and both
            ' contour lists are read at the same index.
            arrTotal(nIdx) = RCPlotSoundProfile.InputData1Levels(nIdx) - RCPlotSoundProfile.InputData1RCLevels(nIdx)
            arrTotal2(nIdx) = RCPlotSoundProfile.AttenData1Levels(nIdx) - RCPlotSoundProfile.AttenData1RCLevels(nIdx)
        Next

        ' Bands 0 to 2 form the low group and 3 to 5 the high group. CalculateSpectralDeviation
        ' caps values in arrTotal in place, which has no effect outside this method because the
        ' array is local.
        arrQAI(0) = CalculateSpectralDeviation(arrTotal, 0, 2)
        arrQAI(1) = CalculateSpectralDeviation(arrTotal, 3, 5)
        arrQAI2(0) = CalculateSpectralDeviation(arrTotal2, 0, 2)
        arrQAI2(1) = CalculateSpectralDeviation(arrTotal2, 3, 5)

        '3 band control variance is centered around 1000 Hz QAI calculations. 
        'When 3rd band control rule is not being met, then greater deficit is to be
        'Used in proceeding with comparison between corresponding frequency sets between 250-1000, 500-2000

        'Shift to be made and set the overall top 3 band designations and NC/RC Flags
        CalculateQAI(arrQAI, arrSpectral)
        ' The two group averages go in as the first argument, and the three-element array is
        ' filled as output, following CalculateQAI's parameter order.
        CalculateQAI(arrQAI2, arrSpectral2)

        'True QAI is now set from list of possibilities visually which is better revealed to the NC Acoustician
        sQAILabel1 = GetQAILabel(arrSpectral)
        sQAILabel2 = GetQAILabel(arrSpectral2)

        'Now display the true QAI to the Plotter
        RCPlotSoundProfile.CriteriaResults(0) = "RC" & RCResult1 & " " & sQAILabel1
        RCPlotSoundProfile.CriteriaResults(1) = "RC" & RCResult2 & " " & sQAILabel2
    End Sub

    'Calculate the spectral deviation parameter based on the sound levels (from octave band centered frequency)
    Private Function CalculateSpectralDeviation(ByVal soundLevels() As Integer, ByVal startIndex As Integer, ByVal endIndex As Integer) As Double
        ' Energy-averages three bands: each deviation is capped at MaxSoundValue, turned into
        ' 10^(0.1·L), summed, divided by 3, converted back to decibels, and rounded to four places
        ' away from zero. Deviations 10, 10, 10 give 10·log10(30/3) = 10; 10, 0, 0 give
        ' 10·log10(12/3) ≈ 6.0206; all zeros give 0.
        Dim nRetValue As Double = 0

        For nIdx As Integer = startIndex To endIndex
            ' The capped value is written into the caller's array, since an array passed ByVal
            ' still refers to the same elements. Only the upper side is capped, so negative
            ' deviations pass through and give terms below 1.
            soundLevels(nIdx) = Math.Min(soundLevels(nIdx), MaxSoundValue)
            nRetValue += Math.Pow(10, 0.1 * soundLevels(nIdx))
        Next

        ' The divisor 3 is fixed, so the index range must span exactly three bands, as both
        ' callers' ranges do. Without the cap, a level large enough to make the sum infinite would
        ' make the conversion to Decimal throw.
        nRetValue = Convert.ToDouble(Decimal.Round(10 * Math.Log10(nRetValue / 3), 4, MidpointRounding.AwayFromZero))
        Return nRetValue
    End Function

    '1 Over a set of frequencies from 500 trough 2000 Hz 
    '2 30% more annoying than a single frequency center point
    'Knowns are greater > 30 
    'Unknown x > threshold
    'x / thresho.Id - 1 = 0.3
    'x - threshold = 0.3 * threshold
    Private Sub CalculateQAI(ByVal arrSpectralLevels As Double(), ByVal arrQAI As Double())
        ' 0 is Rumble, 1 is Hiss, 2 is Roar

        'Calculation to be made by comparing high / low known and comparing with threshold
        For n As Integer = 0 To arrQAI.Length - 1
            ' Fills three values from the two group averages. Index 0 is the low group and index 1
            ' the high group, each floored at 0, and index 2 is the absolute difference between
            ' them; the output array must have exactly three elements. Averages 8 and 1 give 8, 1
            ' and 7; averages -2 and 3 give 0, 3 and 5.
            Dim MaxVal As Double
            If n = 2 Then
                'Roar component
                If arrSpectralLevels(0) < arrSpectralLevels(1) Then
                    ' The difference uses the unfloored averages, so a negative group still counts
                    ' at its full size.
                    MaxVal = arrSpectralLevels(1) - arrSpectralLevels(0)
                Else
                    MaxVal = arrSpectralLevels(0) - arrSpectralLevels(1)
                End If
            Else
                'Hiss/Rumble component
                MaxVal = 0
                If arrSpectralLevels(n) > 0 Then
                    MaxVal = arrSpectralLevels(n)
                End If
            End If
            arrQAI(n) = MaxVal
        Next
    End Sub

    Private Function GetQAILabel(ByVal arrQAI As Double()) As String
        Dim sQAILabel As String

        ' A difference between groups under 6 dB gives 'Neutral'. Otherwise the larger floored
        ' group decides: low gives 'Roar', and high or equal gives 'Hiss'. For example, 8, 1 and 7
        ' give 'Roar', while 0, 3 and 5 give 'Neutral'.
        If arrQAI(2) < 6 Then
            sQAILabel = "Neutral"
        ElseIf arrQAI(0) > arrQAI(1) Then
            'Select the highest and put the label
            sQAILabel = "Roar"
        Else
            sQAILabel = "Hiss"
        End If

        Return sQAILabel
    End Function

#End Region

#Region "Chart"

    Private Function GetChartTitle() As String
        ' Both NC modes share one title; any other value, including RC Plot, gets the RC title.
        Dim sTitle As String

        If (SelectedPlotType = "NC Plot") Or (SelectedPlotType = "NC Compare") Then
            sTitle = "NC PLOT"
        Else
            'Set room criteria chart title
            sTitle = "RC PLOT"
        End If

        Return sTitle
    End Function

    Private Sub GenerateChart()
        ' Picks the builder for the current mode; an unknown plot type draws nothing and leaves
        ' the previous chart in place.
        If SelectedPlotType = "NC Plot" Then
            Generate_NCPlotChart()
        ElseIf SelectedPlotType = "NC Compare" Then
            Generate_NCCompareChart()
        ElseIf SelectedPlotType = "RC Plot" Then
            Generate_RCPlotChart()
        End If
    End Sub

    Private Sub AddAnnotations(ByVal sSeriesKeyword As String, ByVal FontSize As Integer, ByVal FirstOffsetY As Double, ByVal NextOffsetY As Double)
        ' Labels each series whose name contains the keyword and has points, at its last point,
        ' with the name minus the keyword, so 'NC35' is labelled '35'. The first series, NC15 or
        ' RC15, gets FirstOffsetY and the rest get NextOffsetY. Builders call this before
        ' PlotPoints, so 'Input RC' and 'Atten RC', whose names also contain 'RC', are still empty
        ' and get skipped.
        For i As Integer = 0 To SoundPlotterChart.Series.Count - 1
            Dim series As Series = SoundPlotterChart.Series(i)
            If (series.Name.Contains(sSeriesKeyword) AndAlso series.Points.Count > 0) Then
                ' The anchor is the last point added, so it depends on the order of the criteria
                ' rows returned by Select, which is given no sort.
                Dim dataPoint As DataPoint = series.Points(series.Points.Count - 1)

                Dim anno As New TextAnnotation()
                anno.Text = SafeGet(series.Name, "").Replace(sSeriesKeyword, "")
                anno.ForeColor = Global.System.Drawing.Color.Black
                anno.Font = New Global.System.Drawing.Font("Arial", FontSize, Global.System.Drawing.FontStyle.Regular)
                anno.AnchorDataPoint = dataPoint
                If i = 0 Then
                    anno.AnchorOffsetY = FirstOffsetY
                Else
                    anno.AnchorOffsetY = NextOffsetY
                End If
                anno.AnchorOffsetX = 0
                anno.Alignment = Global.System.Drawing.ContentAlignment.BottomRight
                SoundPlotterChart.Annotations.Add(anno)
            End If
        Next
    End Sub

    'Generate and Format the Sound Pressure Octave Levels Graph
    'Plot the raw data
    'Add appropriate NC and RC curves and set NC levels on highest point
    Private Sub Generate_NCPlotChart()
        ' X positions 2 to 7 are used for the six bands and also as the axis limits, so levels at
        ' indexes 0 to 5 plot at X 2 to 7.
        Dim octaveBand() As Integer = {2, 3, 4, 5, 6, 7}

        ' A reset builds a whole new chart, and assigning it through SoundPlotterChart raises the
        ' change that lets the view pick up the new instance. Without a reset, the existing chart
        ' with its curves and labels is reused and only the two data series are replotted.
        If ResetChart Then
            ' Instantiate a new chart
            SoundPlotterChart = New System.Windows.Forms.DataVisualization.Charting.Chart

            Dim nLabels As String()

            ' Instantiate a new chart area and add it to the chart
            Dim chartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
            Dim labelFont = New System.Drawing.Font("Arial", 12, Global.System.Drawing.FontStyle.Bold)
            SoundPlotterChart.ChartAreas.Add(chartArea)

            chartArea.Name = "Sound Plot Area"
            chartArea.BorderWidth = 2
            chartArea.BorderDashStyle = ChartDashStyle.Solid

            ' Create a new chart title and add it to the chart
            Dim chartTitle As New Title
            chartTitle.Font = New System.Drawing.Font("Arial", 12, Global.System.Drawing.FontStyle.Bold Or Global.System.Drawing.FontStyle.Italic)
            chartTitle.Text = GetChartTitle()
            SoundPlotterChart.Titles.Add(chartTitle)

            ' Add a value to the X and Y axis Chart Area
            chartArea.AxisX.Title = "Octave Band"
            chartArea.AxisX.Minimum = CType(octaveBand(0), Double)
            chartArea.AxisX.Maximum = CType(octaveBand(octaveBand.Length - 1), Double)
            chartArea.AxisX.Interval = 1
            chartArea.AxisX.TitleFont = labelFont
            chartArea.AxisY.Title = "Sound Level (dB)"
            chartArea.AxisY.Minimum = 10
            chartArea.AxisY.Interval = 10
            chartArea.AxisY.Maximum = 80
            chartArea.AxisY.TitleFont = labelFont

            ' Add a legend
            Dim myLegend As New Legend("My Legend")
            SoundPlotterChart.Legends.Add(myLegend)
            myLegend.LegendStyle = LegendStyle.Row
            myLegend.Docking = Docking.Bottom
            myLegend.Alignment = Global.System.Drawing.StringAlignment.Center

            ' NC Points
            nLabels = {"NC15", "NC20", "NC25", "NC30", "NC35", "NC40",
                       "NC45", "NC50", "NC55", "NC60", "NC65",
                       "Input Data", "Attenuated Data"}

            ' Draw each element on the chart
            For Each t In nLabels
                ' Every series is created by name up front, because the criteria rows below look
                ' up their series by SeriesLabel.
                SoundPlotterChart.Series.Add(t)
            Next

            For Each t In nLabels
                If t = "Input Data" Then
                    SoundPlotterChart.Series(t).IsVisibleInLegend = True
                    SoundPlotterChart.Series(t).Color = Global.System.Drawing.Color.Red
                    SoundPlotterChart.Series(t).LegendText = t
                    SoundPlotterChart.Series(t).ToolTip = "#VALY, #VALX"
                    SoundPlotterChart.Series(t).ChartType = SeriesChartType.Spline
                    SoundPlotterChart.Series(t).BorderWidth = 4
                    SoundPlotterChart.Series(t).MarkerStyle = MarkerStyle.None
                    SoundPlotterChart.Series(t).BorderDashStyle = ChartDashStyle.Dash
                ElseIf t = "Attenuated Data" Then
                    SoundPlotterChart.Series(t).IsVisibleInLegend = True
                    SoundPlotterChart.Series(t).Color = Global.System.Drawing.Color.Blue
                    SoundPlotterChart.Series(t).LegendText = t
                    SoundPlotterChart.Series(t).ToolTip = "#VALY, #VALX"
                    SoundPlotterChart.Series(t).ChartType = SeriesChartType.Spline
                    SoundPlotterChart.Series(t).BorderWidth = 4
                    SoundPlotterChart.Series(t).MarkerStyle = MarkerStyle.None
                Else
                    ' Set the name and color of each data table
                    SoundPlotterChart.Series(t).IsVisibleInLegend = False
                    SoundPlotterChart.Series(t).ChartType = SeriesChartType.Spline
                    SoundPlotterChart.Series(t).Color = System.Drawing.Color.Blue
                    SoundPlotterChart.Series(t).ToolTip = "#VALY, #VALX"
                    SoundPlotterChart.Series(t).MarkerStyle = MarkerStyle.None
                    ' Only the first curve appears in the legend, renamed 'NC Curves', so the
                    ' eleven curves share one entry.
                    If t = nLabels(0) Then
                        SoundPlotterChart.Series(t).IsVisibleInLegend = True
                        SoundPlotterChart.Series(t).LegendText = "NC Curves"
                    End If
                End If
            Next

            Dim lstRCPoints As New Dictionary(Of String, List(Of Integer))

            ' Add a series from Sound Curves data in the database
            'Swap series with appropriate labels
            If Not SoundCriteriaTable Is Nothing Then
                ' Noise rows become curve points. Each row's SeriesLabel must match one of the
                ' names in nLabels, and its XCo and YCo become the point, with 0 as the fallback
                ' passed to SafeGetInt.
                Dim rowCriteria() As DataRow = SoundCriteriaTable.Select("[CriteriaType]='Noise'")
                If rowCriteria.Length > 0 Then
                    Dim sSeriesLabel As String
                    For Each r As DataRow In rowCriteria
                        sSeriesLabel = SafeGet(r.Item("SeriesLabel"), "")
                        Dim point = New DataPoint(SafeGetInt(r.Item("XCo"), 0), SafeGetInt(r.Item("YCo"), 0))
                        SoundPlotterChart.Series(sSeriesLabel).Points.Add(point)
                    Next
                End If
            End If

            AddAnnotations("NC", 9, -3, -1.8)
        End If

        ' Runs on every pass; PlotPoints clears each series first, so repeated runs replace the
        ' data lines instead of extending them.
        PlotPoints("Input Data", octaveBand, NCPlotSoundProfile.InputData1Levels.ToArray())
        PlotPoints("Attenuated Data", octaveBand, NCPlotSoundProfile.AttenData1Levels.ToArray())
    End Sub

    'Generate & format the Sound Pressure Level 2-Duct Comparison Graph
    'Plot input data to form
    Private Sub Generate_NCCompareChart()
        ' Same layout as the NC plot, but with four data series: the Lw series carry the input
        ' levels and the Lp series the attenuated levels of sources 1 and 2.
        Dim octaveBand() As Integer = {2, 3, 4, 5, 6, 7}

        ' Create chart elements one time
        If ResetChart Then
            ' Instantiate a new chart
            SoundPlotterChart = New System.Windows.Forms.DataVisualization.Charting.Chart

            Dim nLabels As String()

            ' Instantiate a new chart area and add it to the chart
            Dim chartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
            Dim labelFont = New System.Drawing.Font("Arial", 12, Global.System.Drawing.FontStyle.Bold)
            SoundPlotterChart.ChartAreas.Add(chartArea)

            chartArea.Name = "Sound Plot Area"
            chartArea.BorderWidth = 2
            chartArea.BorderDashStyle = ChartDashStyle.Solid

            ' Create a new chart title and add it to the chart
            Dim chartTitle As New Title
            chartTitle.Font = New System.Drawing.Font("Arial", 12, Global.System.Drawing.FontStyle.Bold Or Global.System.Drawing.FontStyle.Italic)
            chartTitle.Text = GetChartTitle()
            SoundPlotterChart.Titles.Add(chartTitle)

            ' Add a value to the X and Y axis Chart Area
            chartArea.AxisX.Title = "Octave Band"
            chartArea.AxisX.Minimum = CType(octaveBand(0), Double)
            chartArea.AxisX.Maximum = CType(octaveBand(octaveBand.Length - 1), Double)
            chartArea.AxisX.Interval = 1
            chartArea.AxisX.TitleFont = labelFont
            chartArea.AxisY.Title = "Sound Level (dB)"
            chartArea.AxisY.Minimum = 10
            chartArea.AxisY.Interval = 10
            chartArea.AxisY.Maximum = 80
            chartArea.AxisY.TitleFont = labelFont

            ' Add a legend
            Dim myLegend As New Legend("My Legend")
            SoundPlotterChart.Legends.Add(myLegend)
            myLegend.LegendStyle = LegendStyle.Row
            myLegend.Docking = Docking.Bottom
            myLegend.Alignment = Global.System.Drawing.StringAlignment.Center

            ' NC Points
            nLabels = {"NC15", "NC20", "NC25", "NC30", "NC35", "NC40",
                       "NC45", "NC50", "NC55", "NC60", "NC65",
                       "Lw #1", "Lp #1", "Lw #2", "Lp #2"}

            ' Draw each element on the chart
            For Each t In nLabels
                SoundPlotterChart.Series.Add(t)
            Next

            For Each t In nLabels
                ' Both sources share styles, with Lw lines dashed red and Lp lines solid blue, so
                ' only the legend text tells source 1 from source 2.
                If t = "Lw #1" OrElse t = "Lw #2" Then
                    SoundPlotterChart.Series(t).IsVisibleInLegend = True
                    SoundPlotterChart.Series(t).Color = System.Drawing.Color.Red
                    SoundPlotterChart.Series(t).LegendText = t
                    SoundPlotterChart.Series(t).ToolTip = "#VALY, #VALX"
                    SoundPlotterChart.Series(t).ChartType = SeriesChartType.Spline
                    SoundPlotterChart.Series(t).BorderWidth = 4
                    SoundPlotterChart.Series(t).MarkerStyle = MarkerStyle.None
                    SoundPlotterChart.Series(t).BorderDashStyle = ChartDashStyle.Dash
                ElseIf t = "Lp #1" OrElse t = "Lp #2" Then
                    SoundPlotterChart.Series(t).IsVisibleInLegend = True
                    SoundPlotterChart.Series(t).Color = System.Drawing.Color.Blue
                    SoundPlotterChart.Series(t).LegendText = t
                    SoundPlotterChart.Series(t).ToolTip = "#VALY, #VALX"
                    SoundPlotterChart.Series(t).ChartType = SeriesChartType.Spline
                    SoundPlotterChart.Series(t).BorderWidth = 4
                    SoundPlotterChart.Series(t).MarkerStyle = MarkerStyle.None
                Else
                    ' Set the name and color of each data table
                    SoundPlotterChart.Series(t).IsVisibleInLegend = False
                    SoundPlotterChart.Series(t).ChartType = SeriesChartType.Spline
                    SoundPlotterChart.Series(t).Color = System.Drawing.Color.Blue
                    SoundPlotterChart.Series(t).ToolTip = "#VALY, #VALX"
                    SoundPlotterChart.Series(t).MarkerStyle = MarkerStyle.None
                    If t = nLabels(0) Then
                        SoundPlotterChart.Series(t).IsVisibleInLegend = True
                        SoundPlotterChart.Series(t).LegendText = "NC Curves"
                    End If
                End If
            Next

            Dim lstRCPoints As New Dictionary(Of String, List(Of Integer))

            If Not SoundCriteriaTable Is Nothing Then
                Dim rowCriteria() As DataRow = SoundCriteriaTable.Select("[CriteriaType]='Noise'")
                If rowCriteria.Length > 0 Then
                    Dim sSeriesLabel As String

                    For Each r As DataRow In rowCriteria
                        sSeriesLabel = SafeGet(r.Item("SeriesLabel"), "")
                        Dim point = New DataPoint(SafeGetInt(r.Item("XCo"), 0), SafeGetInt(r.Item("YCo"), 0))
                        SoundPlotterChart.Series(sSeriesLabel).Points.Add(point)
                    Next
                End If
            End If

            AddAnnotations("NC", 9, -3, -1.8)
        End If

        PlotPoints("Lw #1", octaveBand, NCCompareSoundProfile.InputData1Levels.ToArray())
        PlotPoints("Lp #1", octaveBand, NCCompareSoundProfile.AttenData1Levels.ToArray())
        PlotPoints("Lw #2", octaveBand, NCCompareSoundProfile.InputData2Levels.ToArray())
        PlotPoints("Lp #2", octaveBand, NCCompareSoundProfile.AttenData2Levels.ToArray())
    End Sub

    'Generate and format RC Graph
    Private Sub Generate_RCPlotChart()
        ' Like the NC builders, but with Room curves, a Y range up to 90 dB, and two extra contour
        ' series, 'Input RC' and 'Atten RC', drawn solid over the dashed data lines.
        Dim octaveBand() As Integer = {2, 3, 4, 5, 6, 7}

        If ResetChart Then
            ' Instantiate a new chart
            SoundPlotterChart = New System.Windows.Forms.DataVisualization.Charting.Chart

            Dim nLabels As String()

            ' Instantiate a new chart area and add it to the chart
            Dim chartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea
            Dim labelFont = New System.Drawing.Font("Arial", 12, Global.System.Drawing.FontStyle.Bold)
            SoundPlotterChart.ChartAreas.Add(chartArea)

            chartArea.Name = "Sound Plot Area"
            chartArea.BorderWidth = 2
            chartArea.BorderDashStyle = ChartDashStyle.Solid

            ' Create a new chart title and add it to the chart
            Dim chartTitle As New Title
            chartTitle.Font = New System.Drawing.Font("Arial", 12, Global.System.Drawing.FontStyle.Bold Or Global.System.Drawing.FontStyle.Italic)
            chartTitle.Text = GetChartTitle()
            SoundPlotterChart.Titles.Add(chartTitle)

            ' Add a value to the X and Y axis Chart Area
            chartArea.AxisX.Title = "Octave Band"
            chartArea.AxisX.Minimum = CType(octaveBand(0), Double)
            chartArea.AxisX.Maximum = CType(octaveBand(octaveBand.Length - 1), Double)
            chartArea.AxisX.Interval = 1
            chartArea.AxisX.TitleFont = labelFont
            chartArea.AxisY.Title = "Sound Level (dB)"
            chartArea.AxisY.Minimum = 10
            chartArea.AxisY.Interval = 10
            chartArea.AxisY.Maximum = 90
            chartArea.AxisY.TitleFont = labelFont

            ' Add a legend
            Dim myLegend As New Legend("My Legend")
            SoundPlotterChart.Legends.Add(myLegend)
            myLegend.LegendStyle = LegendStyle.Row
            myLegend.Docking = Docking.Bottom
            myLegend.Alignment = Global.System.Drawing.StringAlignment.Center

            ' RC Points
            nLabels = {"RC15", "RC20", "RC25", "RC30", "RC35", "RC40",
                       "RC45", "RC50", "RC55", "RC60", "RC65",
                       "Input Data", "Attenuated Data",
                       "Input RC", "Atten RC"}

            ' Draw each element on the chart
            For Each t In nLabels
                SoundPlotterChart.Series.Add(t)
            Next

            For Each t In nLabels
                If t = "Input Data" Then
                    SoundPlotterChart.Series(t).IsVisibleInLegend = True
                    SoundPlotterChart.Series(t).Color = Global.System.Drawing.Color.Red
                    SoundPlotterChart.Series(t).LegendText = t
                    SoundPlotterChart.Series(t).ToolTip = "#VALY, #VALX"
                    SoundPlotterChart.Series(t).ChartType = SeriesChartType.Spline
                    SoundPlotterChart.Series(t).BorderWidth = 4
                    SoundPlotterChart.Series(t).MarkerStyle = MarkerStyle.None
                    SoundPlotterChart.Series(t).BorderDashStyle = ChartDashStyle.Dash
                ElseIf t = "Attenuated Data" Then
                    SoundPlotterChart.Series(t).IsVisibleInLegend = True
                    SoundPlotterChart.Series(t).Color = Global.System.Drawing.Color.Blue
                    SoundPlotterChart.Series(t).LegendText = t
                    SoundPlotterChart.Series(t).ToolTip = "#VALY, #VALX"
                    SoundPlotterChart.Series(t).ChartType = SeriesChartType.Spline
                    SoundPlotterChart.Series(t).BorderWidth = 4
                    SoundPlotterChart.Series(t).MarkerStyle = MarkerStyle.None
                    SoundPlotterChart.Series(t).BorderDashStyle = ChartDashStyle.Dash
                ElseIf t = "Input RC" Then
                    SoundPlotterChart.Series(t).IsVisibleInLegend = True
                    SoundPlotterChart.Series(t).Color = Global.System.Drawing.Color.Red
                    SoundPlotterChart.Series(t).LegendText = t
                    SoundPlotterChart.Series(t).ToolTip = "#VALY, #VALX"
                    SoundPlotterChart.Series(t).ChartType = SeriesChartType.Spline
                    SoundPlotterChart.Series(t).BorderWidth = 4
                    SoundPlotterChart.Series(t).MarkerStyle = MarkerStyle.None
                    SoundPlotterChart.Series(t).BorderDashStyle = ChartDashStyle.Solid
                ElseIf t = "Atten RC" Then
                    SoundPlotterChart.Series(t).IsVisibleInLegend = True
                    SoundPlotterChart.Series(t).Color = Global.System.Drawing.Color.Blue
                    SoundPlotterChart.Series(t).LegendText = t
                    SoundPlotterChart.Series(t).ToolTip = "#VALY, #VALX"
                    SoundPlotterChart.Series(t).ChartType = SeriesChartType.Spline
                    SoundPlotterChart.Series(t).BorderWidth = 4
                    SoundPlotterChart.Series(t).MarkerStyle = MarkerStyle.None
                    SoundPlotterChart.Series(t).BorderDashStyle = ChartDashStyle.Solid
                Else
                    ' Set the name and color of each data table
                    SoundPlotterChart.Series(t).IsVisibleInLegend = False
                    SoundPlotterChart.Series(t).ChartType = SeriesChartType.Spline
                    SoundPlotterChart.Series(t).Color = System.Drawing.Color.Blue
                    SoundPlotterChart.Series(t).ToolTip = "#VALY, #VALX"
                    SoundPlotterChart.Series(t).MarkerStyle = MarkerStyle.None
                    If t = nLabels(0) Then
                        SoundPlotterChart.Series(t).IsVisibleInLegend = True
                        SoundPlotterChart.Series(t).LegendText = "RC Curves"
                    End If
                End If
            Next

            Dim lstRCPoints As New Dictionary(Of String, List(Of Integer))

            ' Add a series from Sound Curves data in the database
            If Not SoundCriteriaTable Is Nothing Then
                ' Room rows supply the RC curves; each SeriesLabel must match a name in nLabels
                ' for the lookup by name to find its series.
                Dim rowCriteria() As DataRow = SoundCriteriaTable.Select("[CriteriaType]='Room'")

                If rowCriteria.Length > 0 Then
                    Dim sSeriesLabel As String

                    For Each r As DataRow In rowCriteria
                        sSeriesLabel = SafeGet(r.Item("SeriesLabel"), "")
                        Dim point = New DataPoint(SafeGetInt(r.Item("XCo"), 0), SafeGetInt(r.Item("YCo"), 0))
                        SoundPlotterChart.Series(sSeriesLabel).Points.Add(point)
                    Next
                End If
            End If

            AddAnnotations("RC", 8, -20, -1.5)
        End If

        PlotPoints("Input Data", octaveBand, RCPlotSoundProfile.InputData1Levels.ToArray())
        PlotPoints("Attenuated Data", octaveBand, RCPlotSoundProfile.AttenData1Levels.ToArray())
        ' Contour series come from GetRCContourPoints; when a contour list is not six long,
        ' PlotPoints leaves that series as it was.
        PlotPoints("Input RC", octaveBand, RCPlotSoundProfile.InputData1RCLevels.ToArray())
        PlotPoints("Atten RC", octaveBand, RCPlotSoundProfile.AttenData1RCLevels.ToArray())
    End Sub

    'Drop all reference points in chart and add only points on axis
    Private Sub PlotPoints(ByVal seriesName As String, ByVal xPoints() As Integer, ByVal yPoints() As Integer)
        ' Replaces a series' points with X/Y pairs only when the arrays are non-empty and of equal
        ' length; otherwise the series keeps whatever it showed before.
        If Not SoundPlotterChart.Series(seriesName) Is Nothing AndAlso xPoints.Length > 0 AndAlso xPoints.Length = yPoints.Length Then
            SoundPlotterChart.Series(seriesName).Points.Clear()

            For nIdx As Integer = 0 To xPoints.Length - 1
                SoundPlotterChart.Series(seriesName).Points.AddXY(xPoints(nIdx), yPoints(nIdx))
            Next
        End If
    End Sub

#End Region

#Region "Properties"

    Private _SelectedPlotType As String

    Public Property SelectedPlotType() As String
        Get
            Return _SelectedPlotType
        End Get
        Set(ByVal value As String)
            ' Only a real change runs PlotType_Changed, so reassigning the current type does not
            ' reset the user's levels; VB treats Nothing and an empty string as equal in this
            ' comparison.
            If value <> _SelectedPlotType Then
                _SelectedPlotType = value
                'Update GUI display to show changes.
                RaisePropertyChanged("SelectedPlotType")
                'Perform new calculations
                PlotType_Changed()
            End If
        End Set
    End Property

    Private _plotInstructions As String

    Public Property PlotInstructions() As String
        Get
            Return _plotInstructions
        End Get
        Set(ByVal value As String)
            If value <> _plotInstructions Then
                _plotInstructions = value
                RaisePropertyChanged("PlotInstructions")
            End If
        End Set
    End Property

    Private _NCPlotVisibility As Visibility
    Public Property NCPlotVisibility() As Visibility
        Get
            Return _NCPlotVisibility
        End Get
        Set(ByVal value As Visibility)
            If value <> _NCPlotVisibility Then
                _NCPlotVisibility = value
                RaisePropertyChanged("NCPlotVisibility")
            End If
        End Set
    End Property

    Private _NCCompareVisibility As Visibility
    Public Property NCCompareVisibility() As Visibility
        Get
            Return _NCCompareVisibility
        End Get
        Set(ByVal value As Visibility)
            If value <> _NCCompareVisibility Then
                _NCCompareVisibility = value
                RaisePropertyChanged("NCCompareVisibility")
            End If
        End Set
    End Property

    Private _RCPlotVisibility As Visibility
    Public Property RCPlotVisibility() As Visibility
        Get
            Return _RCPlotVisibility
        End Get
        Set(ByVal value As Visibility)
            If value <> _RCPlotVisibility Then
                _RCPlotVisibility = value
                RaisePropertyChanged("RCPlotVisibility")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The view binds to this chart, and the chart builders replace it on every reset.
    ''' </summary>
    Protected WithEvents _SoundPlotterChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Public Property SoundPlotterChart() As System.Windows.Forms.DataVisualization.Charting.Chart
        Get
            Return _SoundPlotterChart
        End Get
        Set(ByVal value As System.Windows.Forms.DataVisualization.Charting.Chart)
            ' Raises a notification on every assignment, even when the same instance is assigned
            ' again.
            _SoundPlotterChart = value
            RaisePropertyChanged("SoundPlotterChart")
        End Set
    End Property

    ''' <summary>
    ''' Each mode keeps its own profile collection; ResetSoundData replaces all three at once.
    ''' </summary>
    Protected WithEvents _NCPlotSoundProfile As SoundPlotterCollection
    Public Property NCPlotSoundProfile() As SoundPlotterCollection
        Get
            Return _NCPlotSoundProfile
        End Get
        Set(ByVal value As SoundPlotterCollection)
            _NCPlotSoundProfile = value
            RaisePropertyChanged("NCPlotSoundProfile")
        End Set
    End Property

    Protected WithEvents _NCCompareSoundProfile As SoundPlotterCollection
    Public Property NCCompareSoundProfile() As SoundPlotterCollection
        Get
            Return _NCCompareSoundProfile
        End Get
        Set(ByVal value As SoundPlotterCollection)
            _NCCompareSoundProfile = value
            RaisePropertyChanged("NCCompareSoundProfile")
        End Set
    End Property

    Protected WithEvents _RCPlotSoundProfile As SoundPlotterCollection
    Public Property RCPlotSoundProfile() As SoundPlotterCollection
        Get
            Return _RCPlotSoundProfile
        End Get
        Set(ByVal value As SoundPlotterCollection)
            _RCPlotSoundProfile = value
            RaisePropertyChanged("RCPlotSoundProfile")
        End Set
    End Property

    ''' <summary>
    ''' Band colors for the input row. Assigning a new array raises a notification, but element
    ''' writes from SetDominantBand rely on the manual notification there.
    ''' </summary>
    Private _OctaveBandStyles1 As String()
    Public Property OctaveBandStyles1() As String()
        Get
            Return _OctaveBandStyles1
        End Get
        Set(ByVal value As String())
            _OctaveBandStyles1 = value
            RaisePropertyChanged("OctaveBandStyles1")
        End Set
    End Property

    Private _OctaveBandStyles2 As String()
    Public Property OctaveBandStyles2() As String()
        Get
            Return _OctaveBandStyles2
        End Get
        Set(ByVal value As String())
            _OctaveBandStyles2 = value
            RaisePropertyChanged("OctaveBandStyles2")
        End Set
    End Property

    ''' <summary>
    ''' Built once by LoadData; option IDs are matched against SelectedProfileID.
    ''' </summary>
    Private _SoundProfileList As List(Of DropdownOption)
    Public Property SoundProfileList() As List(Of DropdownOption)
        Get
            Return _SoundProfileList
        End Get
        Set(ByVal value As List(Of DropdownOption))
            _SoundProfileList = value
            RaisePropertyChanged("SoundProfileList")
        End Set
    End Property

    Private _SelectedProfileID As Integer
    Public Property SelectedProfileID() As Integer
        Get
            Return _SelectedProfileID
        End Get
        Set(ByVal value As Integer)
            ' The ID starts at 0, which no option uses, so the first selection of a listed option
            ' differs and triggers AttenuationProfile_Changed with recalculation.
            If _SelectedProfileID <> value Then
                _SelectedProfileID = value
                RaisePropertyChanged("SelectedProfileID")

                AttenuationProfile_Changed(True)
            End If
        End Set
    End Property

    Private _InfoMsgText As String
    Public Property InfoMsgText() As String
        Get
            Return _InfoMsgText
        End Get
        Set(value As String)
            If (value <> _InfoMsgText) Then
                _InfoMsgText = value
                RaisePropertyChanged("InfoMsgText")

                ' An empty or missing message hides the message area, and any text shows it.
                If (String.IsNullOrEmpty(_InfoMsgText)) Then
                    InfoMsgTextVisibility = Visibility.Collapsed
                Else
                    InfoMsgTextVisibility = Visibility.Visible
                End If
            End If
        End Set
    End Property

    Private _InfoMsgTextVisibility As Visibility
    Public Property InfoMsgTextVisibility() As Visibility
        Get
            Return _InfoMsgTextVisibility
        End Get
        Set(value As Visibility)
            If (value <> _InfoMsgTextVisibility) Then
                _InfoMsgTextVisibility = value
                RaisePropertyChanged("InfoMsgTextVisibility")
            End If
        End Set
    End Property

#End Region

End Class
