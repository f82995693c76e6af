' Connects product-selection combo boxes to handlers that keep the dependent inputs consistent
' when one selection changes. AddDefaultCboEventHandlers runs as each combo is created: it stores
' the combo in a field by its upper-case bound property name and hooks SelectionChanged. The
' handlers branch on FloModel and ModelType, then copy indices between width and height, clamp the
' inlet diameter, or narrow other combos. They narrow a combo by setting RowFilter on the DataView
' behind its items, and assign the filter only when it differs. Handlers check their combo fields
' for Nothing, because a combo may not have been created yet.
Imports System.Windows.Forms.DataVisualization
Imports System.Net.Mail
Imports SpreadsheetGear
Imports SpreadsheetGear.Drawing
Imports SpreadsheetGear.Windows.Controls
Imports GalaSoft.MvvmLight.Command
Imports GalaSoft.MvvmLight.Messaging
Imports System.Math
Imports System.ComponentModel
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Drawing.Imaging

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo, IScheduleItem, IMessageReceiver

#Region "Combobox Event Handlers"
    ''' <summary>
    ''' Maps a bound property name to its combo field and change handler. DUCTSIZE, PLENINLETSIZE
    ''' and TEMPDIFF get no handler; they are only stored so other handlers can filter them. The
    ''' parameterless handlers can be attached to SelectionChanged through Visual Basic's relaxed
    ''' delegate conversion.
    ''' </summary>
    Private Sub AddDefaultCboEventHandlers(ByVal cbo As ComboBox, ByVal sBoundPropertyUC As String, ByVal sLabelText As String, ByVal sp2 As StackPanel)
        Select Case sBoundPropertyUC
            Case "ATTPLENUM"
                AddHandler cbo.SelectionChanged, AddressOf HandleAttachedPlenumChanged
                cboAttPlenum = cbo
            Case "CEILINGTYPE"
                AddHandler cbo.SelectionChanged, AddressOf HandleCeilingTypeChanged
                cboCeilingType = cbo
            Case "COREPATTERN"
                AddHandler cbo.SelectionChanged, AddressOf HandleCorePatternChanged
                cboCorePattern = cbo

            Case "DUCTSIZE"
                cboDuctSize = cbo

            Case "EXTRAINPUTPARAM1"

                ' A combo whose label contains FACE DROP is stored as the face-drop combo and gets
                ' no handler. Any other EXTRAINPUTPARAM1 combo becomes the extra-input combo.
                If sLabelText.ToUpper.Contains("FACE DROP") Then
                    cboFaceDrop = cbo
                Else
                    AddHandler cbo.SelectionChanged, AddressOf HandleExtraInputParam1Changed
                    cboExtraInput = cbo
                End If
                ' In both branches the enclosing panel is kept, so HandleFaceSizeChanged can show
                ' or hide it for the 3PD face size.
                ExtraInput1StackPanel = sp2


            Case "FACESIZE"
                AddHandler cbo.SelectionChanged, AddressOf HandleFaceSizeChanged
                cboFaceSize = cbo
            Case "HEIGHT"
                AddHandler cbo.SelectionChanged, AddressOf HandleHeightChanged
                cboHeight = cbo

            Case "INLETDIAMETER"
                AddHandler cbo.SelectionChanged, AddressOf HandleInletDiameterChanged
                cboInletDiameter = cbo

                ' Runs once at registration, so the inlet diameter is clamped against the current
                ' width, height and core pattern before any user change.
                HandleInletDiameterChanged()

            Case "JETTYPE"
                AddHandler cbo.SelectionChanged, AddressOf HandleJetTypeChanged
                cboJetType = cbo
            Case "PLENINLETSIZE"
                cboPlenumInletSize = cbo
            Case "SLOTSDIR1"
                AddHandler cbo.SelectionChanged, AddressOf HandleSlotsDirection1Changed
                cboSlotsDir1 = cbo
            Case "SLOTNUMBER"
                AddHandler cbo.SelectionChanged, AddressOf HandleSlotNumberChanged
                cboSlotNumber = cbo
            Case "SLOTWIDTH"
                AddHandler cbo.SelectionChanged, AddressOf HandleSlotWidthChanged
                cboSlotWidth = cbo
            Case "TEMPDIFF"
                cboTempDifference = cbo
            Case "WIDTH"
                AddHandler cbo.SelectionChanged, AddressOf HandleWidthChanged
                cboWidth = cbo
        End Select

    End Sub


    ''' <summary>
    ''' Reacts to a core-pattern change. D and HPX force square sizes and an adapter-bounded inlet,
    ''' SV432 models only force square sizes, and supply units of the linear slot, linear bar and
    ''' circular types refresh their dependent combos.
    ''' </summary>
    Private Sub HandleCorePatternChanged()
        If Not cboCorePattern Is Nothing AndAlso cboCorePattern.Items.Count > 0 AndAlso Not String.IsNullOrEmpty(FloModel) Then
            If FloModel = "D" OrElse FloModel = "HPX" Then
                If GetDataValueFromCombo(cboCorePattern, "ExtraField1") = "SQUARE" Then
                    ' A SQUARE pattern makes height follow width by index. This relies on both
                    ' combos listing the same sizes in the same order.
                    cboHeight.SelectedIndex = cboWidth.SelectedIndex
                End If
                ' With an adapter, the inlet is clamped to the smaller face dimension. For
                ' example, W=10, H=8 and inlet 12 give Min(Min(10,8),12)=8. Without an adapter the
                ' inlet is cleared to 0.
                If GetDataValueFromCombo(cboCorePattern, "ExtraField2") = "ADAPTER" Then
                    'adjust inlet dia
                    Me.InletDiameter = Min(Min(Globals.SafeGetDbl(Me.Width, 0), Globals.SafeGetDbl(Me.Height, 0)), Globals.SafeGetDbl(Me.InletDiameter, 0))
                Else
                    Me.InletDiameter = 0
                End If

            ElseIf FloModel.Contains("SV432") Then
                If GetDataValueFromCombo(cboCorePattern, "ExtraField1") = "SQUARE" AndAlso Not cboHeight Is Nothing AndAlso Not cboWidth Is Nothing Then
                    cboHeight.SelectedIndex = cboWidth.SelectedIndex
                End If

            Else
                ' The linear-slot branch needs the temperature-difference combo to exist. The
                ' slot-direction inputs are only touched when both of them exist.
                If Me.ModelType = "LINEAR SLOT" AndAlso Me.UnitApplication = "SUPPLY" AndAlso Not Me.cboTempDifference Is Nothing Then
                    UpdateTempDifference()
                    If Not txtSlotsDir2 Is Nothing AndAlso Not cboSlotsDir1 Is Nothing Then
                        ' PJ always puts every slot in direction 1. Direction 1 stays editable and
                        ' direction 2 is locked at 0.
                        If Me.FloModel = "PJ" Then
                            Me.SlotsDir1 = Me.SlotNumber
                            Me.SlotsDir2 = "0"
                            cboSlotsDir1.IsEnabled = True
                            Me.txtSlotsDir2.IsEnabled = False
                        Else
                            ' Pattern H allows slots to be split over both directions, so both
                            ' inputs are enabled. Other patterns put every slot in direction 1 and
                            ' lock both inputs.
                            If Me.CorePattern = "H" Then
                                txtSlotsDir2.IsEnabled = True
                                Me.cboSlotsDir1.IsEnabled = True
                            Else
                                Me.SlotsDir1 = Me.SlotNumber
                                Me.SlotsDir2 = "0"
                                txtSlotsDir2.IsEnabled = False
                                Me.cboSlotsDir1.IsEnabled = False
                            End If

                        End If
                    End If
                    SetProductImageBasedOnField("CorePattern")

                ElseIf Me.ModelType = "LINEAR BAR" AndAlso Me.UnitApplication = "SUPPLY" Then
                    UpdateJetTypes()
                    ADPI_Changed()
                    ' Runs after ADPI_Changed so the installation row matches the new core
                    ' pattern.
                    MatchADPIInstallationToCorePattern()

                ElseIf Me.ModelType = "CIRCULAR" AndAlso Me.UnitApplication = "SUPPLY" Then
                    UpdateJetTypes()
                    UpdateTempDifference()
                    ADPI_Changed()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only core pattern V offers real temperature-difference codes; every other pattern offers
    ''' only the '-' row. Items(0).DataView returns the view shared by all items, so changing its
    ''' RowFilter changes what the combo lists.
    ''' </summary>
    Private Sub UpdateTempDifference()
        If Not cboTempDifference Is Nothing AndAlso cboTempDifference.Items.Count > 0 Then
            Dim dv As DataView = cboTempDifference.Items.Item(0).DataView
            Dim sOrigFilter As String = dv.RowFilter
            Dim sFilter As String
            If Me.CorePattern = "V" Then
                sFilter = "[Code] <>'-'"
            Else
                sFilter = "[Code] ='-'"
            End If

            If sOrigFilter <> sFilter Then dv.RowFilter = sFilter

            ' A filter that removes the selected row leaves no selection, so the first remaining
            ' row is selected.
            If cboTempDifference.SelectedValue Is Nothing Then
                cboTempDifference.SelectedIndex = 0
            End If


        End If
    End Sub

    ''' <summary>
    ''' The filter starts as the current one, so model types other than linear bar and circular keep
    ''' their jet types unchanged. FSILL limits linear bar to code S, and V limits circular to code
    ''' F. An empty filter shows every row.
    ''' </summary>
    Private Sub UpdateJetTypes()
        If Not cboJetType Is Nothing AndAlso cboJetType.Items.Count > 0 Then
            Dim dv As DataView = cboJetType.Items.Item(0).DataView
            Dim sOrigFilter As String = dv.RowFilter
            Dim sFilter As String = sOrigFilter
            If Me.ModelType = "LINEAR BAR" Then
                If Me.CorePattern = "FSILL" Then
                    sFilter = "Code ='S'"
                Else
                    sFilter = ""
                End If
            ElseIf Me.ModelType = "CIRCULAR" Then
                If Me.CorePattern = "V" Then
                    sFilter = "Code ='F'"
                Else
                    sFilter = ""
                End If
            End If

            If sFilter <> sOrigFilter Then dv.RowFilter = sFilter

            If cboJetType.SelectedValue Is Nothing Then
                cboJetType.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only FSILL and HSWALL imply an installation (SILL or SIDEWALL). Other patterns leave the
    ''' installation alone.
    ''' </summary>
    Private Sub MatchADPIInstallationToCorePattern()
        If Me.ADPIEnabled AndAlso Not String.IsNullOrEmpty(Me.CorePattern) Then
            Dim sInstall As String = ""
            If Me.CorePattern = "FSILL" Then
                sInstall = "SILL"
            ElseIf Me.CorePattern = "HSWALL" Then
                sInstall = "SIDEWALL"
            End If
            If sInstall <> String.Empty Then
                Dim iPos As Integer = GetCollPositionFromColumnValue(Me.InstallationViewSource, "InstallDesc", sInstall, False)
                ' A negative position means no row has that InstallDesc, so the current row is
                ' kept. The current row is moved only when it differs, which avoids needless
                ' change notifications.
                If iPos >= 0 AndAlso Me.InstallationViewSource.View.CurrentPosition <> iPos Then
                    Me.InstallationViewSource.View.MoveCurrentToPosition(iPos)
                End If
            End If
        End If

    End Sub

    Private Sub HandleInletDiameterChanged()

        ' The face-size adjustment runs first, so the model-specific clamps below see its result.
        AdjustInletDiameterByFaceSize()

        If Me.FloModel = "D" OrElse Me.FloModel = "HPX" Then
            Dim dblW As Double = Globals.SafeGetDbl(Me.Width, 0)
            Dim dblH As Double = Globals.SafeGetDbl(Me.Height, 0)
            Dim dblInletDia As Double = Globals.SafeGetDbl(Me.InletDiameter, 0)
            ' For D and HPX the inlet exists only with an ADAPTER pattern. It is otherwise zeroed,
            ' and it is capped at the smaller of width and height.
            If GetDataValueFromCombo(cboCorePattern, "ExtraField2") <> "ADAPTER" Then
                Me.InletDiameter = 0
            ElseIf dblInletDia > Min(dblW, dblH) Then
                Me.InletDiameter = Min(dblW, dblH)
            End If
            If Globals.SafeGetDbl(Me.InletDiameter, 0) < 0 Then Me.InletDiameter = 0 'dont allow negative inlet diameters

        ElseIf ModelType = "MOD CORE" Then
            ' MOD CORE uses the integer clamp. ECO instead narrows the heights to those that fit
            ' the duct diameter.
            UpdateInletDiameter_QC()
        ElseIf ModelType = "ECO" Then
            UpdateHeightFromDuctDia_ECO()
        End If

    End Sub


    ''' <summary>
    ''' Clamps the inlet diameter to whole numbers in the range 0 to min(width, height). For
    ''' example, W=9.6, H=12 and inlet 11 give Round(9.6)=10. A value that does not parse counts as
    ''' 0.
    ''' </summary>
    Private Sub UpdateInletDiameter_QC()
        Dim dblW As Double = Globals.SafeGetDbl(Me.Width, 0)
        Dim dblH As Double = Globals.SafeGetDbl(Me.Height, 0)
        Dim iInletDia As Integer = Globals.SafeGetInt(Me.InletDiameter, 0)
        If iInletDia < 0 Then
            iInletDia = 0
        ElseIf iInletDia > Min(dblW, dblH) Then
            iInletDia = Round(Min(dblW, dblH), 0)
        End If
        Me.InletDiameter = iInletDia.ToString
    End Sub

    Private Sub UpdateHeightFromDuctDia_ECO()
        ' The combo filtered here is the height combo, but InletDiameter must be set and both the
        ' inlet and height combos must exist.
        If Not Me.cboInletDiameter Is Nothing AndAlso Not cboHeight Is Nothing AndAlso InletDiameter <> String.Empty AndAlso cboHeight.Items.Count > 0 Then
            Dim dv As DataView = cboHeight.Items.Item(0).DataView


            'Load the SpiralHeights Table adapter if it is empty
            If Me.GRDDataSet.HeightsSpiral.Rows.Count = 0 Then
                Dim da As New GRDDataSetTableAdapters.HeightsSpiralTableAdapter
                da.Fill(Me.GRDDataSet.HeightsSpiral)
            End If
            ' Rows are sorted by MinDuctDia ascending, so the last row is the largest minimum that
            ' does not exceed the inlet. For example, minimums 6, 8 and 10 with inlet 9 select the
            ' row for 8.
            Dim rows As DataRow() = Me.GRDDataSet.HeightsSpiral.Select("[MinDuctDia] <= '" & Globals.SafeGetDbl(InletDiameter, 0) & "'", "[MinDuctDia] ASC")

            If rows.Length > 0 Then
                Dim row As DataRow = rows(rows.Length - 1)

                Dim sOrigFilter As String = dv.RowFilter
                ' Height codes are limited to those at or below that row's HeightCode, compared by
                ' the Code text.
                Dim sFilter As String = "[Code] <='" & row.Item("HeightCode") & "'"
                If sOrigFilter <> sFilter Then
                    dv.RowFilter = sFilter
                    ' A selection is forced only when the filter changed and left the combo empty.
                    If cboHeight.SelectedIndex = -1 Then
                        cboHeight.SelectedIndex = 0
                    End If
                End If
            End If
        End If


    End Sub

    Private Sub HandleWidthChanged()
        If Not cboWidth Is Nothing AndAlso Not String.IsNullOrEmpty(Me.FloModel) Then
            ' Mirrors HandleHeightChanged. Square patterns and the MOD CORE and DROPBOX types keep
            ' height equal to width by index. Setting an index to its current value does not raise
            ' SelectionChanged again, so the two handlers stop after one round trip.
            If FloModel = "D" Or FloModel = "HPX" Then
                If GetDataValueFromCombo(cboCorePattern, "ExtraField1") = "SQUARE" Then
                    cboHeight.SelectedIndex = cboWidth.SelectedIndex
                End If


            ElseIf FloModel.Contains("SV432") Then
                'SV432-PLUS-PERIMETER & SV432-SQUARE-PERIMETER

                If GetDataValueFromCombo(cboCorePattern, "ExtraField1") = "SQUARE" Then
                    cboHeight.SelectedIndex = cboWidth.SelectedIndex
                End If
            ElseIf Me.ModelType = "MOD CORE" Then
                cboHeight.SelectedIndex = cboWidth.SelectedIndex
                UpdateInletDiameter_QC()

            ElseIf Me.ModelType = "DROPBOX" Then
                cboHeight.SelectedIndex = cboWidth.SelectedIndex

            End If
            ' Runs for every FloModel, so rule-based option narrowing applies after any
            ' model-specific syncing.
            UpdateDependentOptions("Width")
        End If
    End Sub

    ''' <summary>
    ''' Narrows the combos that depend on the given field using GRDOptionsJoin rows for the current
    ''' model. Rows where ComboField1 is the field that changed name each dependent field in
    ''' ComboField2.
    ''' </summary>
    Private Sub UpdateDependentOptions(ByVal boundedField1 As String)
        If Not UtilityFunctions.IsValidViewSource(ModelViewSource, True) Then Exit Sub
        If String.IsNullOrEmpty(boundedField1) Then Exit Sub

        Dim sBoundedField2 As String
        Dim cboControl2 As InputElement
        ' A missing model ID becomes 0, which leaves the option table empty, so nothing is
        ' narrowed.
        Dim iModelID As Integer = Globals.SafeGetInt(Me.ModelViewSource.View.CurrentItem("ID"), 0)
        Dim sFilter As String = String.Format("[Model_ID] = {0} AND [ComboField1] = '{1}' ", iModelID, boundedField1)

        Dim dtOptions As DataTable = Globals.FilterAndCopyToTable(Me.GRDDataSet.GRDOptionsJoin, "", sFilter, "", False)
        ' SelectionControls is keyed by upper-case field names, matching the keys used when the
        ' controls were registered.
        Dim cboControl1 As InputElement = Me.SelectionControls(boundedField1.ToUpper)
        If cboControl1 IsNot Nothing AndAlso dtOptions.Rows.Count > 0 AndAlso cboControl1.Control.GetType = GetType(ComboBox) Then
            Dim cbo1 As ComboBox = DirectCast(cboControl1.Control, ComboBox)
            Dim sSelectedVal As String = Globals.SafeGet(cbo1.SelectedValue, "")
            ' Nothing is narrowed while the source combo has no selection.
            If cbo1.SelectedIndex >= 0 Then
                Dim dtCbo2Options As DataTable = Globals.FilterAndCopyToTable(dtOptions, "ComboField2", "", "", True)
                For Each row As DataRow In dtCbo2Options.Rows
                    sBoundedField2 = Globals.SafeGet(row.Item("ComboField2"), "")
                    cboControl2 = Me.SelectionControls(sBoundedField2.ToUpper)
                    If cboControl2 IsNot Nothing Then
                        ' Dependent controls are cast straight to ComboBox. Only the source
                        ' control's type is checked first.
                        Dim cboControl2Dropdown As ComboBox = DirectCast(cboControl2.Control, ComboBox)
                        SetAvailableComboOptions(cboControl2Dropdown, dtOptions, sBoundedField2, sSelectedVal)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists the codes from the full underlying table rather than the filtered view, so codes
    ''' hidden by an earlier selection can come back. A code is kept when an option row pairs the
    ''' selected source value (Code1) with it (Code2).
    ''' </summary>
    Private Sub SetAvailableComboOptions(ByVal cbo2 As ComboBox, ByVal dtOptions2 As DataTable, ByVal boundedField2 As String, ByVal cbo1SelectedValue As String)
        Dim sFilter As String = String.Format("[ComboField2] = '{0}' AND [Code1] = '{1}' ", boundedField2, cbo1SelectedValue)
        Dim dtOptions3 As DataTable = Globals.FilterAndCopyToTable(dtOptions2, "", sFilter, "", False)
        ' When no rule covers this source value, the dependent combo keeps its current filter.
        If dtOptions3.Rows.Count = 0 Then Exit Sub

        Dim lstCombo2Vals As New List(Of String)
        Dim dt As DataTable = DirectCast(DirectCast(cbo2.ItemsSource, BindingListCollectionView).SourceCollection, DataView).Table
        For index As Integer = 0 To dt.Rows.Count - 1
            Dim sCode2 As String = Globals.SafeGet(dt.Rows(index).Item("Code"), "")
            Dim vAvailable As Object = DropdownOptionSelectable(sCode2, dtOptions3)
            If vAvailable Then
                lstCombo2Vals.Add("'" & sCode2 & "'")
            End If
        Next

        Dim dv As DataView = cbo2.Items.Item(0).DataView
        Dim sOrigFilter As String = dv.RowFilter
        Dim sNewfilter As String = String.Join(",", lstCombo2Vals)
        ' The kept codes become an IN list. For example, codes A and C give [Code] IN ('A','C').
        sNewfilter = "[Code] IN (" & sNewfilter & ")"
        If sNewfilter <> sOrigFilter Then dv.RowFilter = sNewfilter

    End Sub

    ''' <summary>
    ''' Looks up an option row whose Code2 equals the candidate code. Finding one means the code can
    ''' be offered.
    ''' </summary>
    Private Function DropdownOptionSelectable(ByVal selectedOption As String, ByVal dtOptions As DataTable)
        Dim bRet As Boolean = False
        Dim row As DataRow = UtilityFunctions.SafeGetRow(dtOptions, "[Code2] = '" & selectedOption & "'")
        If Not row Is Nothing Then
            bRet = True
        End If
        Return bRet
    End Function


    Private Sub HandleHeightChanged()
        If Not cboHeight Is Nothing AndAlso Not String.IsNullOrEmpty(Me.FloModel) Then
            If FloModel = "D" Or FloModel = "HPX" Then

                If GetDataValueFromCombo(cboCorePattern, "ExtraField1") = "SQUARE" Then
                    cboWidth.SelectedIndex = cboHeight.SelectedIndex
                End If

            ElseIf FloModel.Contains("SV432") Then

                If GetDataValueFromCombo(cboCorePattern, "ExtraField1") = "SQUARE" Then
                    cboWidth.SelectedIndex = cboHeight.SelectedIndex
                End If
            Else
                ' For models without a square rule, an empty height selection is set to the first
                ' row before the type-specific updates read it.
                If cboHeight.SelectedIndex = -1 Then cboHeight.SelectedIndex = 0
                If Me.ModelType = "ECO" Then
                    UpdateHeightFromDuctDia_ECO()
                ElseIf Me.ModelType = "IJ SERIES" Then
                    ' IJ and EJ recompute the available widths from the height. EJ also updates
                    ' the duct diameter from the drum diameter.
                    UpdateCbo_IJ_EJ_Width(cboWidth, Nothing, "")
                ElseIf Me.ModelType = "EJ SERIES" Then
                    UpdateCbo_IJ_EJ_Width(cboWidth, Nothing, "")
                    UpdateDuctDiameterFromDrumDiameter()
                ElseIf Me.ModelType = "MOD CORE" Then
                    cboWidth.SelectedIndex = cboHeight.SelectedIndex
                    UpdateInletDiameter_QC()
                ElseIf Me.ModelType = "DROPBOX" Then
                    cboWidth.SelectedIndex = cboHeight.SelectedIndex
                End If
            End If

        End If
    End Sub

    Private Sub HandleFaceSizeChanged()
        ' For 3PD the face size 2424 has no width or height inputs. The extra-input panel is shown
        ' instead, and its first item is selected if nothing is chosen.
        If Me.FloModel = "3PD" AndAlso _
            Not Me.WidthStackPanel Is Nothing AndAlso Not Me.HeightStackPanel Is Nothing AndAlso Not ExtraInput1StackPanel Is Nothing Then
            If Me.FaceSize = "2424" Then
                ExtraInput1StackPanel.Visibility = Windows.Visibility.Visible
                WidthStackPanel.Visibility = Windows.Visibility.Collapsed
                HeightStackPanel.Visibility = Windows.Visibility.Collapsed
                If Not cboExtraInput Is Nothing AndAlso cboExtraInput.Items.Count > 0 AndAlso cboExtraInput.SelectedIndex = -1 Then
                    cboExtraInput.SelectedIndex = 0
                End If
            Else
                ExtraInput1StackPanel.Visibility = Windows.Visibility.Collapsed
                WidthStackPanel.Visibility = Windows.Visibility.Visible
                HeightStackPanel.Visibility = Windows.Visibility.Visible
                ' The panels become visible again, so the Width and Height notifications refresh
                ' their bindings.
                RaisePropertyChanged("Width")
                RaisePropertyChanged("Height")
            End If
        ElseIf Me.FloModel = "PAC" AndAlso Not cboDuctSize Is Nothing AndAlso cboDuctSize.Items.Count > 0 Then
            Dim dv As DataView = cboDuctSize.Items.Item(0).DataView
            Dim sOrigFilter As String = dv.RowFilter
            Dim sNewFilter As String = sOrigFilter
            ' For PAC, duct sizes are limited to those whose ExtraField1 contains the face size.
            ' An empty face size keeps the existing filter.
            If Not String.IsNullOrEmpty(Me.FaceSize) Then
                sNewFilter = String.Format("[ExtraField1] LIKE '%{0}%'", Me.FaceSize)
            End If
            If sNewFilter <> sOrigFilter Then dv.RowFilter = sNewFilter
            If cboDuctSize.SelectedValue Is Nothing Then cboDuctSize.SelectedIndex = 0

        End If

        ' Runs for every model, after the visibility and filter changes above.
        AdjustInletDiameterByFaceSize()
        AdjustFaceDropByFaceSize()

    End Sub

    ''' <summary>
    ''' Only the Dravatra plenum, matched by description, offers real inlet sizes. Other plenums
    ''' offer only the '-' row, and nothing changes while no plenum is chosen.
    ''' </summary>
    Private Sub HandleAttachedPlenumChanged()


        ' Nothing is filtered until both combos exist and have items.
        If Not cboPlenumInletSize Is Nothing AndAlso Not cboAttPlenum Is Nothing AndAlso cboPlenumInletSize.Items.Count > 0 AndAlso cboAttPlenum.Items.Count > 0 Then
            Dim sAttPlenum As String = String.Empty
            If cboAttPlenum.SelectedIndex >= 0 Then
                sAttPlenum = Globals.SafeGet(cboAttPlenum.SelectedItem("Description"), "")
            End If
            If sAttPlenum <> String.Empty Then
                Dim dv As DataView = cboPlenumInletSize.Items.Item(0).DataView
                Dim sOrigFilter As String = dv.RowFilter
                Dim sNewfilter As String
                ' The description must equal Dravatra exactly.
                If sAttPlenum = "Dravatra" Then
                    sNewfilter = "[Code] <>'-'"
                Else
                    sNewfilter = "[Code] ='-'"
                End If

                If sNewfilter <> sOrigFilter Then dv.RowFilter = sNewfilter

                If cboPlenumInletSize.SelectedValue Is Nothing Then
                    cboPlenumInletSize.SelectedIndex = 0
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Keeps the two slot-direction counts summing to the slot number. For example, SlotNumber 4
    ''' with directions 2 and 1 sums to 3, which differs, so direction 1 becomes 4 and direction 2
    ''' becomes 0.
    ''' </summary>
    Private Sub HandleSlotNumberChanged()
        If Not cboSlotsDir1 Is Nothing AndAlso cboSlotsDir1.Items.Count > 0 Then
            Dim iSlotNum As Integer = Globals.SafeGetInt(SlotNumber, 0)
            If iSlotNum > 0 Then
                Dim iSlotsDir1 As Integer = Globals.SafeGetInt(SlotsDir1, 0)
                Dim iSlotsDir2 As Integer = Globals.SafeGetInt(SlotsDir2, 0)
                Dim iSlotsSum As Integer = iSlotsDir1 + iSlotsDir2

                Dim dv As DataView = cboSlotsDir1.Items.Item(0).DataView
                ' Limits direction-1 choices to codes at or below the slot number, compared as
                ' text.
                dv.RowFilter = "[Code] <= '" & SlotNumber & "'"

                If iSlotsDir1 < 0 OrElse iSlotsDir2 < 0 Then
                    'If either slotsdir value is a negative number, then set it to the slot number and set slots direction 2 to 0
                    SlotsDir1 = iSlotNum.ToString
                    SlotsDir2 = "0"
                ElseIf iSlotNum <> iSlotsSum Then
                    'If the slot number and the sum of slots per slots direction 1 and 2 aren't equal, then set slotsdir1 = slotnumber, slotsdir2 = 0
                    SlotsDir1 = iSlotNum.ToString
                    SlotsDir2 = "0"
                End If
            End If
            ' SCD refreshes the plenum inlet sizes even when the slot number is 0 or cannot be
            ' parsed.
            If FloModel = "SCD" Then
                UpdateCbo_SCD_PlenInletSize(cboPlenumInletSize, Nothing, "")
            End If

        End If
    End Sub
#End Region

End Class
