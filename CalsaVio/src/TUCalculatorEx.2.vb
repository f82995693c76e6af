Imports System.ComponentModel
Imports System.Text
Imports System.Windows


Partial Public Class TUCalculatorEx

#Region "Converters"

   Public Sub SetFanFlowRange(iter As TUCalcIteration, results As TUCalcResults)
      Dim arrFanFlow(1) As Integer '  .FanBoxMinCFM, .FanBoxMaxCFM 
      If Me.Settings.FBPanelVisibility = Visibility.Visible Then
         Dim Result As New ArrayList(2)
         Dim TblaETUCFMsFanBox As New TUDataDataSetTableAdapters.TUCFMsFanBoxTableAdapter
         Dim TUDataDataSet As New TUDataDataSet

         ' This must run before interpolation, which reads results.TotalFanDownstreamSP.
         RecalcFanDownStaticPressure(results)

         Dim SELECT2 = GetFanflowRangeFilter(iter)
         Dim Tbl2 As DataTable = FilterAndCopyToTable(Settings.TUDataSet.TUCFMsFanBox, "", SELECT2, "ModelFamily,NbrCoilRows,CasingSize,UnitSizeCode,DownstreamSP", False)

         Try
            If (Tbl2.Rows.Count) Then
               ' -1 is the fallback when DownstreamSP does not read as a number. In that case
               ' Result stays the empty list created above, and the range stays 0/0.
               If SafeGetDbl(Me.Settings.DownstreamSP, -1) <> -1 Then
                  Result = Interpolator.GetCFMsSingleInterp(results.TotalFanDownstreamSP, Tbl2, "DownstreamSP")

                  ' A pair with equal min and max is discarded, leaving the range 0/0.
                  If Result IsNot Nothing AndAlso Result.Count = 2 AndAlso CInt(Result(0)) = CInt(Result(1)) Then
                     Result.Clear()
                  End If
               End If
               ' This runs whether or not interpolation happened.
               SetMaxFanDownstreamSP(Tbl2, results)

               If Result IsNot Nothing AndAlso Result.Count = 2 Then
                  Dim minRowCFM As Integer = GetMinFanFlow(Result)
                  ' Max is raised to at least min and min lowered to at most max, so index 0 never
                  ' exceeds index 1.
                  Dim maxRowCFM As Integer = Math.Max(minRowCFM, Result(1))
                  minRowCFM = Math.Min(minRowCFM, maxRowCFM)
                  Integer.TryParse(minRowCFM.ToString(), arrFanFlow(0))
                  Integer.TryParse(maxRowCFM.ToString(), arrFanFlow(1))
               End If
            End If
         Catch ex As Exception
            Globals.HandleException(ex, False, True, "TUPerformanceViewModel SetCFMsRangeFanBox")
         End Try
      End If
      ' Always assigned, even after an exception or with the fan panel hidden, in which case it is
      ' 0/0.
      results.FanFlowRange = arrFanFlow
   End Sub

   ''' <summary>
   ''' Given the size string (one of the "InletSize" strings) and the name
   ''' of the LookupTable, this function will return the corresponding
   ''' "CodeNumber" for the row whose "Description" or "DescriptionMetric"
   ''' (depending on which is shorter) matches the passed in string.
   ''' </summary>
   ''' <param name="dt">Datatable (from LookupTables.RegularTable) containing the lookup entries to search.</param>
   ''' <param name="strSize">The desired string as would be shown in the Inlet selection combo.</param>
   ''' <param name="IsMetric">Flag indicating if it should use the metric description field to compare.</param>
   ''' <returns>The requested code number, typically an integer value indicating the row #.</returns>
   ''' <remarks>If there is any problem, it should return 0.  A value of 0 
   ''' indicates no value was found, and no filter is applied.
   ''' </remarks>
   Public Shared Function ConvertInletSizeToInletSizeCode(dt As DataTable, strSize As String, IsMetric As Boolean) As Integer
      ' An empty table or no matching description returns 0.
      If dt.Rows.Count > 0 Then
         Dim strFilter As String
         If IsMetric Then
            strFilter = "[DescriptionMetric] ='" & strSize & "'"
         Else
            strFilter = "[Description] ='" & strSize & "'"
         End If

         Dim dr As DataRow = UtilityFunctions.SafeGetRow(dt, strFilter)

         If dr IsNot Nothing Then
            Return SafeGetInt(dr("CodeNumber"), 0)
         End If
      End If
      Return 0
   End Function

   ''' <summary>
   ''' Given the size string (like "8x6" or "12x12") and the lookup table, 
   ''' this function will return the corresponding "UnitSizeCode" value 
   ''' for the row whose "UnitSize" value which matches the passed 
   ''' UnitSize string.  All we have to do is remove the "x" or "E" from the 
   ''' passed string and return the integer value.  If there is any problem, 
   ''' it should return 0.
   ''' </summary>
   ''' <param name="dt">Datatable (from LookupTables.RegularTable) containing the lookup entries to search.</param>
   ''' <param name="sUnitSize">The desired string as would be shown in the UnitSize selection combo.</param>
   ''' <returns>The requested code number, typically an integer value indicating the filter criteria.</returns>
   ''' <remarks>If there is any problem, it should return 0.  A value of 0  
   ''' indicates no value was found, and no filter is applied.
   ''' </remarks>
   Public Shared Function ConvertUnitSizeToUnitCode(dt As DataTable, sUnitSize As String, FloModel As String) As Integer

      ' With lookup rows, the first row matching both model and trimmed size supplies the code. No
      ' match returns 0.
      If dt.Rows.Count > 0 Then
         Dim sbFilter As New StringBuilder
         sbFilter.Append(("[ModelCode] = '" & FloModel & "'"))
         sbFilter.Append((" AND [UnitSize] = '" & sUnitSize.Trim() & "'"))
         Dim filteredDt As DataTable = FilterAndCopyToTable(dt, "UnitSizeCode", sbFilter.ToString(), "", True)
         If filteredDt.Rows.Count > 0 Then
            Return SafeGetInt(filteredDt.Rows(0)("UnitSizeCode"), 0)
         End If
      Else
         'Values without LookupTables will be based on Inlet or just the default value.
         sUnitSize = sUnitSize.Replace("x", "").Replace("E", "")
         sUnitSize = sUnitSize.Replace(" ", "")
         ' Without lookup rows, "12x12" becomes 1212 and "8x6" becomes 86. Replace is
         ' case-sensitive, so an uppercase "X" is left in the string.
         Return SafeGetInt(sUnitSize, 0)
      End If
      Return 0

   End Function
#End Region


   Private Function GetListOfInletSizes() As DataTable
      Dim SELECT_StringBuilder As New System.Text.StringBuilder
      SELECT_StringBuilder.Append("[ModelCode] ='" & Me.Settings.FloModel & "'")
      If Me.Settings.IsMetric Then
         SELECT_StringBuilder.Append(" AND [IsMetric]")
      Else
         SELECT_StringBuilder.Append(" AND NOT [IsMetric]")
      End If
      Dim dt As DataTable = ComplexQueryFiller.GetInletSizeTable(Me.Settings.FloModel, Me.Settings.IsMetric)

      Return dt
   End Function

   ''' <summary>
   ''' Copies the calculated results into the output data row given by dr.
   ''' Fills it with the variables from the Settings structure.
   ''' </summary>
   ''' <param name="dr">Data row to be filled in</param>
   ''' <param name="result">Results object containing things like water volume, etc.</param>
   ''' <param name="iLineNum">Line number being filled in.</param>
   ''' <remarks></remarks>
   Private Sub FillOutputDatarow(ByVal dr As DataRow,
                                 ByVal iteration As TUCalcIteration,
                                 ByVal result As TUCalcResults,
                                 ByVal iLineNum As Integer)
      Dim strConfig As String

      SaveSoundParameters(result.SoundData, dr)

      dr("DeleteFlag") = False
      dr("InletSize") = iteration.InletSize
      dr("UnitSize") = iteration.UnitSize
      dr("FloModel") = iteration.FloModel
      dr("ModelCode") = Settings.ZenrodorModel
      dr("ProductClass") = "TU"
      dr("LineNumber") = iLineNum
      dr("MaxAirflow") = UserCriteria.PrimaryMaxAirflow
      dr("MinAirflow") = UserCriteria.PrimaryMinAirflow
      dr("UnitSize") = iteration.UnitSize
      dr("InletStPress") = Format_INWC_Pressure(Settings.InletSP, False)
      dr("DownStPress") = Format_INWC_Pressure(Settings.DownstreamSP, False)

      dr("MinOperPs") = Format_INWC_Pressure(result.MinOperatingPS_Cold, False)
      dr("AssyMinDeltaPs") = Format_INWC_Pressure(result.AssyDeltaPS, False)
      dr("MinOperPt") = Format_INWC_Pressure(result.AssyDeltaPT, False)

      dr("SelectedLining") = Settings.InsulationCode
      dr("SensorCold") = TUPerformanceViewModel.GetFieldDescFromCode_Default(Settings.TUDataSet.TUFieldOptions, Settings.ModelID, "ColdAirflowSensor", Settings.Sensors(0))
      dr("ControlType") = Settings.ControlType
      dr("HeaterType") = Settings.SelectedCoil
      ' A non-positive fan airflow is stored as DBNull. A non-positive reheat airflow below leaves
      ' the column as it was.
      If Settings.FanAirflow > 0 Then
         dr("FanAirflow") = Settings.FanAirflow
      Else
         dr("FanAirflow") = DBNull.Value
      End If
      dr("SoundProfile") = Settings.SoundProfile
      dr("CasingCode") = Settings.CasingCode
      dr("CasingSize") = iteration.CasingSize
      If Settings.ReheatAirflow > 0 Then
         dr("ReheatAirflow") = Settings.ReheatAirflow
      End If
      dr("PrimaryEAT") = Settings.PrimaryAirTemp

      ' MOP and MCA are written when either the EC or the fan panel is visible.
      If Settings.ECPanelVisibility = Visibility.Visible OrElse Settings.FBPanelVisibility = Visibility.Visible Then
         dr("MOP") = result.MOP.ToString()
         dr("MCA") = result.MCA.ToString()
      End If

      If Settings.FBPanelVisibility = Visibility.Visible Then
         dr("FilterType") = Settings.FanFilter
         dr("ReturnEAT") = Settings.ReturnAirTemp.ToString()
      End If

      '*** EC Calcs:
      If Settings.ECPanelVisibility = Visibility.Visible Then
         Dim dcKW_EDH As Double
         Dim dcEH_Amps As String
         Dim strVPW() As String

         dr("ECMethod") = Settings.ECMethod
         dr("CoilEAT") = result.CoilEAT.ToString()
         dr("LAT") = result.CoilLAT.ToString()
         ' KwEDH is always stored in kW, converted from MBH when capacity was entered that way.
         If Settings.IsECapacityKW Then
            dcKW_EDH = Settings.ECoilCapacity
            dr("KwEDH") = dcKW_EDH.ToString()
         Else
            dcKW_EDH = CDbl(Calculators.Convert_MBHtoKW(Convert.ToDecimal(Settings.ECoilCapacity)))
            dr("KwEDH") = dcKW_EDH.ToString()
         End If

         ' A string such as "208v/3Ø" splits to volts and phase. At least two parts are needed, or
         ' the indexing below throws.
         strVPW = Settings.ECVoltPhase.Replace(" ", "").Replace("Ø", "").Replace("v/", "/").Split("/"c)

         dr("StepsEDH") = Settings.ECSteps
         dr("VoltsEDH") = strVPW(0)
         dr("PhaseEDH") = strVPW(1)

         dcEH_Amps = result.ECoilAmps.ToString("N1")
         dr("AmpsEDH") = dcEH_Amps

         dr("AssyTotalAmps") = result.TotalAmpDraw.ToString("N1")
      End If

      If Settings.HWPanelVisibility = Visibility.Visible AndAlso
         result.HWCalcResults IsNot Nothing AndAlso result.HWCalcResults.Count > 0 Then
         Dim calcResult As CoilCalcResults = result.HWCalcResults(0)
         dr("HWCMethod") = Settings.HWCMethod
         dr("ApdWater") = Format_INWC_Pressure(Convert.ToDouble(calcResult.APD), False)
         dr("CircWater") = EmptyToSpace(calcResult.NbrCircuits.ToString())
         dr("ConnSideWater") = Settings.HWC_ConnSide
         dr("ConnDiaWater") = calcResult.FluidConnDiameter

         dr("EwtWater") = Settings.HW_EFT
         dr("FluidTypeWater") = Settings.FluidType
         dr("GlycolWater") = Settings.PctGlycol
         dr("GpmWater") = calcResult.FluidFlow
         dr("LwtWater") = calcResult.LWT


         If Settings.IsHWCapacityKW = False Then
            dr("MBHWater") = calcResult.MBH.ToString()
         Else
            Dim kw As Decimal = Convert.ToDecimal(calcResult.MBH)
            dr("MBHWater") = kw.ToString()
         End If

         dr("RowsWater") = EmptyToSpace(iteration.HWC_Rows.ToString())
         dr("WpdWater") = calcResult.WPD.ToString()

         dr("AirFaceVel") = calcResult.AirFaceVelocity.ToString()
         dr("FluidTubeVel") = calcResult.FluidTubeVelocity.ToString()

         ' When both the EC and HW panels are visible, these overwrite the CoilEAT and LAT written
         ' by the EC block.
         dr("CoilEAT") = EmptyToSpace(result.CoilEAT.ToString())
         dr("LAT") = EmptyToSpace(CStr(calcResult.LAT))
      End If

      If Settings.CoolCoilPanelVisibility = Visibility.Visible Then
      End If

      If Me.Settings.IsDualDuctTerminal = False Then
         dr("InletSize") = iteration.InletSize
         dr("ControlSide") = Settings.ControlSide
      End If


      ' Indices 0, 1 and 2 are the cold, hot and total signals, so both arrays need three entries.
      dr("MaxdpSignalCold") = Format_INWC_Pressure(result.MaxDpSignals(0), True)
      dr("MindpSignalCold") = Format_INWC_Pressure(result.MinDpSignals(0), True)
      dr("MaxdpSignalHot") = Format_INWC_Pressure(result.MaxDpSignals(1), True)
      dr("MindpSignalHot") = Format_INWC_Pressure(result.MinDpSignals(1), True)
      dr("MaxdpSignalTot") = Format_INWC_Pressure(result.MaxDpSignals(2), True)
      dr("MindpSignalTot") = Format_INWC_Pressure(result.MinDpSignals(2), True)

      dr("CasingHeight") = ReturnEmptyIfZero(result.CasingHeight)
      dr("CasingWidth") = ReturnEmptyIfZero(result.CasingWidth)
      dr("CasingLength") = ReturnEmptyIfZero(result.CasingLength)
      dr("DischDuctHeight") = ReturnEmptyIfZero(result.DischDuctHeight)
      dr("DischDuctWidth") = ReturnEmptyIfZero(result.DischDuctWidth)
      dr("Weight") = result.Weight

      If Settings.FBPanelVisibility = Visibility.Visible Then
         dr("MotorHP") = result.FanMotorHP
         dr("FanMotorVolts") = result.FanMotorVolts
         dr("FLA") = result.FanMotorFLA.ToString()
      End If

      Dim sConfig As String = SafeGet(Settings.ModelRow("FLOConfigDefinition"), "")
      dr("GenericOptions") = GetGenericOptionsString(sConfig)

      '***************** SSP Integration *****************************************
      strConfig = Globals.MyConfigMaker.MakeConfigFromDataTable(dr, Settings.AttachedSettings, Settings.ZenrodorModel, False, "").Value
      dr("ConfigString") = SafeGet(strConfig, "")
      ' ControlType first holds the code set further up, and the config string on the line above
      ' is built from that code. Only after that is the column replaced by its description, so
      ' keep this step last.
      dr("ControlType") = TUPerformanceViewModel.GetControlTypeDescFromCode(Settings.TUDataSet.TUFieldOptions, Settings.ControlType)
   End Sub


   Public Function IsAutoModeSelected() As Boolean
      ' This is an exact, case-sensitive comparison.
      If (Settings.InletSize = "Auto") Then
         Return True
      End If

      Return False
   End Function

   ''' <summary>
   ''' Return the highest primary airflow value
   ''' </summary>
   Private Function GetPrimaryCFM() As Integer
      ' Dual duct ignores the minimum and reheat values. Other types return the largest of
      ' maximum, minimum and reheat airflow.
      If Settings.ModelType = "DUALDUCT" Then
         Return Settings.PrimaryMaxAirflow
      End If

      GetPrimaryCFM = Math.Max(Settings.PrimaryMaxAirflow, Settings.PrimaryMinAirflow)
      If Settings.ReheatAirflow > 0 Then
         If Settings.ReheatAirflow > GetPrimaryCFM Then
            GetPrimaryCFM = Settings.ReheatAirflow
         End If
      End If

   End Function

   Private Function GetTableLookupDPS() As Double
      GetTableLookupDPS = 0
      ' Single and dual duct match exactly, while parallel and series match by substring,
      ' case-insensitively. Any other type yields 0.
      If Settings.ModelType = "SINGLEDUCT" OrElse Settings.ModelType = "DUALDUCT" Then
         GetTableLookupDPS = Settings.InletSP - Settings.DownstreamSP
      ElseIf Settings.ModelType.ToUpper.Contains("PARALLEL") Then
         GetTableLookupDPS = Settings.InletSP - Settings.DownstreamSP
      ElseIf Settings.ModelType.ToUpper.Contains("SERIES") Then
         GetTableLookupDPS = Settings.InletSP
      End If
      ' Inlet pressure below downstream pressure is clamped to 0.
      If GetTableLookupDPS < 0 Then
         GetTableLookupDPS = 0
      End If
   End Function

#Region "EC Calcs"

   'Copied from TUPerformanceViewModel:
   Public Function GetCoilAirflow() As Integer
      Dim CoilAirflow As Integer = Nothing

      ' An empty or unknown model type returns 0.
      If String.IsNullOrEmpty(Settings.ModelType) Then Return CoilAirflow

      Dim sModelType As String = Settings.ModelType.ToUpper
      If sModelType.Contains("SINGLE") Then
         ' Nothing for an Integer is 0. When reheat and primary minimum are both 0, the primary
         ' maximum is used instead.
         CoilAirflow = Math.Max(Settings.ReheatAirflow, Settings.PrimaryMinAirflow)
         If CoilAirflow = Nothing Then
            CoilAirflow = Settings.PrimaryMaxAirflow
         End If
      ElseIf sModelType.Contains("PARALLEL") Then
         CoilAirflow = Settings.PrimaryMinAirflow + Settings.FanAirflow
      ElseIf sModelType.Contains("SERIES") Then
         CoilAirflow = Settings.FanAirflow
      ElseIf sModelType.Contains("DUALDUCT") Then
         CoilAirflow = Settings.PrimaryMinAirflow + Settings.PriMaxAirflowHot
      End If

      Return CoilAirflow
   End Function


#End Region


   Public Function GetGenericOptionsString(sFLOConfigDefinition As String) As String
      Dim str As String = ""
      ' Each "/"-separated token maps through GetProperty. Unknown tokens keep their slot as empty
      ' text, so "FLOMODEL/XYZ" gives the model followed by "/". An empty definition returns "".
      Dim arr() As String = sFLOConfigDefinition.Split("/"c)
      Dim i As Integer

      Dim bFirst As Boolean = True
      For i = 0 To arr.Length - 1
         If Not bFirst Then
            str = str & "/"
         End If
         bFirst = False
         str = str & GetProperty(arr(i))
      Next

      Return str
   End Function

   ' Given a config item like FanAirflow, return the appropriate setting
   Public Function GetProperty(sProperty As String) As String
      If String.IsNullOrEmpty(sProperty) Then Return String.Empty
      ' Matching is case-insensitive. Unlisted names return "".
      Select Case sProperty.ToUpper
         Case "FLOMODEL"
            Return Settings.FloModel
         Case "CC_HEATMODE"
            Return CStr(Settings.CC_HeatMode)
         Case "INSULATIONID"
            Return CStr(Settings.InsulationID)
         Case Else
            Return ""

      End Select
   End Function

   ' -----------------------------------------------------------------------------------
   '   Perform only the EC calculations, given the new results and the calculator object. 
   '   Inputs used from the Settings object, and results from calc.PerformanceResults.
   ' -----------------------------------------------------------------------------------
   Public Sub DoEC_Calculations(calc As PerformanceCalculation, newResults As TUCalcResults)
      Dim sErrMsg As String
      Dim ECoilCapacityMBH As Decimal = New Decimal
      Dim ECoilCapacityKW As Decimal = New Decimal
      Dim CoilLAT As Decimal = New Decimal
      Dim SpaceHeatingLoad As Decimal = New Decimal

      Dim dCaclDefaultAirDensity As Double
      Dim dDefaultAirflow As Double
      Dim CalcCoilEAT As Decimal = New Decimal
      sErrMsg = ""

      Try
         ' Get needed variables:
         newResults.CoilAirflow = GetCoilAirflow()
         newResults.CoilEAT = GetCoilEAT()
         dDefaultAirflow = newResults.CoilAirflow
         ' Density comes from the mixed coil EAT, so GetCoilEAT must run before this line.
         dCaclDefaultAirDensity = CDbl(GetDryAirDensity(CDec(newResults.CoilEAT)))
         CalcCoilEAT = CDec(newResults.CoilEAT)
         If Settings.IsECapacityKW = False Then
            ECoilCapacityMBH = Convert.ToDecimal(Settings.ECoilCapacity)
            ECoilCapacityKW = Calculators.Convert_MBHtoKW(ECoilCapacityMBH)
         Else
            ECoilCapacityKW = Convert.ToDecimal(Settings.ECoilCapacity)
            ECoilCapacityMBH = Calculators.Convert_KWtoMBH(ECoilCapacityKW)
         End If

         If Settings.CoilLAT > 0 Then
            CoilLAT = CDec(Settings.CoilLAT)
            ' Formulas run in °F, so a metric LAT input is converted before use.
            CoilLAT = CDec(Calculators.SafeConvertIfNeeded(CDbl(CoilLAT), "CelsiusToFarenheit", Settings.IsMetric))
         End If
      Catch ex As Exception
         sErrMsg = "Error setting variables in DoEC_Calculations:  " & ex.Message
         ProgramTracer.TraceOut(sErrMsg)
         Globals.HandleException(ex, False, True, "DoEC_Calculations1")
         calc.RecordError(sErrMsg)
         Return
      End Try

      Try
         '****************** EC Method: KW or Space Heating Capacity or LAT

         If Not String.IsNullOrEmpty(Settings.ECMethod) Then
            'Method KW or Space Heating Capacity determines the LAT
            If Settings.ECMethod.ToUpper = "KW" Or Settings.ECMethod.ToUpper = "SPACE HTG LOAD" Then
               If Settings.ECMethod.ToUpper = "KW" Then
                  'Recalc the LAT using Total Capacity MBH
                  CoilLAT = CDec(TUCalculator.CalculateLAT_FromCapacity(CDbl(ECoilCapacityMBH), dDefaultAirflow, dCaclDefaultAirDensity, CalcCoilEAT))
               End If

               ' The LAT computed by either method is in °F. Metric callers get it converted back
               ' to °C just below.
               If Settings.ECMethod.ToUpper = "SPACE HTG LOAD" Then
                  SpaceHeatingLoad = Settings.SpaceHeatingLoadMBH
                  CoilLAT = CDec(TUCalculator.CalculateLAT_FromSpaceHeatingLoad(SpaceHeatingLoad, dDefaultAirflow, dCaclDefaultAirDensity, CDec(Settings.DefaultSSPW)))
               End If
               ' Convert LAT to C if we're dealing with Metric values
               CoilLAT = CDec(Calculators.SafeConvertIfNeeded(CDbl(CoilLAT), "FarenheitToCelsius", Settings.IsMetric))
            End If

            ' In LAT mode only, ECoilCapacity is written, in whichever unit the user entered
            ' capacity. The other modes leave it unchanged.
            If Settings.ECMethod.ToUpper = "LAT" Then
               'Method LAT determines a Heating Capacity
               ECoilCapacityMBH = CDec(TUCalculator.CalculateCapacityFromLAT(dDefaultAirflow, dCaclDefaultAirDensity, CoilLAT, CalcCoilEAT))
               ECoilCapacityKW = Calculators.Convert_MBHtoKW(ECoilCapacityMBH)
               ' Convert LAT back to C if we're dealing with Metric values
               CoilLAT = CDec(Calculators.SafeConvertIfNeeded(CDbl(CoilLAT), "FarenheitToCelsius", Settings.IsMetric))

               If Settings.IsECapacityKW = True Then
                  newResults.ECoilCapacity = ECoilCapacityKW
               Else
                  newResults.ECoilCapacity = ECoilCapacityMBH
               End If
            End If
         End If

         newResults.CoilLAT = CDbl(CoilLAT)
         newResults.ECapacityMBH = ECoilCapacityMBH
         newResults.ECapacityKW = ECoilCapacityKW
         ' The results above are already stored when this check fails. Zero capacity passes; only
         ' a negative value is rejected.
         If ECoilCapacityKW < 0 Then
            sErrMsg = "Calculated Electric Coil Capacity must be > 0."
            calc.RecordError(sErrMsg)
            Return
         End If
      Catch ex As Exception
         sErrMsg = "Error performing calculations for EC Method " & Settings.ECMethod & ":  " & ex.Message
         ProgramTracer.TraceOut(sErrMsg)
         Globals.HandleException(ex, False, True, "DoEC_Calculations2")
         calc.RecordError(sErrMsg)
         Return
      End Try

      ' This is reached only when both blocks finish without an error or early return.
      calc.IsSuccessful = True
   End Sub

   Public Function GetCoilEAT() As Double
      Dim dPrimaryEAT As Double
      Dim dReturnEAT As Double
      Dim dPrimaryCFM As Integer
      Dim dFanCFM As Integer
      Dim iHotCFM As Integer
      Dim dCoilEAT As Double
      Dim sModelType As String

      dPrimaryEAT = Settings.PrimaryAirTemp
      dReturnEAT = Settings.ReturnAirTemp
      dPrimaryCFM = Settings.PrimaryMinAirflow
      dFanCFM = Settings.FanAirflow
      iHotCFM = Settings.PriMaxAirflowHot

      dCoilEAT = dPrimaryEAT

      If String.IsNullOrEmpty(Settings.ModelType) Then Return dPrimaryEAT
      sModelType = Settings.ModelType.ToUpper

      ' Checks use Contains in this order, so a type string matching several keywords takes the
      ' first branch. Zero flows leave the primary EAT.
      If sModelType.Contains("SINGLE") Then
         dCoilEAT = dPrimaryEAT
      ElseIf sModelType.Contains("SERIES") Then
         Dim dRecircCFM As Double
         If dFanCFM > 0 Then 'avoid DBZErr
            Dim dPriRatio As Double
            Dim dRecircPct As Double
            Dim dPriEAT As Double
            Dim dRecircEAT As Double

            ' VB "/" on Integers returns a Double, so the ratios are not truncated. Example: fan
            ' 1000, primary 400, primary air 55, return air 75 gives 0.4 × 55 + 0.6 × 75 = 67.
            dPriRatio = (dPrimaryCFM / dFanCFM)
            dRecircCFM = dFanCFM - dPrimaryCFM
            dRecircPct = (dRecircCFM / dFanCFM)

            dPriEAT = dPriRatio * dPrimaryEAT
            dRecircEAT = dRecircPct * dReturnEAT

            dCoilEAT = dPriEAT + dRecircEAT
         End If
      ElseIf sModelType.Contains("PARALLEL") Then
         Dim dRecircCFM As Double
         Dim dCoilCFM As Integer = dPrimaryCFM + dFanCFM
         If dCoilCFM > 0 Then 'avoid DBZErr
            Dim dPriRatio As Double
            Dim dRecircPct As Double
            Dim dPriEAT As Double
            Dim dRecircEAT As Double

            ' Coil airflow here is primary plus fan. Primary 400 and fan 600 give the same 67 as
            ' the series example.
            dPriRatio = (dPrimaryCFM / dCoilCFM)
            dRecircCFM = dCoilCFM - dPrimaryCFM
            dRecircPct = (dRecircCFM / dCoilCFM)

            dPriEAT = dPriRatio * dPrimaryEAT
            dRecircEAT = dRecircPct * dReturnEAT

            dCoilEAT = dPriEAT + dRecircEAT
         End If
      ElseIf sModelType.Contains("DUALDUCT") Then
         Dim totalCoolingAirFlow As Integer = (dPrimaryCFM + iHotCFM)
         If totalCoolingAirFlow > 0 Then 'avoid DBZErr
            ' Cold minimum and hot maximum are weighted by their share of the combined flow.
            dCoilEAT = Settings.PrimaryAirTemp * (dPrimaryCFM / totalCoolingAirFlow)
            dCoilEAT = dCoilEAT + (Settings.PrimaryAirTempHot * (iHotCFM / totalCoolingAirFlow))
         End If
      End If
      ' Rounded to one decimal before it feeds the density and LAT formulas.
      dCoilEAT = Math.Round(dCoilEAT, 1)

      Return dCoilEAT
   End Function

   ' Return DENSAD given the newCEAT.  This method is different from Density_SubTotal() in TUCalcIteration
   ' because it only requires altitude and CEAT (and not the the air temps for primary, fan, etc).
   Private Function GetDryAirDensity(newCEAT As Decimal) As Decimal
      Dim Ret As Decimal = New Decimal
      Dim DENSAD As Double = Nothing
      Dim dCEAT As Decimal = New Decimal

      Try
         Dim iALT As Integer = CType(Settings.DefaultAltitude, Integer)

         dCEAT = newCEAT
         ' For metric input, altitude is converted from meters before the density formula.
         Dim iELEV As Integer = Calculators.SafeConvertIfNeeded(iALT, "MetersToImperial", Settings.IsMetric)
         ' Convert dCEAT to F if needed (always specified in inputs in F):
         dCEAT = CDec(Calculators.SafeConvertIfNeeded(CDbl(dCEAT), "CelsiusToFarenheit", Settings.IsMetric))
         DENSAD = TUCalculator.Calculate_DENSAD(iELEV, dCEAT)
         Ret = CDec(Math.Round(DENSAD, 3))
      Catch ex As Exception
         ProgramTracer.TraceOut("Error in DENSAD calc:  " & ex.Message)
         Globals.HandleException(ex, False, True, " TUPerformanceModel GetDryAirDensity")
         ' On failure this returns 0, and later division by that density then fails in the caller.
         Return Nothing
      End Try

      Return Ret
   End Function

   ' -----------------------------------------------------------------------------------
   '      BELOW IS EC CALCs TAKEN from EcSelectionModel.vb
   ' -----------------------------------------------------------------------------------
   ' Given the selected Volts/Phase string (which is either a numeric value or "F"),
   ' and the KW capacity, compute the amperage draw according to the Amp Draw in HE_Elements.dat.
   ' Return 0 if the phase cannot be determined or if the ECapacity is <= 0.
   Public Shared Function Calculate_ElecCoil_Amps(ByVal strSelectedVoltPhase As String, ByVal dcECapacityKW As Decimal) As Double
      Dim Ret As Double = 0

      Dim sVoltPhase() As String = Globals.SafeGet(strSelectedVoltPhase, "").Replace("Ø", "").Replace(" ", "").Replace("v/", "/").Split("/"c)
      Dim dcDivider As Double = 0
      If sVoltPhase.Length = 2 Then
         ' Only phase 1 or 3 is accepted; anything else returns 0. Example: 10 kW at 208/3 gives
         ' 10000 / (208 × √3) = 27.76 A.
         If sVoltPhase(1) = "1" OrElse sVoltPhase(1) = "3" Then
            Dim iPhase As Integer = Convert.ToInt32(sVoltPhase(1))
            dcDivider = Convert.ToInt32(sVoltPhase(0)) * Math.Sqrt(CDbl(iPhase))
         End If
      End If
      If dcDivider > 0 Then
         Ret = CDbl(dcECapacityKW * 1000) / dcDivider
      End If

      Return Math.Round(Ret, 2)
   End Function


   ''' <summary>
   ''' This uses the same formula as Calculate_ElecCoil_Amps, but takes numeric volts and phase.
   ''' </summary>
   Public Shared Function Calculate_ElectricCoil_Amps(ByVal iVoltsAC As Integer, ByVal iPhase As Integer, ByVal dcECapacityKW As Decimal) As Double
      Dim Ret As Double = 0
      Dim dcDivider As Double = 0

      If iPhase = 1 OrElse iPhase = 3 Then
         dcDivider = iVoltsAC * Math.Sqrt(CDbl(iPhase))
      End If
      If dcDivider > 0 Then
         Ret = CDbl(dcECapacityKW * 1000) / dcDivider
      End If
      Return Math.Round(Ret, 2)
   End Function

   ''' <summary>
   ''' Result is dry-air density in lb/ft³. Pressure in psia comes from the elevation polynomial,
   ''' times 144 to get lb/ft², divided by 53.35 × (°F + 460). Example: sea level at 70 °F gives
   ''' 2115.98 / 28275.5 = 0.075.
   ''' </summary>
   Public Shared Function Calculate_DENSAD(iELEV As Integer, dcCEAT As Decimal) As Double
      ' New per revised formula Version 1.3 3/20/2012
      Return Math.Round(((144 * (14.69429 - (0.000527292 * iELEV) + (0.000000006838516 * (iELEV ^ 2))) / (53.35 * CDbl(460 + dcCEAT)))), 3)
   End Function

   Public Shared Function CalculateCapacityFromLAT(dblRHCFM As Double, dblDENSAD As Double, dcCLAT As Decimal, dcCEAT As Decimal) As Double
      ' Capacity in MBH is CFM × density × 0.24 × 60 × (LAT − EAT) / 1000. Example: 500 CFM,
      ' 0.075, LAT 95 and EAT 55 give 540 × 40 / 1000 = 21.6.
      Return Math.Round((dblRHCFM * (dblDENSAD * 0.24 * 60) * CDbl(dcCLAT - dcCEAT) / 1000), 3)
   End Function

   Public Shared Function CalculateLAT_FromCapacity(dblQMBHEC As Double, dblRHCFM As Double, dblDENSAD As Double, dcCEAT As Decimal) As Double
      Dim dcCalcedLAT As Decimal = New Decimal
      If dblRHCFM <> 0 Then ' Avoid possible DBZ error:
         ' This is the inverse of CalculateCapacityFromLAT. 21.6 MBH at 500 CFM and 0.075 gives
         ' 21600 / 540 + 55 = 95. Zero airflow returns 0, not the entering temperature.
         dcCalcedLAT = CDec((dblQMBHEC * 1000 / (dblRHCFM * dblDENSAD * 0.24 * 60)) + CDbl(dcCEAT))
      End If
      Return CDbl(Math.Round(dcCalcedLAT, 1))
   End Function

   ''' <summary>
   ''' '   CLAT =(,000(QSPACEKW/(RHCFM X DENSAD x .24 x 60))+ SSPW
   ''' </summary>
   ''' <param name="dcSpaceHeatingLoad"></param>
   ''' <param name="dblRHCFM"></param>
   ''' <param name="dblDENSAD"></param>
   ''' <param name="dcSSPW"></param>
   ''' <returns>LAT, of type Double</returns>
   ''' <remarks></remarks>
   Public Shared Function CalculateLAT_FromSpaceHeatingLoad(dcSpaceHeatingLoad As Decimal, dblRHCFM As Double, dblDENSAD As Double, dcSSPW As Decimal) As Double
      ' There is no zero check here. Zero airflow or density gives an infinite or NaN Double, and
      ' CDec raises an OverflowException that the caller's handler records.
      Return CDbl(Math.Round(CDec((CDbl(dcSpaceHeatingLoad * 1000) / (dblRHCFM * dblDENSAD * 0.24 * 60)) + CDbl(dcSSPW)), 1))
   End Function


   ' Given the current and the motor current, compute the minimum circuit amps
   ' and the overcurrent protection.
   ' MCA = 1.25 * (Fla + Flh)
   ' MOP = 2.25 * Fla + Flhe
   ' The MOP value is rounded down to a multiple of 5.  After that,
   ' if MOP <= MCA then MOP should be increased to the nearest multiple of 5 that is > MCA.
   ' But is has a minimum value of 15 (50% rule).
   '
   ' Defects #765 and #1022
   Public Shared Function Calculate_MCA_MOP(dHeaterCurrent As Double, dFanMotorCurrent As Double, Optional bLog As Boolean = False) As Double()
      ' Index 0 of the returned array is MCA and index 1 is MOP. VB Mod works on Doubles here, so
      ' fractional amps keep their fraction in the remainder.
      Dim dMCA_MOP(1) As Double
      Dim dMinCA As Double = 0
      Dim dMinOC As Double = 0
      Dim dNEC_RoundingFactor As Double = 15
      Dim str As System.Text.StringBuilder

      ' Fixes defect #765:
      dMinCA = (1.25 * (dFanMotorCurrent + dHeaterCurrent))
      dMinOC = (2.25 * dFanMotorCurrent) + dHeaterCurrent

      ' Added in this bit, required by defect #765:
      If dMinOC Mod 5 > 0 Then dMinOC = dMinOC - (dMinOC Mod 5)

      ' Worked example: heater 20 A and fan 4 A give MCA = 1.25 × 24 = 30. MOP is 2.25 × 4 + 20 =
      ' 29, rounded down to 25. Since 25 <= 30, MOP becomes 30 rounded down to 30, plus 5, so 35.
      ' An MCA that is already a multiple of 5 still gets the extra 5, so MOP always ends strictly
      ' above MCA.
      If dMinOC <= dMinCA Then
         dMinOC = dMinCA
         dMinOC = dMinOC - (dMinOC Mod 5)
         dMinOC = dMinOC + 5
      End If

      ' This floor applies last. Heater 8 A and fan 2 A give MCA 12.5 and MOP 15 after the step
      ' above, which already meets the floor.
      If dMinOC < dNEC_RoundingFactor Then
         dMinOC = dNEC_RoundingFactor
      End If

      dMCA_MOP(0) = Math.Round(dMinCA, 1, MidpointRounding.AwayFromZero)
      dMCA_MOP(1) = Math.Round(dMinOC, 1, MidpointRounding.AwayFromZero)

      If bLog = True Then
         str = New System.Text.StringBuilder
         str.AppendLine("MCA / MOP CALCULATIONS: EC Heater Amps=" & dHeaterCurrent & ", Fan Motor Current=" & dFanMotorCurrent)
         str.Append("CALCULATION RESULT: MCA=" & dMCA_MOP(0) & ", MOP=" & dMCA_MOP(1))
         ProgramTracer.TraceOut(str.ToString())
      End If

      Return dMCA_MOP
   End Function


   ' -----------------------------------------------------------------------------------
   '    Total Amp Draw = ECoilLDB+BypassLDB Amp Draw + Fan Motor FLA
   ' -----------------------------------------------------------------------------------
   Public Shared Function Calculate_TotalAmpDraw(ByVal IsKW As Boolean, ByVal dblECapacity As Double,
                                           ByVal sECVoltPhase As String, ByVal dblFanMotorFLA As Double) As Double
      Dim ret As Double = 0
      Dim dcECoilCapacityKW As Decimal = New Decimal
      ' First figure out the Voltage/Phase value for the ECapacity in KW:
      Try
         ' Convert MBH value to KW if needed:
         If IsKW Then
            dcECoilCapacityKW = Convert.ToDecimal(dblECapacity)
         Else
            dcECoilCapacityKW = Calculators.Convert_MBHtoKW(Convert.ToDecimal(dblECapacity))
         End If

         ' Example: 10 kW at 208/3 plus 4.0 A FLA gives 31.76. If this line throws, the fan FLA
         ' alone is returned.
         ret = Calculate_ElecCoil_Amps(sECVoltPhase, dcECoilCapacityKW) + dblFanMotorFLA

      Catch ex As Exception
         ret = dblFanMotorFLA
         ProgramTracer.TraceOut("Error in Calculate_TotalAmpDraw:  " & ex.Message)
         Globals.HandleException(ex, False, True, "Calculate_TotalAmpDraw")
      End Try
      Return ret
   End Function


End Class
