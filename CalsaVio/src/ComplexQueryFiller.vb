' Selects performance-parameter rows for an air-terminal selection out of in-memory typed tables,
' and reads two lookup tables from the program database through OleDb. SelectGRDParams is the
' entry point. A positive QueryType routes to one of five Type selectors. Otherwise an SV432 model
' code is tried first, and if that returns nothing, the ModelType picks a family selector, with
' SelectGRDParameters_Standard as the catch-all. Each Select method appends bracketed-column
' clauses to a StringBuilder, passes the finished expression to FilterAndCopyToTable, and routes
' exceptions to HandleException instead of rethrowing. Some selectors keep a second builder and
' filter again with it when the first pass matches no rows.
Imports System.Data.OleDb

''' <summary>
''' All members are Shared and the class declares no fields, so each call depends only on its
''' arguments, the tables passed in and the database.
''' </summary>
Public Class ComplexQueryFiller

    ''' <summary>
    ''' Picks one selector from the inputs and returns its filtered table. When no branch matches,
    ''' the method returns the empty table created at the start.
    ''' </summary>
    Public Shared Function SelectGRDParams(ByVal inputs As GRDCalculationInputs) As DataTable

        Dim dtQueryResult As New DataTable

        ' Positive QueryType values bypass ModelCode and ModelType entirely. A positive value
        ' other than 1 to 5 matches no Case and returns the empty table.
        If inputs.QueryType > 0 Then

            Select Case inputs.QueryType

                Case 1
                    ' Type1 reads every field it needs from the inputs object itself, including
                    ' PerformanceTableName and ParamsTable.
                    dtQueryResult = SelectGRDParameters_Type1(inputs)

                Case 2
                    dtQueryResult = SelectGRDParameters_Type2( _
                        inputs.ParamsTable, _
                        inputs.PerformanceTableName, _
                        inputs.SlotWidth, _
                        inputs.SlotNumber, _
                        inputs.PlenInletSize, _
                        inputs.Width)

                Case 3
                    ' FacePattern is passed into the Pattern parameter, which Type3 matches with
                    ' LIKE; Type4 below matches the same field exactly.
                    dtQueryResult = SelectGRDParameters_Type3( _
                        inputs.ParamsTable, _
                        inputs.PerformanceTableName, _
                        inputs.IsReturn, _
                        CBool(inputs.OBDamper), _
                        inputs.FacePattern)

                Case 4
                    dtQueryResult = SelectGRDParameters_Type4( _
                        inputs.ParamsTable, _
                        inputs.PerformanceTableName, _
                        inputs.IsReturn, _
                        CBool(inputs.OBDamper), _
                        inputs.Mesh, _
                        inputs.FacePattern)

                Case 5
                    dtQueryResult = SelectGRDParameters_Type5( _
                        inputs.ParamsTable, _
                        inputs.PerformanceTableName, _
                        inputs.DeflAngleCore, _
                        inputs.DeflAngleLvr, _
                        inputs.JetType, _
                        inputs.DrumHeight, _
                        inputs.DrumWidth)
            End Select

        Else
            ' Reached for zero or negative QueryType; only the two SV432 model codes have a
            ' dedicated selector here.
            Select Case inputs.ModelCode

                Case "SV432|S", "SV432|R"
                    dtQueryResult = SelectGRDParameters_SV432( _
                        inputs.ParamsTable, _
                        inputs.PerformanceTableName, _
                        inputs.IsReturn, _
                        CBool(inputs.OBDamper), _
                        inputs.CorePattern, _
                        inputs.DuctSize)
            End Select

            ' When ModelCode is not an SV432 code, dtQueryResult is still the empty table from the
            ' start, so Rows.Count = 0 sends it into the ModelType branch. An SV432 lookup that
            ' finds no rows falls through the same way.
            If dtQueryResult Is Nothing OrElse dtQueryResult.Rows.Count = 0 Then
                Select Case inputs.ModelType
                    Case "CIRCULAR"
                        dtQueryResult = SelectGRDParameters_Circular( _
                                       inputs.ParamsTable, _
                                       inputs.PerformanceTableName, _
                                       inputs.SearchInletDiameter, _
                                       CBool(inputs.OBDamper), _
                                       inputs.CorePattern)
                    Case "LAMINAR FLOW"
                        ' The laminar selector takes the whole inputs object rather than separate
                        ' fields.
                        dtQueryResult = SelectGRDParameters_Laminar(inputs.ParamsTable, inputs)
                    Case "LINEAR BAR"
                        dtQueryResult = SelectGRDParameters_LinearBar( _
                                inputs.ParamsTable, _
                                inputs.PerformanceTableName, _
                                CBool(inputs.OBDamper), _
                                inputs.DeflAngleCore, _
                                inputs.DeflAngleLvr, _
                                inputs.LvrSpacing)
                    Case "LINEAR SLOT"
                        dtQueryResult = SelectGRDParameters_LinearSlotSingleRow( _
                                inputs.ParamsTable, _
                                inputs.PerformanceTableName, _
                                inputs.CorePattern, _
                                inputs.SlotWidth, _
                                inputs.SlotNumber)
                    Case "SPOT"
                        dtQueryResult = SelectGRDParameters_SPT( _
                                inputs.ParamsTable, _
                                inputs.PerformanceTableName, _
                                inputs.UnitSize)
                    Case "DJ SERIES"
                        ' Overwrites SearchInletDiameter from InletDiameter before the query, so
                        ' the DJ lookup, and anything that reads SearchInletDiameter afterwards,
                        ' sees the converted value.
                        inputs.SearchInletDiameter = SafeGet(inputs.InletDiameter, "")
                        dtQueryResult = SelectGRDParameters_DJSeries( _
                                inputs.ParamsTable, _
                                inputs.PerformanceTableName, _
                                inputs.SearchInletDiameter, _
                                inputs.CorePattern)
                    Case "IJ SERIES", "EJ SERIES"
                        dtQueryResult = SelectGRDParameters_IJ_EJ_Series( _
                                inputs.ParamsTable, _
                                inputs.PerformanceTableName, _
                                inputs.DeflAngleCore, _
                                inputs.DeflAngleLvr, _
                                inputs.JetType, _
                                inputs.Height, _
                                inputs.Width)
                    Case "MOD CORE"
                        ' OBDamper is passed without CBool because SelectGRDParameters_ModCore
                        ' takes it as a String and writes it into the expression unchanged.
                        dtQueryResult = SelectGRDParameters_ModCore( _
                                inputs.ParamsTable, _
                                inputs.PerformanceTableName, _
                                inputs.OBDamper, _
                                inputs.Width, _
                                inputs.Height, _
                                inputs.CorePattern)
                    Case Else
                        ' Every ModelType not listed above, including an empty one, uses the
                        ' general selector with the widest set of optional filters.
                        dtQueryResult = SelectGRDParameters_Standard( _
                            inputs.ParamsTable, _
                            inputs.PerformanceTableName, _
                            inputs.SearchInletDiameter, _
                            inputs.DuctSize, _
                            inputs.FaceSize, _
                            inputs.DeflAngleCore, _
                            CBool(inputs.OBDamper), _
                            inputs.CorePattern, _
                            inputs.ExtraInputParam1, _
                            inputs.SlotWidth, _
                            inputs.SlotNumber)
                End Select
            End If
        End If


        Return dtQueryResult
    End Function

    ''' <summary>
    ''' Builds two criteria sets that share every optional clause, except that only the first also
    ''' filters on DuctSize or InletDia. It filters with the first set and retries with the second
    ''' when nothing matches.
    ''' </summary>
    Public Shared Function SelectGRDParameters_Standard(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                         ByVal TableName As String, _
                                                         ByVal InletDia As String, _
                                                         ByVal DuctSize As String, _
                                                         ByVal FaceSize As String, _
                                                         ByVal DeflAngleCore As String, _
                                                         ByVal OBDamper As Boolean, _
                                                         ByVal Pattern As String, _
                                                         ByVal ExtraInputParam1 As String, _
                                                         ByVal sSlotWidth As String, _
                                                         ByVal iSlotNumber As Integer) As DataTable

        ' Returned as-is if an exception occurs before any filter result is assigned.
        Dim filteredTable As New DataTable

        Try
            Dim lkp_conditions As New System.Text.StringBuilder
            Dim lkp_conditions_2 As New System.Text.StringBuilder

            lkp_conditions_2.Append("[TableName]='" & TableName & "'")
            lkp_conditions.Append("[TableName]='" & TableName & "'")

            ' Concatenating a Boolean with & yields its text form, so OBDamper True produces
            ' "[OBDamper]=True" in both sets.
            lkp_conditions_2.Append(" AND ([OBDamper]=" & OBDamper & ")")
            lkp_conditions.Append(" AND ([OBDamper]=" & OBDamper & ")")

            ' DuctSize takes precedence: when both DuctSize and InletDia are non-empty, only the
            ' DuctSize clause is added. Both clauses go into the first set only, which is what
            ' makes the second set looser.
            If DuctSize <> "" Then
                lkp_conditions.Append(" AND ([DuctSize]='" & DuctSize & "')")
            ElseIf InletDia <> "" Then
                lkp_conditions.Append(" AND ([InletDia]='" & InletDia & "')")
            End If
            ' Each optional filter below is added only when its input is non-empty (or non-zero
            ' for slot count), and always to both sets so they stay aligned.
            If FaceSize <> "" Then
                lkp_conditions_2.Append(" AND ([FaceSize]='" & FaceSize & "')")
                lkp_conditions.Append(" AND ([FaceSize]='" & FaceSize & "')")
            End If
            If DeflAngleCore <> "" Then
                lkp_conditions_2.Append(" AND ([DeflAngleCore]='" & DeflAngleCore & "')")
                lkp_conditions.Append(" AND ([DeflAngleCore]='" & DeflAngleCore & "')")
            End If
            If Pattern <> "" Then
                ' LIKE with % on both sides is a contains match: Pattern "AB" also selects rows
                ' whose Pattern is "XAB2".
                lkp_conditions_2.Append(" AND ([Pattern] LIKE '%" & Pattern & "%')")
                lkp_conditions.Append(" AND ([Pattern] LIKE '%" & Pattern & "%')")
            End If
            If ExtraInputParam1 <> "" Then
                lkp_conditions_2.Append(" AND ([ExtraInputParam1]='" & ExtraInputParam1 & "')")
                lkp_conditions.Append(" AND ([ExtraInputParam1]='" & ExtraInputParam1 & "')")
            End If
            If sSlotWidth <> "" Then
                ' Slot width is compared as a number without quotes, so the text input is
                ' converted first. "0.75" becomes 0.75, and the column must hold numeric values.
                lkp_conditions_2.Append(" AND ([SlotWidth]=" & SafeGetDbl(sSlotWidth, 0) & ")")
                lkp_conditions.Append(" AND ([SlotWidth]=" & SafeGetDbl(sSlotWidth, 0) & ")")
            End If
            ' A slot count of 0 means "any number of slots", so no NbrSlots clause is added.
            If iSlotNumber <> 0 Then
                lkp_conditions_2.Append(" AND ([NbrSlots]=" & iSlotNumber & ")")
                lkp_conditions.Append(" AND ([NbrSlots]=" & iSlotNumber & ")")
            End If

            Dim fullCriteria As String = lkp_conditions.ToString()

            ' The first pass uses the stricter set that includes the duct or inlet size.
            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

            ' Fallback example: DuctSize "10x10" with no 10x10 row but a matching FaceSize row.
            ' The first pass returns 0 rows, and the second returns the FaceSize matches whatever
            ' their duct size.
            If filteredTable.Rows.Count = 0 Then
                filteredTable = FilterAndCopyToTable(dataTable, "", lkp_conditions_2.ToString(), "", False)
            End If


        Catch ex As Exception
            ' After HandleException the method still returns a table, so callers cannot tell a
            ' failed filter from an empty result by the return value alone.
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    Public Shared Function SelectGRDParameters_Type1(ByVal inputs As GRDCalculationInputs) As DataTable

        ' Runs a single pass with no fallback. Unlike Standard, it always adds a [Return] clause,
        ' and it takes OBDamper from the inputs without converting it to Boolean first.
        Dim filteredTable As New DataTable

        Dim lookupcriteria As New System.Text.StringBuilder
        Dim lookupcriteria_2 As New System.Text.StringBuilder

        Try
            lookupcriteria_2.Append("[TableName]='" & inputs.PerformanceTableName & "'")
            lookupcriteria_2.Append(" AND ([OBDamper]=" & inputs.OBDamper & ")")
            lookupcriteria_2.Append(" AND ([Return]=" & inputs.IsReturn & ")")

            ' The inlet filter here uses SearchInletDiameter only; DuctSize is never considered.
            If inputs.SearchInletDiameter <> "" Then
                lookupcriteria_2.Append(" AND ([InletDia]='" & inputs.SearchInletDiameter & "')")
            End If
            If inputs.FaceSize <> "" Then
                lookupcriteria_2.Append(" AND ([FaceSize]='" & inputs.FaceSize & "')")
            End If
            If inputs.ExtraInputParam1 <> "" Then
                lookupcriteria_2.Append(" AND ([ExtraInputParam1]='" & inputs.ExtraInputParam1 & "')")
            End If

            ' The only builder used is the one named with the _2 suffix; its contents decide the
            ' whole result.
            filteredTable = FilterAndCopyToTable(inputs.ParamsTable, "", lookupcriteria_2.ToString(), "", False)


        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    ''' <summary>
    ''' 	Select filtered parameters for LinearSlot (only select single row)
    ''' </summary>
    ''' <param name="dataTable"></param>
    ''' <param name="TableName"></param>
    ''' <param name="Pattern"></param>
    ''' <param name="sSlotWidth"></param>
    ''' <param name="iSlotNumber"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SelectGRDParameters_LinearSlotSingleRow(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                                    ByVal TableName As String, _
                                                                    ByVal Pattern As String, _
                                                                    ByVal sSlotWidth As String, _
                                                                    ByVal iSlotNumber As Integer) As DataTable

        ' The result holds every row that matches the criteria; this method does not cap the row
        ' count.
        Dim filteredTable As New DataTable
        Try
            Dim lkp_conditions As New System.Text.StringBuilder
            Dim lkp_conditions_2 As New System.Text.StringBuilder

            ' No OBDamper, duct or inlet clause is ever added here; only TableName, Pattern, slot
            ' width and slot count take part.
            lkp_conditions_2.Append("[TableName]='" & TableName & "'")
            lkp_conditions.Append("[TableName]='" & TableName & "'")

            'work around just to proceed.
            'Slot Width, Number Slot
            If Pattern <> "" Then
                lkp_conditions_2.Append(" AND ([Pattern] LIKE '%" & Pattern & "%')")
                lkp_conditions.Append(" AND ([Pattern] LIKE '%" & Pattern & "%')")
            End If

            ' Same numeric slot-width rule as in Standard: the text width is converted and
            ' compared unquoted against [SlotWidth].
            If sSlotWidth <> "" Then
                lkp_conditions_2.Append(" AND ([SlotWidth]=" & SafeGetDbl(sSlotWidth, 0) & ")")
                lkp_conditions.Append(" AND ([SlotWidth]=" & SafeGetDbl(sSlotWidth, 0) & ")")
            End If
            If iSlotNumber <> 0 Then
                lkp_conditions_2.Append(" AND ([NbrSlots]=" & iSlotNumber & ")")
                lkp_conditions.Append(" AND ([NbrSlots]=" & iSlotNumber & ")")
            End If

            Dim fullCriteria As String = lkp_conditions.ToString()

            ' If FilterAndCopyToTable throws here, the catch leaves filteredTable as the empty
            ' table from the start.
            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

            If filteredTable.Rows.Count = 0 Then
                filteredTable = FilterAndCopyToTable(dataTable, "", lkp_conditions_2.ToString(), "", False)
            End If

            'end of work around.

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable

    End Function

    ''' <summary>
    ''' 	Selects one OR more parameters for LinearSlotMultiRow
    ''' </summary>
    ''' <param name="dataTable"></param>
    ''' <param name="TableName"></param>
    ''' <param name="Pattern"></param>
    ''' <param name="ExtraInputParam1"></param>
    ''' <param name="sSlotWidth"></param>
    ''' <param name="iSlotNumber"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SelectMultGRDParameters_LinearSlot(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                              ByVal TableName As String, _
                                                              ByVal Pattern As String, _
                                                              ByVal ExtraInputParam1 As String, _
                                                              ByVal sSlotWidth As String, _
                                                              ByVal iSlotNumber As Integer) As DataTable

        ' Uses the same structure as the single-row slot selector, plus an optional exact match on
        ' ExtraInputParam1. Any number of matching rows can come back.
        Dim filteredTable As New DataTable
        Try
            Dim lkp_conditions As New System.Text.StringBuilder
            Dim lkp_conditions_2 As New System.Text.StringBuilder

            lkp_conditions_2.Append("[TableName]='" & TableName & "'")
            lkp_conditions.Append("[TableName]='" & TableName & "'")

            'work around just to proceed.
            If Pattern <> "" Then
                lkp_conditions_2.Append(" AND ([Pattern] LIKE '%" & Pattern & "%')")
                lkp_conditions.Append(" AND ([Pattern] LIKE '%" & Pattern & "%')")
            End If
            ' ExtraInputParam1 is compared with = rather than LIKE, so it must equal the stored
            ' text exactly.
            If ExtraInputParam1 <> "" Then
                lkp_conditions_2.Append(" AND ([ExtraInputParam1]='" & ExtraInputParam1 & "')")
                lkp_conditions.Append(" AND ([ExtraInputParam1]='" & ExtraInputParam1 & "')")
            End If

            'Slot Width, Number Slot
            If sSlotWidth <> "" Then
                lkp_conditions_2.Append(" AND ([SlotWidth]=" & SafeGetDbl(sSlotWidth, 0) & ")")
                lkp_conditions.Append(" AND ([SlotWidth]=" & SafeGetDbl(sSlotWidth, 0) & ")")
            End If
            ' A slot count of 0 leaves the number of slots unconstrained.
            If iSlotNumber <> 0 Then
                lkp_conditions_2.Append(" AND ([NbrSlots]=" & iSlotNumber & ")")
                lkp_conditions.Append(" AND ([NbrSlots]=" & iSlotNumber & ")")
            End If

            Dim fullCriteria As String = lkp_conditions.ToString()

            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

            If filteredTable.Rows.Count = 0 Then
                filteredTable = FilterAndCopyToTable(dataTable, "", lkp_conditions_2.ToString(), "", False)
            End If
            'end of work around.

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable

    End Function

    ''' <summary>
    ''' Select filtered parameters for LinearBar
    ''' </summary>
    ''' <param name="dataTable">GRDParametersDataTable</param>
    ''' <param name="TableName">AUI_GRD_Performance.TableName</param>
    ''' <param name="OBDamper">OBDamper</param>
    ''' <param name="DeflAngleCore">Core angle</param>
    ''' <param name="DeflAngleLvr">Louvre angle</param>
    ''' <param name="LouvreSpacing">Louvre spacing</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SelectGRDParameters_LinearBar(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                         ByVal TableName As String, _
                                                         ByVal OBDamper As Boolean, _
                                                         ByVal DeflAngleCore As String, _
                                                         ByVal DeflAngleLvr As String, _
                                                         ByVal LouvreSpacing As String) As DataTable

        ' Runs a single filter pass with no fallback. TableName and OBDamper are always
        ' constrained; the angles and spacing are constrained only when supplied.
        Dim filteredTable As New DataTable
        Try
            Dim lkp_conditions As New System.Text.StringBuilder

            lkp_conditions.Append("[TableName]='" & TableName & "'")
            lkp_conditions.Append(" AND ([OBDamper]=" & OBDamper & ")")

            ' Angles are compared as quoted text, so "45" does not match a stored "45.0".
            If DeflAngleCore <> "" Then
                lkp_conditions.Append(" AND ([DeflAngleCore]='" & DeflAngleCore & "')")
            End If
            If DeflAngleLvr <> "" Then
                lkp_conditions.Append(" AND ([DeflAngleLvr]='" & DeflAngleLvr & "')")
            End If
            '' This was testing specifically for 3/8", but now we made the DB value blank and added blank to the combobox.
            If LouvreSpacing <> "" Then
                ' The OR sits inside its own parentheses, so it does not escape the AND chain.
                ' Spacing "1/2" returns rows with "1/2" plus rows whose LvrSpacing is null or
                ' empty; an empty input adds no spacing clause at all.
                lkp_conditions.Append(" AND ([LvrSpacing]='" & LouvreSpacing & "' OR [LvrSpacing] IS NULL OR [LvrSpacing]='')")
            End If

            Dim fullCriteria As String = lkp_conditions.ToString()

            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable

    End Function

    ''' <summary>
    ''' Select filtered parameters for SV432 : CORESIZE
    ''' </summary>
    ''' <param name="dataTable">GRDParametersDataTable</param>
    ''' <param name="TableName">AUI_GRD_Performance.TableName</param>
    ''' <param name="bIsReturn">Fan Side</param>
    ''' <param name="OBDamper">OBDamper</param>
    ''' <param name="Pattern">Core Size</param>
    ''' <returns>Filtered datatable</returns>
    ''' <remarks>
    ''' Bug 373 - Added DuctSize as an Input Parameter.
    ''' </remarks>
    Public Shared Function SelectGRDParameters_SV432(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                            ByVal TableName As String, _
                            ByVal bIsReturn As Boolean, _
                            ByVal OBDamper As Boolean, _
                            ByVal Pattern As String, _
                            ByVal DuctSize As String) As DataTable

        ' Matches on TableName and OBDamper, plus Pattern and DuctSize on the supply side only.
        Dim filteredTable As New DataTable
        Try
            Dim lkp_conditions As New System.Text.StringBuilder

            lkp_conditions.Append("[TableName]='" & TableName & "'")
            lkp_conditions.Append(" AND ([OBDamper]=" & OBDamper & ")")

            ' On the return side (bIsReturn True) neither Pattern nor DuctSize is applied. A
            ' return lookup with Pattern "X" and DuctSize "8" therefore gets every row for that
            ' table and damper setting.
            If (bIsReturn = False) Then
                If (Pattern <> String.Empty) Then
                    ' Contains match, the same as the Pattern clause in Standard.
                    lkp_conditions.Append(" AND ([Pattern] LIKE '%" & Pattern & "%')")
                End If

                If (DuctSize <> String.Empty) Then
                    lkp_conditions.Append(" AND ([DuctSize]='" & DuctSize & "')")
                End If
            End If


            Dim fullCriteria As String = lkp_conditions.ToString()
            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable

    End Function

    ''' <summary>
    ''' Select filtered parameters for SPOT
    ''' </summary>
    ''' <param name="dataTable">GRDParametersDataTable</param>
    ''' <param name="TableName">AUI_GRD_Performance.TableName</param>
    ''' <param name="InputUnitSize">Unit Size from User Interface [SL_Unit]</param>
    ''' <returns>Filtered datatable</returns>
    ''' <remarks></remarks>
    Public Shared Function SelectGRDParameters_SPT(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                            ByVal TableName As String, _
                                                            ByVal InputUnitSize As String) As DataTable

        Dim filteredTable As New DataTable
        Try
            Dim lkp_conditions As New System.Text.StringBuilder

            ' Both clauses are always present. An empty unit size is still compared, so it matches
            ' only rows whose UnitSize is an empty string.
            lkp_conditions.Append("[TableName]='" & TableName & "'")
            lkp_conditions.Append(" AND ([UnitSize]='" & InputUnitSize & "')")

            Dim fullCriteria As String = lkp_conditions.ToString()

            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable

    End Function

    ''' <summary>
    ''' Select filtered parameters for DJ Series
    ''' </summary>
    ''' <param name="dataTable">GRDParametersDataTable</param>
    ''' <param name="TableName">AUI_GRD_Performance.TableName</param>
    ''' <param name="InletDia">Inlet Diameter from User Interface</param>
    ''' <param name="CorePattern">Core Pattern from User Interface</param>
    ''' <returns>Filtered datatable</returns>
    ''' <remarks></remarks>
    Public Shared Function SelectGRDParameters_DJSeries(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                        ByVal TableName As String, _
                                                        ByVal InletDia As String, _
                                                        ByVal CorePattern As String) As DataTable

        ' Both InletDia and Pattern are always added. Pattern uses exact equality here, unlike the
        ' LIKE match in the Circular and Standard selectors.
        Dim filteredTable As New DataTable
        Try
            Dim lkp_conditions As New System.Text.StringBuilder

            lkp_conditions.Append("[TableName]='" & TableName & "'")
            ' The dispatcher fills SearchInletDiameter from InletDiameter just before calling, so
            ' this compares against that converted value.
            lkp_conditions.Append(" AND ([InletDia]='" & InletDia & "')")
            lkp_conditions.Append(" AND ([Pattern]='" & CorePattern & "')")

            Dim fullCriteria As String = lkp_conditions.ToString()
            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    ''' <summary>
    ''' Select filtered parameters for IJ and EJ Series
    ''' </summary>
    ''' <param name="dataTable">GRDParametersDataTable</param>
    ''' <param name="TableName">AUI_GRD_Performance.TableName</param>
    ''' <param name="DrumAngle">Drum Angle from User Interface</param>
    ''' <param name="SpreadAngle">Spread Angle from User Interface</param>
    ''' <param name="JetType">Jet Type from User Interface</param>
    ''' <param name="Height">Drum Height from User Interface</param>
    ''' <param name="Width">Drum Width from User Interface</param>
    ''' <returns>Filtered datatable</returns>
    ''' <remarks></remarks>
    Public Shared Function SelectGRDParameters_IJ_EJ_Series(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                            ByVal TableName As String, _
                                                            ByVal DrumAngle As String, _
                                                            ByVal SpreadAngle As String, _
                                                            ByVal JetType As String, _
                                                            ByVal Height As String, _
                                                            ByVal Width As String) As DataTable
        ' All six clauses are unconditional, so an empty input requires an empty stored value
        ' rather than acting as a wildcard. DrumAngle maps to [DeflAngleCore] and SpreadAngle to
        ' [DeflAngleLvr].
        Dim filteredTable As New DataTable
        Try
            Dim lkp_conditions As New System.Text.StringBuilder

            lkp_conditions.Append("[TableName] = '" & TableName & "'")
            lkp_conditions.Append(" AND ([DeflAngleCore] = '" & DrumAngle & "')")
            lkp_conditions.Append(" AND ([DeflAngleLvr] = '" & SpreadAngle & "')")
            lkp_conditions.Append(" AND ([JetType] = '" & JetType & "')")
            lkp_conditions.Append(" AND ([Height] = '" & Height & "')")
            lkp_conditions.Append(" AND ([Width] = '" & Width & "')")


            Dim fullCriteria As String = lkp_conditions.ToString()

            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    Public Shared Function SelectGRDParameters_ModCore(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                            ByVal TableName As String, _
                                                            ByVal OBDamper As String, _
                                                            ByVal Width As String, _
                                                            ByVal Height As String, _
                                                            ByVal Pattern As String) As DataTable
        ' Width and Height form one optional pair, and Pattern is an optional exact match.
        Dim filteredTable As New DataTable

        Try
            Dim lkp_conditions As New System.Text.StringBuilder

            lkp_conditions.Append("[TableName] = '" & TableName & "'")
            ' OBDamper arrives as text and is inserted unquoted, so it must already read as a
            ' Boolean literal such as "True" for the expression to compare it with the Boolean
            ' column.
            lkp_conditions.Append(" AND ([OBDamper]= " & OBDamper & ")")
            ' Size filtering needs both dimensions: a Width with an empty Height adds neither
            ' clause, so rows of every size come back.
            If (Width <> String.Empty AndAlso Height <> String.Empty) Then
                lkp_conditions.Append(" AND ([Width] = '" & Width & "')")
                lkp_conditions.Append(" AND ([Height] = '" & Height & "')")
            End If

            If (Pattern <> String.Empty) Then
                ' Exact equality, so a partial pattern that would match elsewhere through LIKE
                ' finds nothing here.
                lkp_conditions.Append(" AND ([Pattern]= '" & Pattern & "')")
            End If

            Dim fullCriteria As String = lkp_conditions.ToString()

            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    ''' <summary>
    ''' 	Select filtered parameters for Type 2
    ''' </summary>
    ''' <param name="dataTable">GRDParametersDataTable</param>
    ''' <param name="TableName">AUI_GRD_Performance.TableName</param>
    ''' <param name="SlotWidth">Slot Width from User Interface</param>
    ''' <param name="SlotNumber">Number of Slots from User Interface</param>
    ''' <param name="PlenInletSize">Plenum Inlet Size from User Interface</param>
    ''' <returns>Filtered datatable</returns>
    ''' <remarks>
    '''     This function will be also called for the HEPA Filter Input
    ''' </remarks>
    Public Shared Function SelectGRDParameters_Type2(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                        ByVal TableName As String, _
                                                        ByVal SlotWidth As String, _
                                                        ByVal SlotNumber As Integer, _
                                                        ByVal PlenInletSize As String, _
                                                        ByVal Width As String) As DataTable

        ' Every clause after TableName is optional. An empty string, or a slot count of 0, leaves
        ' that column unconstrained.
        Dim filteredTable As New DataTable
        Try
            Dim lkp_conditions As New System.Text.StringBuilder

            lkp_conditions.Append("[TableName]='" & TableName & "'")
            If SlotWidth <> "" Then
                ' Numeric comparison: the text width is converted and left unquoted, while
                ' PlenInletSize and Width below stay quoted text.
                lkp_conditions.Append(" AND ([SlotWidth] = " & SafeGetDbl(SlotWidth, 0) & ")")
            End If
            If SlotNumber <> 0 Then
                lkp_conditions.Append(" AND ([NbrSlots] = " & SlotNumber & ")")
            End If
            If PlenInletSize <> "" Then
                lkp_conditions.Append(" AND ([PlenInletSize] = '" & PlenInletSize & "')")
            End If
            If Width <> "" Then
                lkp_conditions.Append(" AND ([Width] = '" & Width & "')")
            End If

            Dim fullCriteria As String = lkp_conditions.ToString()

            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable

    End Function

    Public Shared Function SelectGRDParameters_Type5(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                        ByVal TableName As String, _
                                                        ByVal DrumAngle As String, _
                                                        ByVal SpreadAngle As String, _
                                                        ByVal JetType As String, _
                                                        ByVal DrumHeight As String, _
                                                        ByVal DrumWidth As String) As DataTable

        ' Builds the same unconditional six-clause expression as SelectGRDParameters_IJ_EJ_Series,
        ' with DrumHeight and DrumWidth in place of Height and Width.
        Dim filteredTable As New DataTable
        Try
            Dim lkp_conditions As New System.Text.StringBuilder

            lkp_conditions.Append("[TableName] = '" & TableName & "'")
            lkp_conditions.Append(" AND ([DeflAngleCore] = '" & DrumAngle & "')")
            lkp_conditions.Append(" AND ([DeflAngleLvr] = '" & SpreadAngle & "')")
            lkp_conditions.Append(" AND ([JetType] = '" & JetType & "')")
            lkp_conditions.Append(" AND ([Height] = '" & DrumHeight & "')")
            lkp_conditions.Append(" AND ([Width] = '" & DrumWidth & "')")

            Dim fullCriteria As String = lkp_conditions.ToString()

            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    Public Shared Function SelectGRDParameters_Type3(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                     ByVal TableName As String, _
                                                     ByVal IsReturn As Boolean, _
                                                     ByVal OBDamper As Boolean, _
                                                     ByVal Pattern As String) As DataTable

        Dim filteredTable As New DataTable
        Try
            Dim lkp_conditions As New System.Text.StringBuilder

            ' Return side and damper are always constrained, and Pattern is an optional contains
            ' match. The dispatcher passes FacePattern here.
            lkp_conditions.Append("[TableName]='" & TableName & "'")
            lkp_conditions.Append(" AND ([Return]=" & IsReturn & ")")
            lkp_conditions.Append(" AND ([OBDamper]=" & OBDamper & ")")
            If Pattern <> "" Then
                lkp_conditions.Append(" AND ([Pattern] LIKE '%" & Pattern & "%')")
            End If

            Dim fullCriteria As String = lkp_conditions.ToString()

            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    Public Shared Function SelectGRDParameters_Type4(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                     ByVal TableName As String, _
                                                     ByVal IsReturn As Boolean, _
                                                     ByVal OBDamper As Boolean, _
                                                     ByVal Mesh As String, _
                                                     ByVal FacePattern As String) As DataTable

        ' Like Type3, but adds an exact Mesh match, and matches FacePattern against [Pattern] with
        ' = rather than LIKE.
        Dim filteredTable As New DataTable
        Try
            Dim lkp_conditions As New System.Text.StringBuilder

            lkp_conditions.Append("[TableName]='" & TableName & "'")
            lkp_conditions.Append(" AND ([Return]=" & IsReturn & ")")
            lkp_conditions.Append(" AND ([OBDamper]=" & OBDamper & ")")
            If Mesh <> "" Then
                lkp_conditions.Append(" AND ([Mesh] = '" & Mesh & "')")
            End If
            If FacePattern <> "" Then
                lkp_conditions.Append(" AND ([Pattern] ='" & FacePattern & "')")
            End If

            Dim fullCriteria As String = lkp_conditions.ToString()

            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    Public Shared Function SelectGRDParameters_Circular(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                        ByVal TableName As String, _
                                                        ByVal InletDia As String, _
                                                        ByVal OBDamper As Boolean, _
                                                        ByVal Pattern As String) As DataTable

        ' Always constrains TableName and OBDamper; the inlet diameter and contains-match pattern
        ' apply only when supplied.
        Dim filteredTable As New DataTable
        Try
            Dim lkp_conditions As New System.Text.StringBuilder

            lkp_conditions.Append("[TableName]='" & TableName & "'")
            lkp_conditions.Append(" AND ([OBDamper]=" & OBDamper & ")")
            If InletDia <> "" Then
                lkp_conditions.Append(" AND ([InletDia]='" & InletDia & "')")
            End If
            If Pattern <> "" Then
                lkp_conditions.Append(" AND ([Pattern] LIKE '%" & Pattern & "%')")
            End If

            Dim fullCriteria As String = lkp_conditions.ToString()

            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    Public Shared Function SelectGRDParameters_Laminar(ByVal dataTable As GRDDataSet.GRDParametersDataTable, _
                                                       ByVal inputs As GRDCalculationInputs) As DataTable

        ' The builder is declared outside the Try, but only statements inside it can reach
        ' HandleException.
        Dim filteredTable As New DataTable
        Dim lkp_conditions As New System.Text.StringBuilder

        Try
            lkp_conditions.Append("[TableName]='" & inputs.PerformanceTableName & "'")
            ' DuctSize, Width and Height are always included, so all three must be set for typical
            ' rows to match. HEPA is the only optional filter.
            lkp_conditions.Append(" AND ([DuctSize] ='" & inputs.DuctSize & "')")
            lkp_conditions.Append(" AND ([Width] ='" & inputs.Width & "')")
            lkp_conditions.Append(" AND ([Height] ='" & inputs.Height & "')")
            If inputs.HEPA <> String.Empty Then
                lkp_conditions.Append(" AND ([HEPA] ='" & inputs.HEPA & "')")
            End If

            Dim fullCriteria As String = lkp_conditions.ToString()

            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    Public Shared Function SelectInsertionLossParameters(ByVal dataTable As GRDDataSet.SL_InsertionLossDataTable, _
                                               ByVal Model As String, _
                                               ByVal Length As String, _
                                               ByVal Flow As String, _
                                               ByVal Capacity As Integer) As DataTable

        ' Selects insertion-loss rows by model and length. Flow is a contains match, so "Sup"
        ' would match any Flow containing it.
        Dim filteredTable As New DataTable

        Try
            Dim fullCriteria As New System.Text.StringBuilder
            fullCriteria.Append("[Model] = '" & Model & "'")
            fullCriteria.Append(" AND ([Length] = '" & Length & "')")
            fullCriteria.Append(" AND ([Flow] LIKE '%" & Flow & "%')")
            ' A capacity of 0 or below means "any capacity" and adds no clause; a positive value
            ' is compared numerically.
            If Capacity > 0 Then
                fullCriteria.Append(" AND ([Capacity] = " & Capacity & ")")
            End If

            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria.ToString, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    Public Shared Function SelectStaticPressureParameters(ByVal dataTable As GRDDataSet.SL_StaticPressureDataTable, _
                                                          ByVal Model As String, _
                                                          ByVal Length As String, _
                                                          ByVal Capacity As Integer) As DataTable

        ' Uses the same model, length and capacity rules as the insertion-loss selector, without
        ' the Flow filter.
        Dim filteredTable As New DataTable

        Try
            Dim fullCriteria As New System.Text.StringBuilder
            fullCriteria.Append("[Model] = '" & Model & "'")
            fullCriteria.Append(" AND ([Length] = '" & Length & "')")
            If Capacity > 0 Then
                fullCriteria.Append(" AND ([Capacity] = " & Capacity & ")")
            End If
            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria.ToString, "", False)

        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    Public Shared Function SelectSelfNoiseParameters(ByVal dataTable As GRDDataSet.SL_SelfNoiseDataTable, _
                                            ByVal Model As String, _
                                            ByVal Capacity As Integer) As DataTable

        ' Selects by model only, narrowing by capacity when it is positive.
        Dim filteredTable As New DataTable

        Try
            Dim fullCriteria As New System.Text.StringBuilder

            fullCriteria.Append("[Model] = '" & Model & "'")

            If Capacity > 0 Then
                fullCriteria.Append(" AND ([Capacity] = " & Capacity & ")")
            End If
            filteredTable = FilterAndCopyToTable(dataTable, "", fullCriteria.ToString, "", False)


        Catch ex As Exception
            HandleException(ex, False, True, "")
        End Try

        Return filteredTable
    End Function

    ''' <summary>
    ''' Get table of HWC rows.
    ''' </summary>
    ''' <param name="iModelID">ID of model.</param>
    ''' <returns>DataTable.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetHWCRowsTable(ByVal iModelID As Integer) As DataTable
        ' Queries the program database directly rather than an in-memory table. It returns Code
        ' and Description for the rows linked to the model, ordered by [Order].
        Dim dtl_SL_HWCRows As New DataTable

        ' The Using block disposes the connection even if Fill fails. OleDbDataAdapter.Fill opens
        ' a closed connection itself and closes it again, so no explicit Open is needed.
        Using olebcn As New OleDbConnection(My.Settings.ProgramDataConnectionString)
            Dim commandtext As New System.Text.StringBuilder

            commandtext.Append("SELECT [TU_HWCRows].[Code] AS Code, [TU_HWCRows].[Description] AS Description FROM [TU_HWCRows]")
            commandtext.Append(" INNER JOIN [TU_HWCRowsJoin] ON [TU_HWCRows].[ID] = [TU_HWCRowsJoin].[coilrow_id]")
            ' The integer model id is appended as a number. NOT [cooling] keeps only rows where
            ' that unqualified flag column is false.
            commandtext.Append(" WHERE ([TU_HWCRowsJoin].[model_id] =" & iModelID & ") AND NOT [cooling]")
            commandtext.Append(" ORDER BY [TU_HWCRows].[Order]")

            Try
                Dim oleDA_HWCRows As New OleDbDataAdapter(commandtext.ToString(), olebcn)
                oleDA_HWCRows.Fill(dtl_SL_HWCRows)
            Catch ex As Exception
                HandleException(ex, False, True, "")
                ' On failure any rows already loaded are removed and the removal committed, so the
                ' caller receives an empty, unchanged table.
                dtl_SL_HWCRows.Clear()
                dtl_SL_HWCRows.AcceptChanges()
            End Try

        End Using
        Return dtl_SL_HWCRows
    End Function

    ''' <summary>
    ''' Returns inlet-size rows joined to their unit-size and inlet-size descriptions, for one model
    ''' or for all models when ModelCode is empty.
    ''' </summary>
    Public Shared Function GetInletSizeTable(ByVal ModelCode As String, ByVal IsMetric As Boolean) As DataTable
        Dim filteredTable As New DataTable
        ' The flag is written into the SQL as the literal True or False, so every returned row
        ' carries the same IsMetric value as a constant column.
        Dim strMetric As String = "False"
        If (IsMetric) Then strMetric = "True"

        Dim sqlstring As New System.Text.StringBuilder
        sqlstring.Append("SELECT " & strMetric & " As [IsMetric], [TUInletSize].ModelCode, [TUInletSize].CasingSize,")
        sqlstring.Append(" [TUInletSize].UnitSizeID, [TUUnitSizeList].Description As UnitSizeDesc,")
        sqlstring.Append(" [TUUnitSizeList].[IntCode] AS UnitSizeCode, [TUUnitSizeList].[TextCode] AS UnitSize,")
        sqlstring.Append(" [TUInletSize].InletSizeID, [TUInletSizeList].Description AS InletSize, [TUInletSize].FanMotorType,")
        sqlstring.Append(" [TUInletSizeList].[Order]")
        sqlstring.Append(" FROM  (TUInletSize")
        ' LEFT OUTER JOIN keeps inlet rows that have no unit-size entry, whose UnitSize columns
        ' come back null. The INNER JOIN drops rows with no matching inlet-size list entry.
        sqlstring.Append(" LEFT OUTER JOIN [TUUnitSizeList] ON [TUInletSize].[UnitSizeID] = [TUUnitSizeList].[UnitSizeID])")
        sqlstring.Append(" INNER JOIN [TUInletSizeList] ON [TUInletSize].[InletSizeID] = [TUInletSizeList].[InletSizeID]")

        ' A null or empty ModelCode adds no WHERE clause, so rows for every model are returned.
        If Not String.IsNullOrEmpty(ModelCode) Then
            ' OleDb binds ? placeholders by position, so the single placeholder here takes the one
            ' parameter added below.
            sqlstring.Append(" WHERE [ModelCode] = ?")
        End If
        ' Ordering by model, fan motor type and casing size groups the rows before the unit-size
        ' and inlet-size display order is applied.
        sqlstring.Append(" ORDER BY [TUInletSize].ModelCode,[TUInletSize].FanMotorType, [TUInletSize].CasingSize,")
        sqlstring.Append(" [TUUnitSizeList].[Order],[TUInletSizeList].[Order]")

        Using oleBcn As New OleDbConnection(My.Settings.ProgramDataConnectionString)
            Try
                Dim CommandText As New System.Text.StringBuilder
                Dim OleDa As New OleDbDataAdapter(sqlstring.ToString, oleBcn)
                If Not String.IsNullOrEmpty(ModelCode) Then
                    ' The name "@ModelCode" is ignored for positional binding. The parameter is
                    ' added under the same condition as the placeholder, so the two stay paired.
                    OleDa.SelectCommand.Parameters.AddWithValue("@ModelCode", ModelCode)
                End If
                OleDa.Fill(filteredTable)
            Catch ex As Exception
                HandleException(ex, False, True, "")
                ' As in GetHWCRowsTable, a failed query returns an empty table with no pending
                ' changes rather than throwing.
                filteredTable.Clear()
                filteredTable.AcceptChanges()
            End Try

        End Using

        Return filteredTable
    End Function
End Class
