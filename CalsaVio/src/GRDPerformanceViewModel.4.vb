' Reacts to a change of the current model in ModelViewSource and rebuilds the dynamic input form
' for that model. Model_Selected copies model columns into properties, clears every input value
' and control reference, rebuilds the panel from the GRDFields rows whose Model_ID matches the
' current item, and then records the choice per product class. BuildInputPanel creates one
' labelled control per field row, binds it to the property named in its Binding column, and
' registers it in SelectionControls. Once the layout exists, it runs the change handlers so that
' dependent lists match the defaults. The order matters: references must be reset before the panel
' refills them.
Imports System.Data
Imports System.ComponentModel
Imports System.Windows.Controls
Imports System.Windows
Imports System.Windows.Controls.Primitives
Imports System.Windows.Media
Imports SpreadsheetGear
Imports GalaSoft.MvvmLight.Command
Imports CalsaVio.UtilityFunctions
Imports CalsaVio.Globals
Imports System.Windows.Data
Imports GalaSoft.MvvmLight.Messaging
Imports GalaSoft.MvvmLight

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo, IScheduleItem, IMessageReceiver

#Region "'public' methods... "
#Region "Model Change Event Handlers"
    ''' <summary>
    ''' Does nothing when the view has no current item. Model properties are set first because
    ''' BuildInputPanel and SetupComboboxControl branch on FloModel and ModelType. The model is
    ''' recorded last, after the panel and ADPI state are rebuilt.
    ''' </summary>
    Private Sub Model_Selected()
        If Not ModelViewSource.View.CurrentItem Is Nothing Then
            Dim NewProductClass As String = SafeGet(ModelViewSource.View.CurrentItem("ProductClass"), "")
            ' This comparison has to come before SetModelRelatedProperties, because that call
            ' overwrites ProductClass. As a result, the class-changed message goes out only when
            ' the product class really differs.
            If ProductClass <> NewProductClass Then
                Messenger.Default.Send(Of GRDClassChangedMessage)(New GRDClassChangedMessage(NewProductClass))
            End If
            SetModelRelatedProperties(NewProductClass)
            InitializeInputParameters()
            BuildInputPanel()
            ADPI_Changed()
            RecordCurrentModel()
        End If
    End Sub

#End Region
#End Region
#Region "Private methods... "
    ''' <summary>
    ''' Moves the view to the row found for the model code. A negative position means no match, and
    ''' the current row is then left as it is. The move is skipped when the view is already there,
    ''' so no extra currency change is raised.
    ''' </summary>
    Private Sub SetModelViewSourcePosition(ByVal sModelCode As String)
        If IsValidViewSource(ModelViewSource, False) Then
            Dim iPos As Integer = GetModelPositionFromFields(sModelCode)
            If Not iPos < 0 Then
                If ModelViewSource.View.CurrentPosition <> iPos Then
                    ModelViewSource.View.MoveCurrentToPosition(iPos)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each column falls back to an empty string when missing, except ConfigVersion, which falls
    ''' back to 1. If the view source is not valid, the previous property values stay and the
    ''' descriptions below are built from them.
    ''' </summary>
    Private Sub SetModelRelatedProperties(sProductClass As String)
        If IsValidViewSource(ModelViewSource, True) Then
            ProductClass = SafeGet(ModelViewSource.View.CurrentItem("ProductClass"), "")
            FamilyCode = SafeGet(ModelViewSource.View.CurrentItem("FamilyCode"), "")
            ModelType = SafeGet(ModelViewSource.View.CurrentItem("ModelType"), "")
            UnitApplication = SafeGet(ModelViewSource.View.CurrentItem("Application"), "")
            ConfigVersion = SafeGetDbl(ModelViewSource.View.CurrentItem("ConfigVersion"), 1)
            FloModel = SafeGet(ModelViewSource.View.CurrentItem("FloModel"), "")
            ZenrodorModel = SafeGet(ModelViewSource.View.CurrentItem("ZenrodorModel"), "")
        End If

        ' Uses the passed class rather than the ProductClass just read. Model_Selected passes the
        ' same current-row value, so both agree on that path.
        ModelDescExtended = MyModelManager.GetExtModelDescriptionFromModelCode(sProductClass, FloModel)
        ModelDescShort = MyModelManager.GetShortModDescriptionFromModelCode(sProductClass, FloModel)
    End Sub
    ''' <summary>
    ''' Keeps one model ID per product class so that LoadPreviousModel can restore it. A row without
    ''' an ID is stored as 0.
    ''' </summary>
    Private Sub RecordCurrentModel()
        If ProductClass <> "" AndAlso IsValidViewSource(ModelViewSource, True) Then
            SelectedModelHistory(ProductClass) = SafeGetInt(ModelViewSource.View.CurrentItem("ID"), 0)
        End If
    End Sub
    Private Sub LoadPreviousModel()
        If ProductClass <> "" Then
            ' A value of -1 is treated as "nothing recorded", and then only the extended
            ' description is cleared. Any other value reselects that model through
            ' ChangeModelFromID.
            Dim iPrevious As Integer = SelectedModelHistory(ProductClass)
            If iPrevious <> -1 Then ChangeModelFromID(iPrevious) Else ModelDescExtended = String.Empty
        End If
    End Sub
    ''' <summary>
    ''' If the ID is not found, the position is negative and the view stays on its current row.
    ''' Model_Selected still runs for that row, so the panel is rebuilt either way. ImportFlag is
    ''' cleared before the rebuild.
    ''' </summary>
    Private Sub ChangeModelFromID(ByVal iModelID As Integer)
        If IsValidViewSource(ModelViewSource, False) Then
            Dim iPos As Integer = GetModelPositionFromID(iModelID)
            If iPos >= 0 AndAlso ModelViewSource.View.CurrentPosition <> iPos Then ModelViewSource.View.MoveCurrentToPosition(iPos)
            If Not ModelViewSource.View.CurrentItem Is Nothing Then
                ImportFlag = False
                ' SetModelRelatedProperties reads FloModel again from the same row, so this value
                ' is the same one Model_Selected will use.
                FloModel = SafeGet(ModelViewSource.View.CurrentItem("FloModel"), "")
                Model_Selected()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Acts only for product classes "DF" and "GR"; messages for any other class are ignored. The
    ''' steps are: forget per-class history, clear values and references, empty the panel, start a
    ''' new line item, reset the output grid and disable the ADPI panel.
    ''' </summary>
    Private Sub ClearModelsForNewProject(ByVal clsMessage As ClearModelSettings)
        If clsMessage.ProductClass = "DF" OrElse clsMessage.ProductClass = "GR" Then
            ResetModelHistory()
            InitializeInputParameters()
            ClearInputPanel()
            MakeNewLineItem()
            InitializeCalcOutputGrid()
            DisableADPIPanel()
        End If
    End Sub
    ''' <summary>
    ''' Removes the generated controls and image but keeps the bound property values;
    ''' InitializeInputParameters resets those.
    ''' </summary>
    Private Sub ClearInputPanel()
        InputStackPanel.Children.Clear()
        GRDImageSource = Nothing
        InvalidPNPanelVisibility = Windows.Visibility.Hidden
    End Sub
    ''' <summary>
    ''' Sets every reference to a dynamically built control to Nothing. Code that checks a
    ''' reference, such as CallModelScreenEventHandlers testing cboInletDiameter, therefore never
    ''' reaches a control from the previous model. All input values go back to empty strings or
    ''' False.
    ''' </summary>
    Public Sub InitializeInputParameters()
        InfoMsgText = String.Empty
        ExtraInput1StackPanel = Nothing

        WidthStackPanel = Nothing
        HeightStackPanel = Nothing
        InvalidPNPanelVisibility = Windows.Visibility.Hidden

        dtHeight = Nothing
        dtWidth = Nothing
        cboAttPlenum = Nothing
        cboCeilingType = Nothing
        cboCorePattern = Nothing
        cboDeflectionType = Nothing
        cboDeflAngleCore = Nothing
        cboDeflAngleLvr = Nothing
        cboDrumLvrSize = Nothing
        cboDuctSize = Nothing
        cboExtraInput = Nothing
        cboFaceDrop = Nothing
        cboFaceSize = Nothing
        cboHeight = Nothing
        cboInletDiameter = Nothing
        cboJetType = Nothing
        cboPlenumInletSize = Nothing
        cboSlotsDir1 = Nothing
        cboSlotNumber = Nothing
        cboSlotWidth = Nothing
        cboTempDifference = Nothing
        cboWidth = Nothing

        txtSlotsDir2 = Nothing

        txtNCAdjustMountHeight = Nothing
        ActiveLength = ""
        AttPlenum = ""
        CorePattern = ""
        CeilingType = ""
        DeflAngleCore = ""
        DeflAngleLvr = ""
        DeflType = ""
        DrumLvrSize = ""

        DuctSize = ""
        ExtraInputParam1 = ""
        FaceSize = ""
        FacePattern = ""
        HasOBDamper = False
        HasTRV = False
        HasPrDeflector = False

        Height = ""
        InletDiameter = ""
        JetType = ""
        LvrSpacing = ""
        LoadedApplication = ""
        Mesh = ""

        MountHeight = ""
        OutletType = ""
        PlenInletSize = ""
        ' This is the only text input reset to a non-empty value, so a pressure calculation type
        ' is always set even before any field supplies one.
        PressureCalcType = "S2"
        SlotsDir1 = ""
        SlotsDir2 = ""
        SlotNumber = ""
        SlotWidth = ""
        TempDiff = ""
        UnitSize = ""
        Width = ""

    End Sub
    ''' <summary>
    ''' Runs only when the view source is valid and GRDFields has rows; otherwise the existing panel
    ''' stays. The tree it builds is InputStackPanel, then sp2 (vertical), then one horizontal
    ''' spPanel per row, then one spChild per field holding the label, the control and the units.
    ''' </summary>
    Public Sub BuildInputPanel()
        Dim lblFieldDesc As TextBlock           'Reused TextBlock object that displays description to left of combobox
        Dim lblUnits As TextBlock               ' text block holding the desired units of measure
        Dim txtInput As TextBox                 ' Reused Object for textbox user inputs
        Dim cboAdd As ComboBox                  ' Reused Object for ComboBox objects used for user "selectable" inputs
        Dim chkInput As CheckBox                ' Reused Object for checkboxes that have a yes/no value
        Dim txtStatic As TextBlock              ' Reused TextBlock object that displays standard text that is not user changeable
        Dim spPanel As StackPanel               ' Primary stackpanel that will contain all of the controls for a single row of input fields
        Dim spChild As StackPanel               ' secondary stack panel to stack the label & combobox objects
        Dim spParent As StackPanel               ' spacer stack panel added below the rows
        Dim sp2 As StackPanel                   ' secondary stack panel to stack the spPanel objects

        ' Nothing gives the enum's zero value, Horizontal, which GetOrientation receives as its
        ' fallback.
        Dim orient As Global.System.Windows.Controls.Orientation = Nothing ' default orientation passed when reading the orientation of each row

        If IsValidViewSource(ModelViewSource, True) AndAlso GRDDataSet.GRDFields.Rows.Count <> 0 Then
            InputStackPanel.Children.Clear()
            spPanel = New StackPanel
            spChild = New StackPanel
            spParent = New StackPanel
            sp2 = New StackPanel
            Dim childOrient As System.Windows.Controls.Orientation ' used to determine the orientation of the child stack panel
            ' Starting at -1 makes the first field open a row panel, since real Row values are
            ' compared against it.
            Dim iRowNumber As Integer = -1
            Dim fldRows() As DataRow = {}
            Dim fldRow As DataRow
            Dim sBoundProperty, sFieldType, sLabelText, sUnits, sField As String
            ' Passed to SetupTextboxControl, where it becomes the textbox Width.
            Dim defaultFontSize As Double = 55
            Dim margin As Integer = 3
            GenericOptions = New Dictionary(Of String, String)
            ' spParent stays empty; it is appended after all rows as a 10-unit spacer.
            spParent.Height = 10


            ' After each control field, oSelectCtr holds that field's control and oSiblingCtr
            ' holds the control of the field before it; the indent check compares their types.
            Dim oSelectCtr As FrameworkElement = Nothing                ' the previous select/dropdown control
            Dim oSiblingCtr As FrameworkElement = Nothing               ' the dropdown control to the left, if there is one

            ' Must run before any textbox is created, because SetupTextboxControl reads
            ' FormattedFieldsList to decide on data-error validation.
            FillFormattedFieldList()
            fldRows = GetGRDFields()

            ' Recreated on every build, so it only holds the current model's controls. Keys are
            ' the upper-cased binding names.
            SelectionControls = New Dictionary(Of String, InputElement)
            For Each fldRow In fldRows
                spChild = New StackPanel
                spChild.Margin = New Thickness(margin)
                spChild.HorizontalAlignment = Windows.HorizontalAlignment.Left
                sBoundProperty = SafeGet(fldRow("Binding"), "")
                sFieldType = SafeGet(fldRow("FieldType"), "")
                sLabelText = SafeGet(fldRow("LabelText"), "")
                ' The upper-cased copy is used for all field-name comparisons, so the Binding
                ' column's casing does not matter.
                sField = sBoundProperty.ToUpper

                Dim sToolTopText As String = SafeGet(fldRow("TooltipText"), "")
                ' Picks the units column that matches the project's measurement system; an empty
                ' value means no units are shown.
                If gCurrentProject.Defaults.IsImperial Then
                    sUnits = SafeGet(fldRow("UnitsImperial"), "")
                Else
                    sUnits = SafeGet(fldRow("UnitsMetric"), "")
                End If

                childOrient = GetOrientation(SafeGet(fldRow("Orientation"), ""), orient)
                ' add the label to the child stack panel
                lblFieldDesc = New TextBlock
                If sLabelText <> "" Then
                    lblFieldDesc.Text = sLabelText
                    If childOrient = System.Windows.Controls.Orientation.Horizontal Then
                        lblFieldDesc.Margin = New Thickness(2, 2, 6, 2)
                        lblFieldDesc.VerticalAlignment = VerticalAlignment.Center
                    End If
                    spChild.Children.Add(lblFieldDesc)
                    ' If the textblock value contains this specific string then change the font color to RED
                    If sLabelText.ToUpper.Contains("SUPPLY / RETURN") Then
                        lblFieldDesc.Foreground = Brushes.Red
                    End If
                End If

                Select Case sFieldType
                    Case "TEXTBOX" 'create the textbox object
                        txtInput = SetupTextboxControl(sBoundProperty, fldRow, defaultFontSize)
                        ' Only for FloModel "3PD": the panels holding width and height are kept so
                        ' that other code can reach them as a whole.
                        If FloModel = "3PD" Then
                            If sField = "WIDTH" Then
                                WidthStackPanel = spChild
                            ElseIf sField = "HEIGHT" Then
                                HeightStackPanel = spChild
                            End If
                        End If

                        ' The shift happens only for control field types. An unknown or empty type
                        ' leaves both references unchanged, so the next field is compared against
                        ' the last real control.
                        oSiblingCtr = oSelectCtr
                        oSelectCtr = txtInput
                        ' add the textbox object to the child stack panel
                        spChild.Children.Add(txtInput)
                        ' If a binding name repeats, AddSelectionControl keeps the first control
                        ' registered under it.
                        AddSelectionControl(sField, GetDropdownItem(oSelectCtr, sBoundProperty, sLabelText))

                    Case "SELECT" 'create the combobox object
                        cboAdd = SetupComboboxControl(sBoundProperty, fldRow, sLabelText, lblFieldDesc, spChild)

                        oSiblingCtr = oSelectCtr
                        oSelectCtr = cboAdd
                        ' add the combobox object to the child stack panel
                        spChild.Children.Add(cboAdd)
                        AddSelectionControl(sField, GetDropdownItem(oSelectCtr, sBoundProperty, sLabelText))

                    Case "CHECKBOX"
                        chkInput = New CheckBox
                        SetCheckboxField(chkInput, fldRow, sBoundProperty)
                        ' The 20-unit indent below can still replace this margin if the previous
                        ' control was also a checkbox in the same row.
                        spChild.Margin = New Thickness(3, 2, 3, 2)

                        oSiblingCtr = oSelectCtr
                        oSelectCtr = chkInput
                        spChild.Children.Add(chkInput)
                        AddSelectionControl(sField, GetDropdownItem(oSelectCtr, sBoundProperty, sLabelText))

                    Case "TEXT"
                        ' to allow the display of stationary text, such as obDamper or trv, or fixed value, such as LvrSpacing, etc
                        txtStatic = New TextBlock
                        SetTextblockField(txtStatic, fldRow, sBoundProperty)
                        oSiblingCtr = oSelectCtr
                        oSelectCtr = txtStatic
                        spChild.Children.Add(txtStatic)
                        AddSelectionControl(sField, GetDropdownItem(oSelectCtr, sBoundProperty, sLabelText))

                    Case Else
                        ' An empty FieldType marks a hidden field: its property gets the Default
                        ' value and its panel is collapsed but still placed in the row layout. A
                        ' non-empty unknown type gets neither, leaving a visible label with no
                        ' control.
                        If String.IsNullOrEmpty(sFieldType) Then
                            SetBoundProperty(sBoundProperty, SafeGet(fldRow("Default"), ""))
                            spChild.Visibility = Windows.Visibility.Collapsed
                        End If
                End Select

                ' A row value of 0 (or a missing one) always starts a new line. Consecutive fields
                ' in Order that share a nonzero Row go on one horizontal line. Example: Rows
                ' 1,1,2,0,0 give lines [a,b], [c], [d], [e]. A nonzero Row that reappears later,
                ' after another row, opens a new line instead of joining the earlier one.
                If SafeGetInt(fldRow("Row"), 0) = 0 OrElse SafeGetInt(fldRow("Row"), 0) <> iRowNumber Then
                    spPanel = New StackPanel
                    spPanel.Orientation = System.Windows.Controls.Orientation.Horizontal
                    sp2.Children.Add(spPanel)
                    iRowNumber = SafeGetInt(fldRow("Row"), 0)
                End If

                spChild.Orientation = childOrient ' set the orientation variable for all the controls... 
                If spChild.Orientation = System.Windows.Controls.Orientation.Horizontal Then spChild.VerticalAlignment = VerticalAlignment.Center
                ' Horizontal fields get a separate units label after the control. Vertical fields
                ' fold the units into the label, so "Width:" with "in" becomes "Width (in):". A
                ' vertical field with no label shows no units.
                If sUnits <> String.Empty Then
                    If spChild.Orientation = Global.System.Windows.Controls.Orientation.Horizontal Then
                        lblUnits = GetUnitsLabel(sUnits)
                        spChild.Children.Add(lblUnits)
                    ElseIf spChild.Orientation = System.Windows.Controls.Orientation.Vertical AndAlso Not String.IsNullOrEmpty(sLabelText) Then
                        Dim sNewLabel As String = sLabelText.Replace(":", "")
                        sNewLabel &= " (" & sUnits & "):"
                        lblFieldDesc.Text = sNewLabel
                    End If
                End If
                spPanel.Children.Add(spChild)
                ' Indents a field by 20 when the previous field's control has the same type and
                ' this field is not the first in its line. Adjacent comboboxes in one row are
                ' therefore spaced apart.
                If Not oSiblingCtr Is Nothing AndAlso oSiblingCtr.GetType Is oSelectCtr.GetType AndAlso spPanel.Children.Count > 1 Then
                    spChild.Margin = New Thickness(20, margin, margin, margin)
                End If

            Next
            sp2.Children.Add(spParent)
            InputStackPanel.Children.Add(sp2)

            ' Handlers run only after every control exists, because they fill and filter the lists
            ' of the controls just built and stored in fields.
            CallModelScreenEventHandlers()
            SetProductImage()
            SetNeckVelocityLabel()
            ' The validity of all fields depends on the values just set, so bindings to
            ' AreAllFieldsValid are told to re-read it.
            RaisePropertyChanged("AreAllFieldsValid")

        End If
    End Sub
    ''' <summary>
    ''' Skips names already present, so the first registration wins.
    ''' </summary>
    Private Sub AddSelectionControl(ByVal strName As String, ByVal elm As InputElement)
        If Not SelectionControls.ContainsKey(strName) Then
            SelectionControls.Add(strName, elm)
        End If
    End Sub
    Private Function GetDropdownItem(ByVal newCtrl As FrameworkElement, ByVal newBoundProperty As String, ByVal newLabel As String) As InputElement
        Dim itmControlInfo As New InputElement
        itmControlInfo.Control = newCtrl
        itmControlInfo.BoundProperty = newBoundProperty
        itmControlInfo.LabelText = newLabel
        Return itmControlInfo
    End Function
    ''' <summary>
    ''' Selects the current model's field rows, sorted by Order. If the Select call throws, the
    ''' empty array is returned and the panel gets no field rows.
    ''' </summary>
    Private Function GetGRDFields() As DataRow()
        Dim fldRows() As DataRow = {}
        If IsValidViewSource(ModelViewSource, True) Then
            Try
                ' The ID is written in quotes inside the filter expression, so it is compared as
                ' text to Model_ID.
                Dim sFilter As String = String.Format("Model_ID ='{0}'", ModelViewSource.View.CurrentItem("ID"))
                fldRows = GRDDataSet.GRDFields.Select(sFilter, "Order ASC")
            Catch ex As Exception

            End Try
        End If
        Return fldRows
    End Function
    ''' <summary>
    ''' The inlet diameter handler runs only when that combobox exists for this model. The remaining
    ''' handlers are called whatever fields the model has, in this fixed order. HandleWidthChanged
    ''' may run twice, once inside the inlet diameter handler and once below.
    ''' </summary>
    Private Sub CallModelScreenEventHandlers()
        If Not cboInletDiameter Is Nothing Then
            HandleInletDiameterChanged() ' this also calls HandleWidthChanged() & BuildWidthHeightDataTables
        End If
        HandleDeflectionTypeChanged()

        HandleCorePatternChanged()
        HandleSlotNumberChanged()
        HandleAttachedPlenumChanged()
        HandleExtraInputParam1Changed()
        HandleDrumLouverSizeChanged()

        HandleWidthChanged()
        HandleFaceSizeChanged()
    End Sub
    ''' <summary>
    ''' Does nothing for empty text. Otherwise the label turns dark red and underlined, and its
    ''' tooltip shows with no delay.
    ''' </summary>
    Private Sub AddTooltip(ByVal ctrl As TextBlock, ByVal strToolText As String)
        If Not String.IsNullOrEmpty(strToolText) Then
            Dim newtooltip As New ToolTip
            newtooltip.Content = strToolText
            ctrl.Foreground = Brushes.DarkRed
            ctrl.TextDecorations.Add(TextDecorations.Underline)
            ctrl.ToolTip = newtooltip
            ToolTipService.SetInitialShowDelay(ctrl, 0)
        End If
    End Sub
    ''' <summary>
    ''' Does nothing for a missing checkbox or an empty binding name. Otherwise IsChecked is bound
    ''' two-way and the property gets Default read as a Boolean, False when absent.
    ''' </summary>
    Private Sub SetCheckboxField(ByRef chkBox As CheckBox, ByVal dr As DataRow, ByVal sBoundProperty As String)
        If Not chkBox Is Nothing AndAlso sBoundProperty <> "" Then
            Dim newbinding As New Binding(sBoundProperty) ' BoundProperty of the checkbox
            newbinding.Mode = BindingMode.TwoWay
            chkBox.SetBinding(CheckBox.IsCheckedProperty, newbinding)
            SetBoundProperty(sBoundProperty, SafeGetBln(dr("Default"), False))
        End If
    End Sub
    ''' <summary>
    ''' With a binding name, the text is bound two-way and the property is seeded from Default.
    ''' Without one, Default is shown as fixed text with no binding.
    ''' </summary>
    Private Sub SetTextblockField(ByRef txt As TextBlock, ByVal dr As DataRow, ByVal sBoundProperty As String)
        If Not txt Is Nothing Then
            txt.HorizontalAlignment = Windows.HorizontalAlignment.Left
            txt.VerticalAlignment = VerticalAlignment.Center
            txt.TextWrapping = TextWrapping.WrapWithOverflow
            If sBoundProperty <> "" Then
                Dim newbinding As New Binding(sBoundProperty) ' BoundProperty of the textblock
                newbinding.Mode = BindingMode.TwoWay
                txt.SetBinding(TextBlock.TextProperty, newbinding)
                SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))
            Else
                txt.Text = SafeGet(dr("Default"), "")
            End If
        End If
    End Sub
    ''' <summary>
    ''' With an empty binding name, the textbox is returned unbound and sField stays empty, so no
    ''' special case applies.
    ''' </summary>
    Private Function SetupTextboxControl(ByVal sBoundProperty As String, ByVal dr As DataRow, ByVal dMinWidth As Double) As TextBox
        Dim txtInput As New TextBox
        txtInput.HorizontalAlignment = Windows.HorizontalAlignment.Left
        txtInput.Width = dMinWidth

        Dim sField As String = ""
        If sBoundProperty <> "" Then
            sField = sBoundProperty.ToUpper
            Dim newbinding As New Binding(sBoundProperty) ' BoundProperty of the textbox
            newbinding.Mode = BindingMode.TwoWay
            ' Only fields listed in FormattedFieldsList turn on data-error validation, so
            ' IDataErrorInfo messages appear only for them.
            If FormattedFieldsList.Contains(sField) Then newbinding.ValidatesOnDataErrors = True

            txtInput.SetBinding(TextBox.TextProperty, newbinding)
            SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))
        End If

        Select Case sField
            Case "INLETDIAMETER"
                ' Attached to LostFocus, so the inlet diameter is handled once the user leaves the
                ' box rather than on every keystroke.
                AddHandler txtInput.LostFocus, AddressOf HandleInletDiameterChanged
            Case "SLOTSDIR2" 'Multi Jet
                txtSlotsDir2 = txtInput
            Case Else
                ' no need to handle the other fields... 
        End Select

        Return txtInput
    End Function
    ''' <summary>
    ''' Branches in priority order: any FloModel containing "SV432" (case-insensitive), then IJ/EJ
    ''' series, DROPBOX, the SCD model, and finally the general deflection fields. Example: a
    ''' DROPBOX model's DEFLTYPE field reaches SetupCbo_Default, not SetupCbo_DeflectionType. An
    ''' empty binding name returns an unbound combobox with no items.
    ''' </summary>
    Private Function SetupComboboxControl(ByVal sBoundProperty As String, ByVal dr As DataRow, ByVal sLabelText As String, ByVal lblField As TextBlock, ByVal sp2 As StackPanel) As ComboBox
        Dim cbo As New ComboBox
        Dim sField As String = SafeGet(sBoundProperty, "").ToUpper
        cbo.VerticalAlignment = VerticalAlignment.Center
        cbo.Height = 22
        If Not String.IsNullOrEmpty(sField) Then
            If SafeGet(FloModel, "").ToUpper.Contains("SV432") Then
                ' default for all SV432 Models
                SetupCbo_Default(cbo, sBoundProperty, dr, sLabelText, lblField, sp2)
            ElseIf ModelType = "IJ SERIES" OrElse ModelType = "EJ SERIES" Then
                If sField = "DEFLANGLECORE" OrElse sField = "DEFLANGLELVR" Then
                    SetupCbo_DeflectionAngle(cbo, dr, sBoundProperty)
                ElseIf sField = "WIDTH" Then
                    UpdateCbo_IJ_EJ_Width(cbo, dr, sBoundProperty)
                ElseIf sField = "HEIGHT" Then
                    UpdateCbo_IJ_EJ_Height(cbo, dr, sBoundProperty)
                Else
                    SetupCbo_Default(cbo, sBoundProperty, dr, sLabelText, lblField, sp2)
                End If
            ElseIf ModelType = "DROPBOX" Then
                If sField = "DEFLANGLECORE" OrElse sField = "DEFLANGLELVR" Then
                    SetupCbo_DeflectionAngle(cbo, dr, sBoundProperty)
                ElseIf sField = "DRUMLVRSIZE" Then
                    UpdateCbo_DBX_DrumLvrSize(cbo, dr, sBoundProperty)
                Else
                    SetupCbo_Default(cbo, sBoundProperty, dr, sLabelText, lblField, sp2)
                End If
            ElseIf FloModel = "SCD" Then
                If sField = "PLENINLETSIZE" Then
                    UpdateCbo_SCD_PlenInletSize(cbo, dr, sBoundProperty)
                Else
                    SetupCbo_Default(cbo, sBoundProperty, dr, sLabelText, lblField, sp2)
                End If
            ElseIf sField = "DEFLANGLECORE" OrElse sField = "DEFLANGLELVR" Then 'applies to both GRD & DF
                SetupCbo_DeflectionAngle(cbo, dr, sBoundProperty)
            ElseIf sField = "DEFLTYPE" Then 'applies to both GRD & DF
                SetupCbo_DeflectionType(cbo, dr, sBoundProperty)
            Else
                SetupCbo_Default(cbo, sBoundProperty, dr, sLabelText, lblField, sp2)
            End If
        End If

        Return cbo
    End Function
    ''' <summary>
    ''' The property gets its Default value before the binding and items are set, and then the first
    ''' row is selected. A list with one row is disabled. An empty list gets no items, no handlers
    ''' and stays enabled.
    ''' </summary>
    Private Sub SetupCbo_Default(ByVal cbo As ComboBox, ByVal sBoundProperty As String, ByVal dr As DataRow, ByVal sLabelText As String, ByVal lblField As TextBlock, ByVal sp2 As StackPanel)
        Dim dt As New DataTable
        Dim sField As String = SafeGet(sBoundProperty, "").ToUpper

        ' Set the properties to the default values
        SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))

        Dim newbinding1 As New Binding(sBoundProperty) ' BoundProperty of the combobox
        cbo.SetBinding(Selector.SelectedValueProperty, newbinding1)

        dt = GetComboboxData_Default(sBoundProperty)    ' get the data needed for the combobox
        If dt.Rows.Count > 0 Then
            Dim cvs As New CollectionViewSource
            cvs.Source = dt
            cbo.ItemsSource = cvs.View
            cbo.SelectedValuePath = "Code"       ' Property of dt holding the ID value
            cbo.DisplayMemberPath = "Description"     ' Property of dt holding the Description  value
            cbo.SelectedIndex = 0
            AddDefaultCboEventHandlers(cbo, sField, sLabelText, sp2)
        End If
        If dt.Rows.Count = 1 Then
            cbo.IsEnabled = False
        End If
    End Sub
    ''' <summary>
    ''' Collapses both only when both are supplied; otherwise neither changes.
    ''' </summary>
    Private Sub HideCombobox(ByVal cboIn As ComboBox, ByVal lblCbo As TextBlock)
        If Not cboIn Is Nothing AndAlso Not lblCbo Is Nothing Then
            cboIn.Visibility = Windows.Visibility.Collapsed
            lblCbo.Visibility = Windows.Visibility.Collapsed
        End If
    End Sub
    ''' <summary>
    ''' The combobox is kept in cboDeflAngleCore or cboDeflAngleLvr only when its data has rows. For
    ''' the louver angle, the deflection type handler runs at once so that it can act on the new
    ''' control.
    ''' </summary>
    Private Sub SetupCbo_DeflectionAngle(ByRef cbo As ComboBox, ByVal dr As DataRow, ByVal sBoundProperty As String)
        If Not cbo Is Nothing Then
            Dim dt As New DataTable
            Dim sField As String = sBoundProperty.ToUpper
            Dim newbinding1 As New Binding(sBoundProperty) ' BoundProperty of the combobox
            cbo.SetBinding(Selector.SelectedValueProperty, newbinding1)
            SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))

            dt = GetComboboxData_DeflAngle(sField)    ' get the data needed for the combobox
            If dt.Rows.Count > 0 Then
                Dim cvs As New CollectionViewSource
                cvs.Source = dt
                cbo.ItemsSource = cvs.View
                cbo.SelectedValuePath = "Code"       ' Property of dt holding the ID value
                cbo.DisplayMemberPath = "Description"     ' Property of dt holding the Description  value
                cbo.SelectedIndex = 0

                If sField = "DEFLANGLECORE" Then
                    cboDeflAngleCore = cbo
                ElseIf sField = "DEFLANGLELVR" Then
                    cboDeflAngleLvr = cbo
                    HandleDeflectionTypeChanged()
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' The SelectionChanged handler is attached after SelectedIndex is set to 0, so the initial
    ''' selection does not fire it. The reference is stored only when the data has rows.
    ''' </summary>
    Private Sub SetupCbo_DeflectionType(ByRef cbo As ComboBox, ByVal dr As DataRow, ByVal sBoundProperty As String)
        If Not cbo Is Nothing Then
            Dim dt As New DataTable
            Dim sField As String = sBoundProperty.ToUpper
            Dim newbinding1 As New Binding(sBoundProperty) ' BoundProperty of the combobox
            cbo.SetBinding(Selector.SelectedValueProperty, newbinding1)
            SetBoundProperty(sBoundProperty, SafeGet(dr("Default"), ""))

            dt = GetComboboxData_DeflType(sField)    ' get the data needed for the combobox
            If dt.Rows.Count > 0 Then
                Dim cvs As New CollectionViewSource
                cvs.Source = dt
                cbo.ItemsSource = cvs.View
                cbo.SelectedValuePath = "Code"       ' Property of dt holding the ID value
                cbo.DisplayMemberPath = "Description"     ' Property of dt holding the Description  value

                cbo.SelectedIndex = 0
                cboDeflectionType = cbo
                AddHandler cboDeflectionType.SelectionChanged, AddressOf HandleDeflectionTypeChanged
            End If
        End If
    End Sub
#End Region

End Class
