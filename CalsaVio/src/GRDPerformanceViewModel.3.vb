' Moves one schedule line item between the GRD selection screen and the GRDMasterSchedule table
' and keeps the model list and selection combos in step with it. On save,
' SetupSaveCommandParameters gathers project data, screen inputs and the chosen output row into an
' OleDb command, using the GetDataValueFromCombo overloads to read the combo fields. On load,
' DoLoad reads the saved row and checks its model code and part number. It then filters and
' positions ModelViewSource, runs Model_Selected and writes the stored inputs back. The
' position-search helpers find the first matching row by a linear scan. The two message handlers
' re-filter the model list when the product class changes and switch the model when one is picked.
Imports GalaSoft.MvvmLight
Imports SpreadsheetGear
Imports SpreadsheetGear.Advanced.Cells
Imports System.Windows.Threading
Imports GalaSoft.MvvmLight.Messaging
Imports System.ComponentModel
Imports System.Windows.Interactivity
Imports System.Linq

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo
    Implements IScheduleItem
    Implements IMessageReceiver


#Region "ScheduleItem Commands"
    ''' <summary>
    ''' Fills the parameters of a command whose text the caller supplies. OleDb binds parameters by
    ''' position, not by name, so the order of these Add calls, including the ADPI and SUPPLY groups
    ''' that are added only conditionally, must match the placeholders in that command text.
    ''' SelectedOutputRow must hold every output column read below; CanDoSave checks that an output
    ''' row is current before a save.
    ''' </summary>
    Public Sub SetupSaveCommandParameters(ByVal myCommand As System.Data.OleDb.OleDbCommand, ByVal SelectedOutputRow As DataRow)

        'Setup for inserting the product
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectID", Globals.gCurrentProject.ProjectID))
        ' SafeGet stands in an empty string for a missing value, so blank text fields are stored
        ' as empty strings.
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProjectNumber", Globals.SafeGet(Globals.gCurrentProject.ProjectNumber, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Description", Globals.SafeGet(ModelDescShort, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("FamilyCode", Globals.SafeGet(FamilyCode, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("FloModel", Globals.SafeGet(FloModel, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("ImportFlag", ImportFlag))
        ' A stored line number such as "12" is kept. An empty or non-numeric one such as "A3" is
        ' replaced by the project's next line number for its GRD family.
        If LineNumber <> "" AndAlso IsNumeric(LineNumber) Then
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("LineNumber", LineNumber))
        Else
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("LineNumber", Globals.gCurrentProject.GetNextLineNumber(Globals.gCurrentProject.GRDFamily)))
        End If
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Location", Globals.SafeGet(Location, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("ModelCode", Globals.SafeGet(ZenrodorModel, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("ProductClass", Globals.SafeGet(ProductClass, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Quantity", Globals.SafeGetInt(Qty, 0)))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Tag", Globals.SafeGet(Tag, "")))

        'Output fields from the Output datatable
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Airflow", (SelectedOutputRow("Airflow"))))
        ' The DuctVelocity column is filled from the output row's NeckVelocity, and the NC, Pv, Ps
        ' and Pt columns are filled from the output row's Display columns.
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("CoreVelocity", (SelectedOutputRow("CoreVelocity"))))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DuctVelocity", (SelectedOutputRow("NeckVelocity"))))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("NC", (SelectedOutputRow("NCDisplay"))))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("RC", (SelectedOutputRow("RC"))))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("dBA", (SelectedOutputRow("dBA"))))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Pv", (SelectedOutputRow("PvDisplay"))))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Ps", (SelectedOutputRow("PsDisplay"))))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Pt", (SelectedOutputRow("PtDisplay"))))

        'SELECTION SCREEN SPECIFIC
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("GenericOptions", GetSelectedGenericOptions()))
        If Not FaceSize Is Nothing Then
            ' The face-size code is saved as its text form, and a missing face size is saved as an
            ' empty string.
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("FaceSize", ConvertFaceSizeCodeToText(FaceSize)))
        Else
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("FaceSize", String.Empty))
        End If

        ' Only a positive whole inlet diameter is saved. Zero, blank or non-numeric input is saved
        ' as an empty string.
        If Globals.SafeGetInt(InletDiameter, 0) > 0 Then
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("InletDiameter", (Globals.SafeGetInt(InletDiameter, 0))))
        Else
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("InletDiameter", String.Empty))
        End If

        Dim sWidth As String = String.Empty
        Dim sHeight As String = String.Empty

        ' A LINEAR BAR saves only its height, so its width stays empty. The format "0.##" drops
        ' trailing zeros, so 24.0 becomes "24" and 12.5 stays "12.5".
        If ModelType = "LINEAR BAR" Then
            sHeight = Globals.SafeGetDbl(Height, 0).ToString("0.##")
        Else
            ' Both dimensions are formatted only when both can be. Otherwise both are saved
            ' exactly as typed.
            If CanFormatValue("WIDTH") AndAlso CanFormatValue("HEIGHT") Then
                sWidth = Globals.SafeGetDbl(Width, 0).ToString("0.##")
                sHeight = Globals.SafeGetDbl(Height, 0).ToString("0.##")
            Else
                sWidth = Width
                sHeight = Height
            End If
        End If
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Width", Globals.SafeGet(sWidth, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Height", Globals.SafeGet(sHeight, "")))

        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DeflAngleCore", Globals.SafeGet(DeflAngleCore, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DeflAngleLvr", Globals.SafeGet(DeflAngleLvr, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DrumLvrSize", Globals.SafeGet(DrumLvrSize, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("DuctSize", Globals.SafeGet(DuctSize, "")))

        ' These combo-backed fields save the Description of the selected item, not its code.
        ' Without a selection the field is saved as an empty string.
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("CorePattern", GetDataValueFromCombo(cboCorePattern, "Description")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("CeilingType", Globals.SafeGet(CeilingType, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("ActiveLength", Globals.SafeGet(ActiveLength, "")))

        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("AttPlenum", GetDataValueFromCombo(cboAttPlenum, "Description")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("JetType", GetDataValueFromCombo(cboJetType, "Description")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("SlotsDir1", Globals.SafeGet(SlotsDir1, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("SlotsDir2", Globals.SafeGet(SlotsDir2, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("SlotNumber", Globals.SafeGet(SlotNumber, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("SlotWidth", GetDataValueFromCombo(cboSlotWidth, "Description")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("TempDiff", Globals.SafeGet(TempDiff, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("PlenInletSize", GetDataValueFromCombo(cboPlenumInletSize, "Description")))


        'ADPI-specific
        If ADPIEnabled Then
            ' The ADPI results and inputs are added only when ADPI is enabled. DoLoad later treats
            ' a non-empty ADPICool1 or ADPIHeat1 as meaning that mode was checked.
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("ADPICool1", SelectedOutputRow("ADPICool1Display")))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("ADPICool2", SelectedOutputRow("ADPICool2Display")))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("ADPIHeat1", SelectedOutputRow("ADPIHeat1Display")))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("ADPIHeat2", SelectedOutputRow("ADPIHeat2Display")))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("CeilHeight", Globals.SafeGet(CeilingHeight, "")))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("CharLength1", Globals.SafeGet(CharLength1, "")))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("CharLength2", Globals.SafeGet(CharLength2, "")))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("CoolingLoad", Globals.SafeGet(CoolingLoad, "")))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("HeatingLoad", Globals.SafeGet(HeatingLoad, "")))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("InstallType", Globals.SafeGet(InstallationType, "")))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("TLRatio1", SelectedOutputRow("TLRatio1")))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("TLRatio2", SelectedOutputRow("TLRatio2")))
        End If

        'Additional output fields
        If UnitApplication = "SUPPLY" Then
            ' The throw columns exist only for SUPPLY units, so other applications add eight fewer
            ' parameters.
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Throw1All", (SelectedOutputRow("Throw1All"))))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Throw1H", (SelectedOutputRow("Throw1H"))))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Throw1M", (SelectedOutputRow("Throw1M"))))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Throw1L", (SelectedOutputRow("Throw1L"))))

            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Throw2All", (SelectedOutputRow("Throw2All"))))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Throw2H", (SelectedOutputRow("Throw2H"))))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Throw2M", (SelectedOutputRow("Throw2M"))))
            myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("Throw2L", (SelectedOutputRow("Throw2L"))))
        End If

        ' The mesh combo is looked up by its bound property name through SelectionControls rather
        ' than passed in directly.
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("MeshText", GetDataValueFromCombo("MESH", "Description")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("MountHeight", Globals.SafeGet(MountHeight, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("UnitApplication", UnitApplication))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("UnitSize", Globals.SafeGet(UnitSize, "")))

        ' The FLO configuration string is built from the FLOConfigDefinition of the model that
        ' ModelViewSource currently points at, so the model view must be positioned on the saved
        ' model.
        Dim tmpFLOConfig As String = Globals.SafeGet(ModelViewSource.View.CurrentItem("FLOConfigDefinition"), "")
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("FLOConfig", GetFLOConfigString(tmpFLOConfig)))

        ' ConfigString is rebuilt from the current screen, with the previous value passed in. The
        ' view-model property is overwritten as a side effect of building the save parameters.
        ConfigString = ConfigMaker.MakeConfigFromScreen(Me, Globals.SafeGet(ZenrodorModel, ""), ImportFlag, ConfigString).Value

        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("ConfigString", Globals.SafeGet(ConfigString, "")))
        myCommand.Parameters.Add(New System.Data.OleDb.OleDbParameter("ConfigVersion", ConfigVersion))


    End Sub

    ''' <summary>
    ''' Reads one field of the combo's selected item by indexing ItemsSource at SelectedIndex. A
    ''' missing combo, missing source, no selection or any exception during the lookup gives an
    ''' empty string.
    ''' </summary>
    Public Function GetDataValueFromCombo(cbo As Windows.Controls.ComboBox, sFieldName As String) As String
        If cbo Is Nothing OrElse cbo.ItemsSource Is Nothing OrElse cbo.SelectedIndex < 0 Then Return ""
        Try
            Return Globals.SafeGet(cbo.ItemsSource.Cast(Of Object)().ElementAt(cbo.SelectedIndex)(sFieldName), "")

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as the overload above, but the combo is found by its bound property name in
    ''' SelectionControls. An unknown name, a missing entry, no selection or any exception gives an
    ''' empty string.
    ''' </summary>
    Public Function GetDataValueFromCombo(cboBoundProp As String, sFieldName As String) As String
        Dim sRet As String = String.Empty
        Dim cbo As Windows.Controls.ComboBox = Nothing

        If Not String.IsNullOrEmpty(cboBoundProp) AndAlso SelectionControls IsNot Nothing AndAlso SelectionControls.ContainsKey(cboBoundProp) Then
            Dim ie As InputElement = SelectionControls(cboBoundProp)
            If ie IsNot Nothing Then
                cbo = ie.Control
            End If
        End If

        If cbo IsNot Nothing AndAlso cbo.ItemsSource IsNot Nothing AndAlso cbo.SelectedIndex >= 0 Then
            Try
                sRet = Globals.SafeGet(cbo.ItemsSource.Cast(Of Object)().ElementAt(cbo.SelectedIndex)(sFieldName), "")
            Catch ex As Exception
            End Try
        End If
        Return sRet
    End Function

    ''' <summary>
    ''' Selects the item whose Code equals sCode. The method exits early when the combo is missing,
    ''' the code is empty or that code is already selected. A code not present in Items leaves the
    ''' current selection unchanged.
    ''' </summary>
    Public Sub SelectComboOptionByCode(cbo As Windows.Controls.ComboBox, sCode As String)
        If cbo Is Nothing OrElse String.IsNullOrEmpty(sCode) OrElse cbo.SelectedValue = sCode Then Exit Sub
        Dim bFound As Boolean = False
        For i As Integer = 0 To cbo.Items.Count - 1
            If Not bFound AndAlso (cbo.Items(i)("Code")) = sCode Then
                bFound = True
                Exit For
            End If
        Next
        If bFound Then
            cbo.SelectedValue = sCode
        End If
    End Sub


    ''' <summary>
    ''' Saving needs a current output row, because SetupSaveCommandParameters reads every result
    ''' column from it.
    ''' </summary>
    Public Function CanDoSave() As Boolean
        '----------------------------------------------------------------------------------------------------
        'Make sure we have a selected output row before saving.
        '----------------------------------------------------------------------------------------------------

        If GRDOutputViewSource.View.CurrentItem Is Nothing Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' A non-zero LineItemID loads that schedule row into the screen. A zero ID comes from the
    ''' model screen and only sets FloModel.
    ''' </summary>
    Public Sub DoLoad(ByVal o As ShowScreenGRDByIDMessage)
        'Load from Schedule Page

        SelectedAirTemp = Calculators.ConvertIfNeeded(Globals.gCurrentProject.Defaults.ColdAirTemp, "FarenheitToCelsius")

        ' Only the displayed unit symbol follows the project's metric setting.
        If Globals.gCurrentProject.Defaults.IsMetric Then
            CelsiusOrFarenheitSymbol = "°C"
        Else
            CelsiusOrFarenheitSymbol = "°F"
        End If

        Dim iLineItemID As Integer
        Dim sFloModel As String = ""

        iLineItemID = o.LineItemID
        sFloModel = o.SelectedModelCode

        ' The ID is an Integer, so only digits reach the query text.
        Dim sSQL As String = "SELECT * FROM GRDMasterSchedule WHERE ID=" & iLineItemID
        ConfigString = ""

        If iLineItemID <> 0 Then
            'load data from db into line item object
            Dim cn As New System.Data.OleDb.OleDbConnection(My.Settings.UserDataConnectionString)
            Dim da As New System.Data.OleDb.OleDbDataAdapter(sSQL, cn)
            Dim ds As New DataSet()
            da.Fill(ds)

            Dim dr As DataRow
            If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                dr = ds.Tables(0).Rows(0)

                'Check if unsupported model configuration
                If Not Globals.MyModelManager.IsZenrodorModelSupported(Globals.SafeGet(dr("ModelCode"), "")) Then
                    HandleUnsupportedItemConfiguration()
                    Exit Sub
                End If

                'Check if unsupported part number
                If Not Globals.MyPartNumberValidator.PartNumberSupported(dr) Then
                    LineNumber = Globals.SafeGet(dr("LineNumber"), "")
                    HandleInvalidPartNumber()
                    Exit Sub
                End If

            Else
                ' No matching row shows a short timed message and leaves the screen as it was.
                Globals.ShowTimedMsgBox("LineItem couldn't be loaded", 1)
                Exit Sub
            End If

            WasModified = True
            ' The filter runs first so the model view holds this product class's rows before it is
            ' positioned on FloModel.
            FilterModelViewSourceByProductClass(Globals.SafeGet(dr("ProductClass"), ""))
            UnitApplication = Globals.SafeGet(dr("UnitApplication"), "")
            SetFloModel(dr)
            SetModelViewSourcePosition(FloModel)

            ZenrodorModel = Globals.SafeGet(dr("ModelCode"), "")
            ' Family, class and current config version come from the positioned model row. Both
            ' config versions default to 1 when absent.
            FamilyCode = Globals.SafeGet(ModelViewSource.View.CurrentItem("FamilyCode"), "")
            ProductClass = Globals.SafeGet(ModelViewSource.View.CurrentItem("ProductClass"), "")
            ConfigVersion = Globals.SafeGetDbl(ModelViewSource.View.CurrentItem("ConfigVersion"), 1)
            SavedConfigVersion = Globals.SafeGetDbl(dr("ConfigVersion"), 1)

            SetMissingScheduleFields(dr, iLineItemID)


            ' Removing before adding keeps the handler attached exactly once, however many times
            ' this runs. Removing a handler that is not attached does nothing.
            RemoveHandler ModelViewSource.View.CurrentChanged, lmbModelChanged
            AddHandler ModelViewSource.View.CurrentChanged, lmbModelChanged
            Model_Selected()

            ' The saved line values are assigned after Model_Selected, so they are the last values
            ' written for these fields.
            LineNumber = Globals.SafeGet(dr("LineNumber"), "")
            Qty = Globals.SafeGetInt(dr("Quantity"), 0)
            Location = Globals.SafeGet(dr("Location"), "")
            Tag = Globals.SafeGet(dr("Tag"), "")
            ImportFlag = Globals.SafeGetBln(dr("ImportFlag"), False)
            ConfigString = Globals.SafeGet(dr("ConfigString"), "")

            'Special - use Airflow field here, we set MaxCFM too
            MaxCFM = ""
            ' The schedule stores a single airflow, which is loaded as MinCFM with MaxCFM left
            ' blank.
            MinCFM = Globals.SafeGet(dr("Airflow"), "")

            ' The stored FLO config is brought up to the current model's config version before its
            ' properties are applied. For example, a saved version 1 against a current version 2
            ' is upgraded here.
            UpdateFloConfigToCurrentVersion(dr, ConfigVersion, SavedConfigVersion)

            SetPropertiesFromFLOConfig(ModelViewSource.View.CurrentItem("FLOConfigDefinition"), Globals.SafeGet(dr("FLOConfig"), ""), dr)

            '(Tell model screen about our new zenrodor model)
            ' Runs before the ADPI inputs are restored, because its handlers can set up the ADPI
            ' panel again and reset them to the defaults.
            CallModelScreenEventHandlers()

            ' A blank stored ADPI input is skipped, so the value already on the screen stays in
            ' place.
            If Globals.SafeGet(dr("InstallType"), "").Length > 0 Then
                InstallationType = dr("InstallType")
            End If
            If Globals.SafeGet(dr("CharLength1"), "").Length > 0 Then
                CharLength1 = dr("CharLength1")
            End If
            If Globals.SafeGet(dr("CharLength2"), "").Length > 0 Then
                CharLength2 = dr("CharLength2")
            End If
            If Globals.SafeGet(dr("CeilHeight"), "").Length > 0 Then
                CeilingHeight = dr("CeilHeight")
            End If
            If Globals.SafeGet(dr("HeatingLoad"), "").Length > 0 Then
                HeatingLoad = dr("HeatingLoad")
            End If
            If Globals.SafeGet(dr("CoolingLoad"), "").Length > 0 Then
                CoolingLoad = dr("CoolingLoad")
            End If

            ' ADPICool1 and ADPIHeat1 are saved only when ADPI is enabled, so their presence is
            ' what restores the cooling and heating checkboxes.
            If Globals.SafeGet(dr("ADPICool1"), "").Length > 0 Then
                CoolModeChecked = True
            Else
                CoolModeChecked = False
            End If
            If Globals.SafeGet(dr("ADPIHeat1"), "").Length > 0 Then
                HeatModeChecked = True
            Else
                HeatModeChecked = False
            End If

            'SELECTION SCREEN SPECIFIC
            SetSelectedGenericOptions(Globals.SafeGet(dr("GenericOptions"), ""))


            ' Raising the event makes bindings re-read AreAllFieldsValid after the bulk load.
            RaisePropertyChanged("AreAllFieldsValid")

            'Load the output grids
            GRDOutputViewSource.View.MoveCurrentToFirst()
            ' The first output row becomes current, so a save can follow straight away.
            ViewSchedule = True

            '(Stay on selection screen)
            GalaSoft.MvvmLight.Messaging.Messenger.Default.Send(Of ShowSelectionScreenMessage)(New ShowSelectionScreenMessage(ProductClass))

        Else
            'from Model Screen
            If sFloModel <> "" Then
                ' An empty model code from the model screen leaves FloModel unchanged.
                FloModel = sFloModel
            End If

        End If

    End Sub

    ''' <summary>
    ''' Clears the model selection, inputs and descriptions, and shows the invalid part number
    ''' panel. WasModified is set so the cleared screen counts as changed.
    ''' </summary>
    Private Sub HandleInvalidPartNumber()
        If UtilityFunctions.IsValidViewSource(ModelViewSource, False) Then
            ModelViewSource.View.MoveCurrentTo(Nothing)
        End If
        InitializeInputParameters()
        ClearInputPanel()
        ModelDescShort = String.Empty
        ModelDescExtended = String.Empty
        WasModified = True
        InvalidPNPanelVisibility = Windows.Visibility.Visible
    End Sub

    Private Sub HandleUnsupportedItemConfiguration()
        ' Only sets the info text. DoLoad exits right after this call, so the rest of the row is
        ' not loaded.
        InfoMsgText = "Item configuration not supported. Please contact Dravatra Engineering."
    End Sub

    Private Sub SetFloModel(dr As DataRow)
        ' A row without a FloModel gets one derived from its ModelCode and UnitApplication.
        Dim sFloModel As String = Globals.SafeGet(dr("FloModel"), "")
        If String.IsNullOrEmpty(sFloModel) Then
            FloModel = Globals.MyModelManager.GetFloModelFromZenrodorModel(Globals.SafeGet(dr("ModelCode"), ""), Globals.SafeGet(dr("UnitApplication"), ""))
        Else
            FloModel = sFloModel
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Scans ModelViewSource's row array in order and returns the index of the first row whose
    ''' FloModel matches, or -1 when nothing matches or the view source is not valid.
    ''' </summary>
    Public Function GetModelPositionFromFields(sModelCode As String) As Integer
        'CAREFUL!!! ModelsTable is not sorted so that I can do a binary search!
        Dim ModelPosition As Integer = -1

        If UtilityFunctions.IsValidViewSource(ModelViewSource, False) Then
            Dim dr() As DataRow = ModelViewSource.Source
            Dim i As Integer = 0
            Dim FoundFlg As Boolean = False
            For i = 0 To dr.Length - 1
                If Not FoundFlg AndAlso Globals.SafeGet(dr(i)("FloModel") = sModelCode, "") Then
                    ModelPosition = i : FoundFlg = True
                ElseIf FoundFlg Then
                    Exit For
                End If
            Next
        End If

        Return ModelPosition

    End Function

    ''' <summary>
    ''' Scans the same row array for the first row whose ID equals iModelID, and returns its index
    ''' or -1. The flag makes the loop stop one row after the first match, so later duplicates are
    ''' ignored.
    ''' </summary>
    Public Function GetModelPositionFromID(iModelID As Integer) As Integer
        'CAREFUL!!! ModelsTable is not sorted so that I can do a binary search!
        Dim ModelPosition As Integer = -1

        If UtilityFunctions.IsValidViewSource(ModelViewSource, False) Then
            Dim dr() As DataRow = ModelViewSource.Source
            Dim i As Integer = 0
            Dim FoundFlg As Boolean = False
            For i = 0 To dr.Length - 1
                If Not FoundFlg AndAlso Globals.SafeGet(dr(i)("ID") = iModelID, "") Then
                    ModelPosition = i : FoundFlg = True
                ElseIf FoundFlg Then
                    Exit For
                End If
            Next
        End If

        Return ModelPosition

    End Function

    ''' <summary>
    ''' Returns the index of the first row whose column value matches sKey, either by equality or by
    ''' substring. Only the row value is upper-cased, so sKey must already be upper case to match.
    ''' For example, the key "ABC" finds "abc", but the key "abc" finds nothing.
    ''' </summary>
    Public Function GetCollPositionFromColumnValue(coll As Windows.Data.CollectionViewSource, sColumn As String, sKey As String, bExactMatch As Boolean) As Integer
        Dim collPos As Integer = -1
        If Not UtilityFunctions.IsValidViewSource(coll, False) Then Return collPos

        Dim dr() As DataRow = {}
        Dim dt As New DataTable
        Dim bHasColumn As Boolean = False

        ' Only a DataTable source is searched. An array of rows, as FilterModelCombo puts into
        ' ModelViewSource, is not a DataTable, so such a source gives -1.
        If coll.Source.GetType Is GetType(DataTable) Then
            dr = coll.Source.Select()
        End If

        ' With no rows, or without the requested column, no position is set and -1 is returned.
        If dr.Length > 0 AndAlso dr(0).Table.Columns.Contains(sColumn) Then bHasColumn = True

        'Only set position if view has needed column
        If bHasColumn Then
            Dim bFoundFlg As Boolean = False
            Dim i As Integer = 0
            Dim sRowValue As String

            For i = 0 To dr.Length - 1
                sRowValue = (Globals.SafeGet(dr(i)(sColumn), "")).ToUpper
                If Not bFoundFlg Then
                    If bExactMatch AndAlso sRowValue = sKey Then
                        collPos = i : bFoundFlg = True
                    ElseIf Not bExactMatch AndAlso sRowValue.Contains(sKey) Then
                        collPos = i : bFoundFlg = True
                    End If
                ElseIf bFoundFlg Then
                    Exit For
                End If
            Next
        End If

        Return collPos
    End Function

#Region "message handlers"
    ''' <summary>
    ''' Acts only when the product class actually changes, so repeating the same message keeps the
    ''' current model and inputs.
    ''' </summary>
    Public Sub FilterModelCombo(ByVal o As FilterModelComboMessage)
        '---------------------------------------------------------------------------------------------------
        'The ViewModel will send this message when the view needs to filter the Model combobox's rowsource 
        'based on prd class. 
        'We also switch to mode zenrodor model changed, so that rest of screen changes.
        '---------------------------------------------------------------------------------------------------

        'first filter the model rowsource, based on prod class selection 
        If o.ProductClass <> ProductClass Then
            ' Single quotes in the class are doubled so the filter expression stays well formed.
            ' The rows come back sorted by OrderBy, which is the order the position searches scan.
            Dim dr() As DataRow = ModelsTable.Select("[ProductClass] ='" & If(o.ProductClass, "").Replace("'", "''") & "'", "[OrderBy] ASC")

            ModelViewSource.Source = dr
            RemoveHandler ModelViewSource.View.CurrentChanged, lmbModelChanged
            AddHandler ModelViewSource.View.CurrentChanged, lmbModelChanged
            ' Clearing the current item leaves no model selected for the new class until
            ' LoadPreviousModel runs after the input panel is cleared.
            ModelViewSource.View.MoveCurrentTo(Nothing)

            ProductClass = o.ProductClass

            ClearInputPanel()
            LoadPreviousModel()

        End If

    End Sub

    ''' <summary>
    ''' A model picked on the model screen is a fresh choice, so ImportFlag is reset before the view
    ''' is positioned and Model_Selected rebuilds the screen. An empty code is ignored.
    ''' </summary>
    Public Sub ChangeModel(ByVal o As ShowGRDModelMessage)
        If o.SelectedModelCode <> "" Then
            ImportFlag = False
            FloModel = o.SelectedModelCode
            SetModelViewSourcePosition(FloModel)
            Model_Selected()

        End If
    End Sub

#End Region


End Class
