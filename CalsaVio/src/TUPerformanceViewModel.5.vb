' Builds the parameterized UPDATE statement for one terminal's row in TUMasterSchedule and
' supplies the sound-related OleDb parameters for that statement. GetUpdateQuery picks its column
' groups from the current state: cooling coil panel visibility, the dual-duct flag and
' FBPanelVisibility. OleDb binds "?" placeholders by position, so parameters must be added in the
' same order as the columns appear. Both sound methods branch on the same FBPanelVisibility test
' as the query, so the query and its parameters must be built while that state is unchanged.
' Selection mode reads the view model's own properties, while auto mode copies same-named columns
' from a supplied DataRow.
Imports System.ComponentModel
Imports System.Text
Imports GalaSoft.MvvmLight.Command

Partial Public Class TUPerformanceViewModel
  Inherits ViewModelBase
  Implements IDataErrorInfo
  Implements IScheduleItem
  Implements ITerminalItem
  Implements IMessageReceiver

#Region "Properties"

  ''' <summary>
  ''' The placeholder count and order vary with view state. Each caller must add exactly one
  ''' parameter per "?" in the order these Append calls produce them, or values land in the wrong
  ''' columns.
  ''' </summary>
  Public Function GetUpdateQuery() As String
    Dim sbUpdateSQL As New StringBuilder

    sbUpdateSQL.Append("UPDATE [TUMasterSchedule] SET ProjectID=?, ProjectNumber=?, Description=?, FamilyCode=?, FloModel=?")
    sbUpdateSQL.Append(", ImportFlag=?, LineNumber=?, Location=?, ModelCode=?, ProductClass=?, Quantity=?, Tag=?")
    sbUpdateSQL.Append(", MaxAirflow=?, MinAirflow=?, UnitSize=?")
    sbUpdateSQL.Append(", InletStPress=?, DownStPress=?, MinOperPs=?, AssyMinDeltaPs=?, MinOperPt=?")
    sbUpdateSQL.Append(", SelectedLining=?, SensorCold=?, ControlType=?, HeaterType=?, FanAirflow=?")
    sbUpdateSQL.Append(", SoundProfile=?, CasingCode=?, CasingSize=?, ReheatAirflow=?, PrimaryEAT=?")
    sbUpdateSQL.Append(" ,MOP=?,MCA=?")
    sbUpdateSQL.Append(", FilterType=?, ReturnEAT=?")
    sbUpdateSQL.Append(", ECMethod=?, KwEDH=?, StepsEDH=?, VoltsEDH=?, PhaseEDH=?, AmpsEDH=?, AssyTotalAmps=? ")
    sbUpdateSQL.Append(", HWCMethod=?, ApdWater=?, CircWater=?, ConnSideWater=?, ConnDiaWater=?, EwtWater=? ")
    sbUpdateSQL.Append(", FluidTypeWater=?, GlycolWater=?, GpmWater=?, LwtWater=?, MBHWater=?, RowsWater=?, WpdWater=? ")
    sbUpdateSQL.Append(", AirFaceVel=?, FluidTubeVel=?, CoilEAT=?, LAT=? ")

    ' Cooling coil columns are written only while that panel is visible. When it is hidden, the
    ' statement leaves those stored values untouched.
    If CoolCoilPanelVisibility = Windows.Visibility.Visible Then
      sbUpdateSQL.Append(", CCMethod=?, CCapacity=?, CCAirFaceVel=?, CCAPD=?, CCWPD=?, CCConnDia=?, CCConnSide=?, CCEATWB=?, CCEFT=?")
      sbUpdateSQL.Append(", CCFluidTubeVel=?, CCFluidType=?, CCLAT=?, CCLFT=?, CCNbrCircuits=?, CCNbrRows=?")
      sbUpdateSQL.Append(", CCPctGlycol=?, CCWaterflow=?, Dewpoint=?, RelHumidity=?")
    End If

    ' Dual-duct terminals write separate hot and cold inlet, airflow and pressure columns. Other
    ' terminals write only a single InletSize and ControlSide.
    If IsDualDuctTerminal Then
      sbUpdateSQL.Append(", InletSizeCold=?, InletSizeHot=?, MaxAirflowHot=?, MinAirflowHot=?, PrimaryEATHot=?, SensorHot=?, SensorTotal=?, HotSideDuct=?")
      sbUpdateSQL.Append(", MinOpPressHot=?, MinOpPressCold=? ")
    Else
      sbUpdateSQL.Append(", InletSize=?, ControlSide=? ")
    End If

    ' The signal and casing groups are appended regardless of terminal type or panel state.
    sbUpdateSQL.Append(", MaxdpSignalCold=?, MindpSignalCold=?, MaxdpSignalHot=?, MindpSignalHot=?, MaxdpSignalTot=?, MindpSignalTot=? ")
    sbUpdateSQL.Append(", CasingHeight=?, CasingWidth=?, CasingLength=?, DischDuctHeight=?, DischDuctWidth=?, Weight=? ")

    ' This branch must agree with the one in SaveSoundParameters_SelectionMode or
    ' SaveSoundParameters_AutoMode. The visible case has 17 sound placeholders and the hidden case
    ' has 7, matching the parameter counts those methods add.
    If FBPanelVisibility = Windows.Visibility.Visible Then
      sbUpdateSQL.Append(", RadiatedFanNC=?, RadiatedPriNC=?, RadiatedPriFanNC=?, DischargeFanNC=?, DischargePriNC=?, RadiatedFanLwLevels=?, RadiatedPriLwLevels=?")
      sbUpdateSQL.Append(", RadiatedPriFanLwLevels=?, DischargeFanLwLevels=?, DischargePriLwLevels=?, RadiatedFanLpLevels=?, RadiatedPriLpLevels=?, RadiatedPriFanLpLevels=?")
      sbUpdateSQL.Append(", DischargeFanLpLevels=?, DischargePriLpLevels=?, SpaceFanSoundLevels=?, SpacePriSoundLevels=? ")
    Else
      sbUpdateSQL.Append(", RadiatedNC=?,DischargeNC=?,RadiatedLwLevels=?,DischargeLwLevels=?,RadiatedLpLevels=?,DischargeLpLevels=?,SpaceSoundLevels=? ")
    End If

    sbUpdateSQL.Append(", MotorHP=?, FanMotorVolts=?, FLA=? ")
    sbUpdateSQL.Append(", GenericOptions=?, ConfigString=?, ConfigVersion=?")
    ' The WHERE values are concatenated in as literals, not placeholders, so no parameters are
    ' needed for them. The row is located by the current project and this item's LineNumber.
    sbUpdateSQL.Append(" WHERE [ProjectID]=" & gCurrentProject.ProjectID & " And [LineNumber]=" & LineNumber)

    Return sbUpdateSQL.ToString
  End Function

  ''' <summary>
  ''' Appends the sound parameters from this view model's properties, in the same column order
  ''' GetUpdateQuery uses. A Nothing level list is stored as a single space instead of being
  ''' omitted, so the positional count still matches the query.
  ''' </summary>
  Public Sub SaveSoundParameters_SelectionMode(myCommand As System.Data.OleDb.OleDbCommand)
    ' Upper-casing makes the PARALLEL and SERIES checks below case-insensitive.
    Dim modelC = ModelType.ToUpper
    If FBPanelVisibility = Windows.Visibility.Visible Then
      ' Slot 0 feeds the "Pri" columns and slot 1 feeds the "PriFan" columns, each defaulting to a
      ' space. For example, ModelType "Series Fan" leaves RadiatedPriNC as " " and puts
      ' RadiatedFanPRINC into RadiatedPriFanNC. A name containing both words takes the PARALLEL
      ' path because it is tested first. A name containing neither leaves both slots as spaces.
      Dim FanNCParam As String() = {" ", " "}
      Dim FanLw As String() = {" ", " "}
      Dim FanLp As String() = {" ", " "}

      If modelC.Contains("PARALLEL") Then
        FanNCParam(0) = EmptyToSpace(RadiatedFanPRINC)
        If Not RadiatedFanPRISoundLevels Is Nothing Then
          FanLw(0) = ArrayListToDelimitedString(RadiatedFanPRISoundLevels)
        End If
        If Not AttenuatedRadiatedFanPRISoundLevels Is Nothing Then
          FanLp(0) = ArrayListToDelimitedString(AttenuatedRadiatedFanPRISoundLevels)
        End If
      ElseIf modelC.Contains("SERIES") Then
        FanNCParam(1) = EmptyToSpace(RadiatedFanPRINC)
        If Not RadiatedFanPRISoundLevels Is Nothing Then
          FanLw(1) = ArrayListToDelimitedString(RadiatedFanPRISoundLevels)
        End If
        If Not AttenuatedRadiatedFanPRISoundLevels Is Nothing Then
          FanLp(1) = ArrayListToDelimitedString(AttenuatedRadiatedFanPRISoundLevels)
        End If
      End If

      ' The parameter names are informational only, because binding is positional. Reordering
      ' these Add calls would shift values into other columns.
      myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedFanNC", EmptyToSpace(RadiatedFanNC)))
      myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedPriNC", FanNCParam(0)))
      myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedPriFanNC", FanNCParam(1)))
      myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargeFanNC", EmptyToSpace(DischargeFanNC)))
      myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargePriNC", EmptyToSpace(DischargeFanPRINC)))

      ' Each level list is flattened by ArrayListToDelimitedString into one text value. A missing
      ' list becomes " ".
      If RadiatedFanSoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedFanLwLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedFanLwLevels", ArrayListToDelimitedString(RadiatedFanSoundLevels)))
      End If

      ' These two entries take the PARALLEL or SERIES slot chosen above. The other slot of each
      ' pair stays " ".
      myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedPriLwLevels", FanLw(0)))
      myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedPriFanLwLevels", FanLw(1)))

      If DischargeFanSoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargeFanLwLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargeFanLwLevels", ArrayListToDelimitedString(DischargeFanSoundLevels)))
      End If

      If DischargeFanPRISoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargePriLwLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargePriLwLevels", ArrayListToDelimitedString(DischargeFanPRISoundLevels)))
      End If

      If AttenuatedRadiatedFanSoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedFanLpLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedFanLpLevels", ArrayListToDelimitedString(AttenuatedRadiatedFanSoundLevels)))
      End If

      myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedPriLpLevels", FanLp(0)))
      myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedPriFanLpLevels", FanLp(1)))

      If AttenuatedDischargeFanSoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargeFanLpLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargeFanLpLevels", ArrayListToDelimitedString(AttenuatedDischargeFanSoundLevels)))
      End If

      If AttenuatedDischargeFanPRISoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargePriLpLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargePriLpLevels", ArrayListToDelimitedString(AttenuatedDischargeFanPRISoundLevels)))
      End If

      ' SpaceFanSoundLevels and SpacePriSoundLevels close the 17-value group, matching the end of
      ' the sound list in GetUpdateQuery.
      If SpaceFanSoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("SpaceFanSoundLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("SpaceFanSoundLevels", ArrayListToDelimitedString(SpaceFanSoundLevels)))
      End If

      If SpaceFanPRISoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("SpacePriSoundLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("SpacePriSoundLevels", ArrayListToDelimitedString(SpaceFanPRISoundLevels)))
      End If
    Else
      ' This path covers the case without the fan panel. It adds the 7 combined values that
      ' GetUpdateQuery expects in its Else branch.
      myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedNC", EmptyToSpace(RadiatedNC)))
      myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargeNC", EmptyToSpace(DischargeNC)))

      If RadiatedSoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedLwLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedLwLevels", ArrayListToDelimitedString(RadiatedSoundLevels)))
      End If

      If DischargeSoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargeLwLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargeLwLevels", ArrayListToDelimitedString(DischargeSoundLevels)))
      End If

      If AttenuatedRadiatedSoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedLpLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RadiatedLpLevels", ArrayListToDelimitedString(AttenuatedRadiatedSoundLevels)))
      End If

      If AttenuatedDischargeSoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargeLpLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DischargeLpLevels", ArrayListToDelimitedString(AttenuatedDischargeSoundLevels)))
      End If

      If SpaceSoundLevels Is Nothing Then
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("SpaceSoundLevels", " "))
      Else
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("SpaceSoundLevels", ArrayListToDelimitedString(SpaceSoundLevels)))
      End If
    End If
  End Sub

  ''' <summary>
  ''' Fills the same sound columns by copying values straight from drLI by column name. drLI must
  ''' contain every listed column; the DataRow indexer throws for an unknown name. Values pass
  ''' through unchanged, so a null field is bound as DBNull rather than a space.
  ''' </summary>
  Public Sub SaveSoundParameters_AutoMode(myCommand As System.Data.OleDb.OleDbCommand, drLI As DataRow)
    Dim modelC = ModelType.ToUpper
    Dim paramNames As New List(Of String)
    Dim sb As New System.Text.StringBuilder
    If FBPanelVisibility = Windows.Visibility.Visible Then
      sb.Append("RadiatedFanNC,RadiatedPriNC,RadiatedPriFanNC,DischargeFanNC,DischargePriNC")
      sb.Append(",RadiatedFanLwLevels,RadiatedPriLwLevels,RadiatedPriFanLwLevels,DischargeFanLwLevels,DischargePriLwLevels")
      sb.Append(",RadiatedFanLpLevels,RadiatedPriLpLevels,RadiatedPriFanLpLevels,DischargeFanLpLevels,DischargePriLpLevels,SpaceFanSoundLevels,SpacePriSoundLevels")

      ' Removing spaces and splitting on commas turns the joined list into exact column names.
      ' With the panel visible this yields 17 names, in the query's order.
      paramNames.AddRange(sb.ToString.Replace(" ", "").Split(CChar(",")))
    Else
      sb.Append("RadiatedNC,DischargeNC,RadiatedLwLevels,DischargeLwLevels,RadiatedLpLevels,DischargeLpLevels,SpaceSoundLevels")
      ' This yields the 7 names used when the fan panel is hidden.
      paramNames.AddRange(sb.ToString.Replace(" ", "").Split(CChar(",")))
    End If

    ' Parameters are added in list order, which matches the positional order of the sound
    ' placeholders in GetUpdateQuery.
    For Each p In paramNames
      myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter(p, drLI(p)))
    Next p

  End Sub
#End Region


End Class
