' Keeps the dependent selection lists of the performance view model consistent when one input
' changes. Most handlers narrow another combo box by resetting the RowFilter on the DataView
' behind its items, then restore the earlier selection or fall back to the first row. Slot,
' ceiling type and drum louver handlers work out the allowed values from GRDDataSet tables; the
' drum louver path rebuilds the width and height combos from cached copies of their source tables.
' The ADPI group first sets DisableADPIForModel from model, application, core pattern and jet
' type, then SetupADPIPanel fills or clears the panel fields, so that flag must be set first.
Imports System.ComponentModel
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Linq

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase

#Region "Class level declarations"

#End Region

    ''' <summary>
    ''' Direction 2 gets whatever slots direction 1 leaves over, but only while its text box is
    ''' enabled. For example, SlotNumber "6" and SlotsDir1 "2" give SlotsDir2 "4".
    ''' </summary>
    Private Sub HandleSlotsDirection1Changed()
        If txtSlotsDir2 IsNot Nothing AndAlso txtSlotsDir2.IsEnabled Then
            Dim nSlots As Integer = Globals.SafeGetInt(SlotNumber, 0)
            Dim nSlotsDirection1 As Integer = Globals.SafeGetInt(SlotsDir1, 0)
            ' Non-numeric text counts as 0 here. So a zero, blank or too-large direction 1 value,
            ' such as "8" of 6 slots, falls to the branch below.
            If nSlots > 0 AndAlso nSlotsDirection1 > 0 AndAlso nSlotsDirection1 <= nSlots Then
                Dim iSlotsDirection2 As Integer = nSlots - nSlotsDirection1
                SlotsDir2 = iSlotsDirection2.ToString()
            ElseIf nSlots > 0 Then
                SlotsDir2 = "0"
            End If
        End If
    End Sub

    Private Sub AdjustInletDiameterByFaceSize()
        'PG 1212 inlet diameter has different listing selection than PG 2424
        If setInletDiameterModels.Count = 0 Then
            setInletDiameterModels.Add("PG")
            setInletDiameterModels.Add("E")
            setInletDiameterModels.Add("EP")
            setInletDiameterModels.Add("Z")
            setInletDiameterModels.Add("ZP")
        End If
        ' Only the models in the set get their inlet list narrowed; for any other model the combo
        ' keeps its current filter.
        If cboInletDiameter IsNot Nothing AndAlso setInletDiameterModels.Contains(Me.FloModel) Then
            If Me.FaceSize = "1212" Then
                Dim strPreSelect As String = ""

                ' The current value is captured before the filter changes, because refiltering can
                ' drop or move the selected row.
                If cboInletDiameter.SelectedIndex >= 0 Then
                    strPreSelect = cboInletDiameter.SelectedValue
                End If

                'TFS 4858 - Core Volume Above 400 CFM/LF
                'Description inlet diameters <= 6" for 1212 size
                If cboInletDiameter.Items.Count > 0 Then
                    ' All items share one DataView, so filtering it through the first item narrows
                    ' the whole list. Codes are compared as strings.
                    DirectCast(cboInletDiameter.Items(0).DataView, DataView).RowFilter = "Code<'10'"
                    If strPreSelect <> "" Then
                        cboInletDiameter.SelectedValue = strPreSelect
                        ' A remembered value that the new filter removed leaves SelectedValue as
                        ' Nothing, so the first remaining row is chosen instead.
                        If cboInletDiameter.SelectedValue Is Nothing Then
                            cboInletDiameter.SelectedIndex = 0
                        End If
                    Else
                        cboInletDiameter.SelectedIndex = 0
                    End If
                End If
            Else
                Dim strPreSelect As String = ""

                If cboInletDiameter.SelectedIndex >= 0 Then
                    strPreSelect = cboInletDiameter.SelectedValue
                End If

                If cboInletDiameter.Items.Count > 0 Then
                    Dim dv As DataView = DirectCast(cboInletDiameter.Items(0).DataView, DataView)
                    ' Outside this face size, only PG drops its lowest codes; the other models in
                    ' the set get the full list back.
                    If Me.FloModel = "PG" Then
                        dv.RowFilter = "Code>'05'"
                    Else
                        dv.RowFilter = ""
                    End If
                    If strPreSelect <> "" Then
                        cboInletDiameter.SelectedValue = strPreSelect
                        If cboInletDiameter.SelectedValue Is Nothing Then
                            cboInletDiameter.SelectedIndex = 0
                        End If
                    Else
                        cboInletDiameter.SelectedIndex = 0
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub AdjustFaceDropByFaceSize()
        ' Only PG is handled. The code reads Items(0) without checking the count, so the combo
        ' must already hold items.
        If Me.FloModel = "PG" AndAlso cboFaceDrop IsNot Nothing Then
            Dim strPreSelect As String = ""

            If cboFaceDrop.SelectedIndex >= 0 Then
                strPreSelect = cboFaceDrop.SelectedValue
            End If
            ' Face drop dimension for 1212 size is not listed
            If Me.FaceSize = "1212" Then
                DirectCast(cboFaceDrop.Items(0).DataView, DataView).RowFilter = ""
            ElseIf Me.FaceSize = "2424" Then
                DirectCast(cboFaceDrop.Items(0).DataView, DataView).RowFilter = "Code = '0.13'"
            End If

            If strPreSelect <> "" Then
                cboFaceDrop.SelectedValue = strPreSelect
                If cboFaceDrop.SelectedValue Is Nothing Then
                    cboFaceDrop.SelectedIndex = 0
                End If
            Else
                cboFaceDrop.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' The slot number list is capped at the highest SlotNumber defined for the current model,
    ''' ceiling type and slot width. If no row matches, the maximum stays 0 and the list is left
    ''' unfiltered as it was.
    ''' </summary>
    Private Sub UpdateSlotNumbers()
        If cboCeilingType IsNot Nothing AndAlso cboSlotWidth IsNot Nothing AndAlso cboSlotNumber IsNot Nothing Then
            Dim dt As New DataTable
            Dim iMaxSlotNumber As Integer = 0
            Dim sbFilter As New Text.StringBuilder

            ' Property values are joined directly into the filter text inside single quotes.
            sbFilter.Append("[ModelCode] ='" & Me.FloModel & "'")
            sbFilter.Append(" AND [BorderType] ='" & Me.CeilingType & "'")
            sbFilter.Append(" AND [SlotWidth] ='" & Me.SlotWidth & "'")
            'get max slotnumber filtered by modelcode, bordertype and slotwidth
            dt = Globals.FilterAndCopyToTable(Me.GRDDataSet.SlotNumber, "", sbFilter.ToString, "", False)
            If dt.Rows.Count > 0 Then
                ' Compute returns the largest SlotNumber among the copied rows; for example, rows
                ' with 2, 4 and 6 give 6.
                iMaxSlotNumber = CInt(dt.Compute("max([SlotNumber])", String.Empty))
            End If

            If iMaxSlotNumber > 0 AndAlso cboSlotNumber.Items.Count > 0 Then
                'repopulate slotnumber dataview associated to cboSlotNumber
                Dim dv As DataView = DirectCast(cboSlotNumber.Items(0).DataView, DataView)
                Dim oldFilter As String = dv.RowFilter
                ' The filter compares Code as text against the maximum, for example "[Code] <=
                ' '6'".
                Dim strFind As String = "[Code] <= '" & iMaxSlotNumber & "'"
                ' The filter is assigned only when it differs, which avoids refreshing the view
                ' when nothing changed.
                If oldFilter <> strFind Then
                    dv.RowFilter = strFind
                End If
            End If
        End If
    End Sub

    Private Sub HandleCeilingTypeChanged()
        UpdateSlotNumbers()
    End Sub

    ''' <summary>
    ''' Ceiling types are narrowed first, so that the slot number update reads the ceiling type that
    ''' remains valid for the new width.
    ''' </summary>
    Private Sub HandleSlotWidthChanged()
        UpdateCeilingTypes()
        UpdateSlotNumbers()
    End Sub

    ''' <summary>
    ''' Narrows the ceiling type list to the BorderType values that appear in the SlotNumber table
    ''' for the current model and slot width.
    ''' </summary>
    Private Sub UpdateCeilingTypes()
        If cboCeilingType IsNot Nothing AndAlso cboSlotWidth IsNot Nothing AndAlso cboSlotNumber IsNot Nothing AndAlso cboCeilingType.Items.Count > 0 Then
            Dim dt As New DataTable
            Dim sbFilter As New Text.StringBuilder

            sbFilter.Append("[ModelCode] ='" & Me.FloModel & "'")
            sbFilter.Append(" AND [SlotWidth] ='" & Me.SlotWidth & "'")
            ' The copy is keyed on the BorderType column, and each of its rows supplies one
            ' allowed code.
            dt = Globals.FilterAndCopyToTable(Me.GRDDataSet.SlotNumber, "BorderType", sbFilter.ToString, "", True)
            If dt.Rows.Count > 0 Then
                Dim dv As DataView = DirectCast(cboCeilingType.Items(0).DataView, DataView)
                Dim sOldFilter As String = dv.RowFilter

                Dim sNewFilter As String = sOldFilter

                Dim listBorderTypes As New List(Of String)()
                For Each [row] In dt.Rows
                    listBorderTypes.Add("'" & [row]("BorderType") & "'")
                Next

                If listBorderTypes.Count > 0 Then
                    Dim bordrtypes As String = String.Join(",", listBorderTypes)
                    ' For example, border types A and B give "[Code] IN ('A','B')".
                    sNewFilter = "[Code] IN (" & bordrtypes & ")"
                End If

                If sOldFilter <> sNewFilter Then
                    dv.RowFilter = sNewFilter
                End If

                ' When the filter removes the selected ceiling type, the first allowed one is
                ' selected.
                If cboCeilingType.SelectedValue Is Nothing Then
                    cboCeilingType.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    Private Sub HandleDeflectionTypeChanged()
        'Select deflector angles for linear bar lovers
        If Me.ModelType = "LINEAR BAR" AndAlso cboDeflectionType IsNot Nothing AndAlso cboDeflAngleLvr IsNot Nothing AndAlso cboDeflectionType.Items.Count > 0 AndAlso cboDeflAngleLvr.Items.Count > 0 Then
            Dim dv As DataView = DirectCast(cboDeflAngleLvr.Items(0).DataView, DataView)
            Dim sOldFilter As String = dv.RowFilter

            Dim sNewFilter As String
            ' DeflType "1" restricts the angle list to code 0; any other type restores the full
            ' list.
            If Me.DeflType = "1" Then
                sNewFilter = "Code='0'"
            Else
                sNewFilter = ""
            End If

            If sNewFilter <> sOldFilter Then
                dv.RowFilter = sNewFilter
            End If

            If cboDeflAngleLvr.SelectedValue Is Nothing Then
                cboDeflAngleLvr.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub HandleJetTypeChanged()
        If cboJetType IsNot Nothing AndAlso cboJetType.Items.Count > 0 Then
            ADPI_Changed()
        End If
    End Sub

    Private Sub HandleExtraInputParam1Changed()
        'ADPI is not done for heating and Return version of SV432
        If cboExtraInput IsNot Nothing AndAlso cboExtraInput.Items.Count > 0 AndAlso Not String.IsNullOrEmpty(Me.FloModel) AndAlso Me.FloModel.Contains("SV432") AndAlso Me.UnitApplication = "SUPPLY" Then
            If cboCorePattern IsNot Nothing AndAlso cboCorePattern.Items.Count > 0 AndAlso Not String.IsNullOrEmpty(Me.ExtraInputParam1) Then
                Dim dv As DataView = DirectCast(cboCorePattern.Items(0).DataView, DataView)
                Dim sOldFilter As String = dv.RowFilter

                Dim sNewFilter As String = ""
                ' "SG" narrows the core patterns to rows flagged in ExtraField2, while any other
                ' value clears the filter.
                If Me.ExtraInputParam1 = "SG" Then
                    'JIRA PRWA -1709 Export Model designation is incorrect during export of SV432-V12-4W-SG.
                    'The filter issue (for DropDownComboBenavioralBehavior) with "in (, )" clause does not work since it's incorrectly filtering.
                    'So another field filter is used instead.
                    sNewFilter = "[ExtraField2] ='1'"
                Else
                    sNewFilter = ""
                End If

                If sNewFilter <> sOldFilter Then
                    dv.RowFilter = sNewFilter
                End If

                If cboCorePattern.SelectedValue Is Nothing Then
                    cboCorePattern.SelectedIndex = 0
                End If
            End If

            ' ADPI availability depends on ExtraInputParam1 for SV432, so the panel is recomputed
            ' after every change here.
            ADPI_Changed()
        End If
    End Sub

    ''' <summary>
    ''' Clamps InletDiameter up to the MinDuctDiameter of the selected height row. For example, a
    ''' minimum of 10 and an inlet of "8" make the inlet "10".
    ''' </summary>
    Private Sub UpdateDuctDiameterFromDrumDiameter()
        If cboHeight IsNot Nothing AndAlso cboHeight.Items.Count > 0 AndAlso cboHeight.SelectedIndex <> -1 Then
            ' The minimum is stored in the dMinDuctDiameter field, so other members can read it
            ' after this call.
            dMinDuctDiameter = Globals.SafeGetInt(cboHeight.SelectedItem("MinDuctDiameter"), 0)
            Dim dDuctDiameterSelected As Double = Globals.SafeGetInt(Me.InletDiameter, 0)
            If dDuctDiameterSelected < dMinDuctDiameter Then
                dDuctDiameterSelected = dMinDuctDiameter
                Me.InletDiameter = dDuctDiameterSelected.ToString
            End If
            ' The notification is raised even when the value did not change, so bindings re-read
            ' InletDiameter.
            RaisePropertyChanged("InletDiameter")
        End If
    End Sub

    ''' <summary>
    ''' The selected louver size sets a maximum duct size that limits both the width and the height
    ''' lists to at most eight selectable rows.
    ''' </summary>
    Private Sub HandleDrumLouverSizeChanged()
        '1 Repopulate Width of drum louver based on drum lover drum diameter 
        '2 Repopulate system height of drum louver based on drum lover inlet diameter 
        If cboDrumLvrSize IsNot Nothing AndAlso cboDrumLvrSize.Items.Count > 0 AndAlso cboDrumLvrSize.SelectedIndex >= 0 Then
            Dim dv As DataView
            Dim sOldFilter As String
            Dim sNewFilter As String
            Dim sSortOrder As String = "[OptionOrder] DESC"
            Dim d_max_duct_size As Double
            Dim i_max_option As Integer = 8

            d_max_duct_size = Globals.SafeGetInt(cboDrumLvrSize.SelectedItem("max_duct_size"), 0)
            ' The filter keeps only rows within the maximum that SelectTopNRows marked as
            ' selectable.
            sNewFilter = "[NumberField1] <=" & d_max_duct_size & " AND [IsSelectable]"
            'Repopulate for drum louver widths
            'if dt is nothing, get initial datatable 
            'If dt is nothing, there is no datasoure for cbo.
            If cboWidth IsNot Nothing Then
                ' The source table is copied from the combo once and cached in dtWidth. Later
                ' calls reuse it, so its IsSelectable flags persist between calls.
                If dtWidth Is Nothing Then
                    dtWidth = ExtractSourceTableFromCbo(cboWidth)
                End If

                dv = Nothing
                If cboWidth.Items.Count > 0 Then
                    dv = DirectCast(cboWidth.Items(0).DataView, DataView)
                    sOldFilter = dv.RowFilter
                    ' The combo is rebuilt only when the filter would change, which keeps the
                    ' current items and selection otherwise.
                    If sNewFilter <> sOldFilter Then
                        SelectTopNRows(dtWidth, d_max_duct_size, sSortOrder, i_max_option)
                        RepopulateAndFilterCombobox(cboWidth, dtWidth, dv, sNewFilter, sSortOrder)
                    End If

                Else
                    ' With no items yet, dv stays Nothing, which tells RepopulateAndFilterCombobox
                    ' to set the display paths.
                    SelectTopNRows(dtWidth, d_max_duct_size, sSortOrder, i_max_option)
                    RepopulateAndFilterCombobox(cboWidth, dtWidth, dv, sNewFilter, sSortOrder)
                End If
            End If

            'Repopulate for drum louver height
            If cboHeight IsNot Nothing AndAlso cboHeight.Items.Count > 0 Then
                ' Same caching as for widths, kept in dtHeight.
                If dtHeight Is Nothing Then
                    dtHeight = ExtractSourceTableFromCbo(cboHeight)
                End If

                dv = Nothing
                If cboHeight.Items.Count > 0 Then
                    dv = DirectCast(cboHeight.Items(0).DataView, DataView)
                    sOldFilter = dv.RowFilter
                    If sNewFilter <> sOldFilter Then
                        SelectTopNRows(dtHeight, d_max_duct_size, sSortOrder, i_max_option)
                        RepopulateAndFilterCombobox(cboHeight, dtHeight, dv, sNewFilter, sSortOrder)
                    End If
                Else
                    SelectTopNRows(dtHeight, d_max_duct_size, sSortOrder, i_max_option)
                    RepopulateAndFilterCombobox(cboHeight, dtHeight, dv, sNewFilter, sSortOrder)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns a detached copy of the rows visible through the combo's view; the copy holds only
    ''' the rows that pass the current filter. Returns Nothing when the combo has no items source.
    ''' </summary>
    Private Function ExtractSourceTableFromCbo(ByVal cbo As ComboBox) As DataTable
        Dim dt As DataTable = Nothing
        If cbo IsNot Nothing AndAlso cbo.ItemsSource IsNot Nothing Then
            dt = CType(CType(cbo.ItemsSource, System.Windows.Data.BindingListCollectionView).SourceCollection, DataView).ToTable
        End If
        Return dt
    End Function

    ''' <summary>
    ''' Marks as selectable only the first topN rows within the limit, in the given sort order, and
    ''' clears the flag on every other row. For example, with topN 8 and ten matching rows, the last
    ''' two in OptionOrder DESC order stay unselectable.
    ''' </summary>
    Private Sub SelectTopNRows(dt As DataTable, searchValue As Integer, sort As String, topN As Integer)
        ''Activate top N rows that match criteria. Unselect others
        If dt IsNot Nothing AndAlso topN > 0 Then
            Dim sFilterH As String = "[NumberField1] <=" & CStr(searchValue)
            Dim foundRows() As DataRow = dt.Select(sFilterH, sort)
            Dim i As Integer

            'Clear all "IsSelectable" 
            For i = 0 To dt.Rows.Count - 1
                dt.Rows(i)("IsSelectable") = False
            Next

            'Activate selectable one in dt
            For i = 0 To foundRows.Length - 1
                ' Rows past topN keep the False set by the loop above.
                If i + 1 <= topN Then
                    foundRows(i)("IsSelectable") = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces the combo's items with a fresh view over dtSource, then applies the filter and sort
    ''' to that view's DataView.
    ''' </summary>
    Private Sub RepopulateAndFilterCombobox(ByRef cbo As ComboBox, ByVal dtSource As DataTable, ByVal dv As DataView, ByVal sNewFilter As String, ByVal sSortOrder As String)
        If dtSource IsNot Nothing AndAlso cbo IsNot Nothing Then
            Dim cvs = New CollectionViewSource()
            cvs.Source = dtSource
            cbo.ItemsSource = cvs.View
            ' With no existing view, the display paths are set. The view behind the new source is
            ' always used. SelectedIndex is always reset to 0, so the earlier selection is not kept.
            If dv Is Nothing Then
                cbo.SelectedValuePath = "Code"
                cbo.DisplayMemberPath = "Description"
            End If
            ' The parameter is reassigned to the DataView behind the new source, so the filter is
            ' applied there and not on the old view.
            dv = CType(CType(cbo.ItemsSource, System.Windows.Data.BindingListCollectionView).SourceCollection, DataView)
            dv.RowFilter = sNewFilter
            dv.Sort = sSortOrder
            cbo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Works out the unit application and the ADPI type from the current model row, then either
    ''' loads installation choices and default values or clears the panel.
    ''' </summary>
    Private Sub SetupADPIPanel()
        Dim sADPIType As String = String.Empty
        If UtilityFunctions.IsValidViewSource(Me.ModelViewSource, True) Then
            ' A loaded code of "R" or "S" overrides the model's own Application value; any other
            ' non-empty code leaves UnitApplication unchanged.
            If String.IsNullOrEmpty(Me.LoadedApplication) Then
                Me.UnitApplication = Globals.SafeGet(Me.ModelViewSource.View.CurrentItem("Application"), "")
            Else
                If Me.LoadedApplication = "R" Then
                    Me.UnitApplication = "RETURN"
                ElseIf Me.LoadedApplication = "S" Then
                    Me.UnitApplication = "SUPPLY"
                End If
            End If
            ' Raised after UnitApplication is set, so the ADPIEnabled read below and any bindings
            ' see the new application.
            RaisePropertyChanged("ADPIEnabled")

            sADPIType = Globals.SafeGet(Me.ModelViewSource.View.CurrentItem("ADPIType"), "")
        End If

        If Me.ADPIEnabled Then
            If sADPIType <> String.Empty Then
                Me.ADPIType = sADPIType
            Else
                ' A model with no ADPIType falls back to type "0".
                Me.ADPIType = "0"
            End If

            Dim sFilter As String = String.Format("[ADPIType] = '{0}' AND [Mode] = 'Heating'", Me.ADPIType)
            ' Installations come from the heating rows of the selected ADPI type and are then
            ' narrowed to the ones linked to this model.
            Dim dt As DataTable = Globals.FilterAndCopyToTable(Me.GRDDataSet.ADPIParameters, "InstallationID,InstallDesc", sFilter, "", True)
            RemoveInstallationsBasedonModel(dt)
            Me.InstallationViewSource = New CollectionViewSource()
            Me.InstallationViewSource.Source = dt
            ' The first installation becomes current.
            Me.InstallationViewSource.View.MoveCurrentToFirst()

            Me.CharLength1 = "20"
            Me.CharLength2 = "20"
            Me.CeilingHeight = "9"
            Me.CoolModeChecked = False
            Me.HeatModeChecked = False
            ' Load values start from the current project's defaults, while the lengths and ceiling
            ' height use fixed starting values.
            Me.CoolingLoad = Convert.ToString(Globals.gCurrentProject.Defaults.CoolLoad)
            Me.HeatingLoad = Convert.ToString(Globals.gCurrentProject.Defaults.HeatLoad)
        Else
            ClearADPIFields()
        End If

    End Sub

    ''' <summary>
    ''' Deletes installation rows whose InstallationID has no ADPIModels row for the current model
    ''' and ADPI type. When the model has no such rows at all, the table is left unchanged.
    ''' </summary>
    Private Sub RemoveInstallationsBasedonModel(ByRef dtInstallation As DataTable)
        If UtilityFunctions.IsValidViewSource(Me.ModelViewSource, True) Then
            Dim iModelID As Integer = Globals.SafeGetInt(Me.ModelViewSource.View.CurrentItem("ID"), 0)
            Dim sADPIModelFilter As String = String.Format("[ModelID] = {0} AND [ADPIType] = '{1}'", iModelID, Me.ADPIType)
            Dim drsADPIModels() As DataRow = UtilityFunctions.SafeGetRows(Me.GRDDataSet.ADPIModels, sADPIModelFilter)
            If drsADPIModels.Length > 0 Then
                ' The loop runs backwards so that deleting a row does not shift the indices still
                ' to be visited.
                For i As Integer = dtInstallation.Rows.Count - 1 To 0 Step -1
                    Dim drCurrent As DataRow
                    drCurrent = dtInstallation.Rows(i)
                    'Boolean flag defaulted to false
                    Dim isRecordExist As Boolean = False

                    ' Each installation is compared with every matching model row; one ID match is
                    ' enough to keep it.
                    For Each adPIMatch As DataRow In drsADPIModels
                        If Globals.SafeGetInt(dtInstallation.Rows(i)("InstallationID"), 0) = Globals.SafeGetInt(adPIMatch("InstallationID"), 0) Then
                            isRecordExist = True
                        End If
                    Next
                    If Not isRecordExist Then
                        'remove extra records
                        drCurrent.Delete()
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives the panel an empty installation source and blanks every input, so no stale values
    ''' remain when ADPI is unavailable.
    ''' </summary>
    Private Sub ClearADPIFields()
        Me.InstallationViewSource = New CollectionViewSource()
        Me.CharLength1 = ""
        Me.CharLength2 = ""
        Me.CeilingHeight = ""
        Me.CoolModeChecked = False
        Me.HeatModeChecked = False
        Me.CoolingLoad = ""
        Me.HeatingLoad = ""
    End Sub

    ''' <summary>
    ''' The flag is reset first, so only the cases below disable ADPI; every return application
    ''' leaves it False.
    ''' </summary>
    Private Sub SetADPIBasedOnModel()
        Me.DisableADPIForModel = False
        If Me.UnitApplication = "SUPPLY" AndAlso Not String.IsNullOrEmpty(Me.FloModel) Then
            If Me.FloModel.Contains("SV432") Then
                If Me.ExtraInputParam1 = "SG" Then
                    'ADPI for heating[SG] for SV432 is not done
                    Me.DisableADPIForModel = True
                End If
            ElseIf Me.ModelType = "LINEAR BAR" Then
                If Me.CorePattern = "HSWALL" AndAlso Me.JetType = "F" Then
                    Me.DisableADPIForModel = True
                End If
            ElseIf Me.ModelType = "CIRCULAR" Then
                ' C24 and C27 keep ADPI only with core pattern "H" and jet type "S"; any other
                ' pairing disables it.
                If (Me.FloModel = "C24" OrElse Me.FloModel = "C27") AndAlso (Me.CorePattern <> "H" OrElse Me.JetType <> "S") Then
                    Me.DisableADPIForModel = True
                End If
            End If

        End If
    End Sub

    Private Sub ADPI_Changed()
        '2019/Dec/04 - PRWA -2234 - Cannot select DakotaArc as a discharge configuration for circular louvers 
        '2019/Nov/12 - PRWA-2196 - Remove the Discharge Patterns by Model type.

        SetADPIBasedOnModel()
        ' The disable flag is computed before the panel is set up, because GetADPIEnabled reads
        ' DisableADPIForModel.
        SetupADPIPanel()

    End Sub

    ''' <summary>
    ''' True only for a valid model row with a supply application, an ADPI type and no disable flag.
    ''' Anything else, including an invalid view source, gives False.
    ''' </summary>
    Private Function GetADPIEnabled() As Boolean
        Dim blnResult As Boolean = False

        If UtilityFunctions.IsValidViewSource(Me.ModelViewSource, True) AndAlso Me.UnitApplication = "SUPPLY" Then
            Dim sADPIType As String = Globals.SafeGet(Me.ModelViewSource.View.CurrentItem("ADPIType"), "")

            If Me.DisableADPIForModel OrElse String.IsNullOrEmpty(sADPIType) Then
                blnResult = False
            Else
                blnResult = True
            End If
        End If

        Return blnResult
    End Function

    Private Sub DisableADPIPanel()
        ' Both toggles set the flag directly and rebuild the panel, skipping the model-based rules
        ' in SetADPIBasedOnModel.
        Me.DisableADPIForModel = True
        SetupADPIPanel()
    End Sub

    Private Sub EnableADPIPanel()
        Me.DisableADPIForModel = False
        SetupADPIPanel()
    End Sub


End Class
