''' <summary>
''' Holds display metadata for one schedule field, read from a metadata DataTable, alongside many
''' small data classes whose constructors copy their arguments into public fields.
''' ScheduleFieldMetaData keeps the table in _DT and fills its fourteen values through GetMetaData,
''' which matches by field name and schedule type, or GetMetaDataByColumn, which matches by any
''' named column. Each lookup either copies the first matching row or resets every value through
''' ClearValues, so nothing from an earlier lookup survives a miss. DeepCopy gives a separate holder
''' bound to the same table, and ManageViewsUpdateMessage carries one of these holders. A few of the
''' other classes derive values from a Project, a ModelMetadata or a configuration string; the rest
''' only store what they are given.
''' </summary>
Public Class ScheduleFieldMetaData
    ''' <summary>
    ''' Every lookup reads this table, and because it is Protected, derived classes share it. The
    ''' constructor accepts Nothing; in that case both lookup methods only reset the values.
    ''' </summary>
    Protected _DT As DataTable
    Private _FieldName As String
    Private _FieldLabel As String
    Private _FieldDescription As String
    Private _DataType As String
    Private _StringFormatImperial As String
    Private _StringFormatMetric As String
    Private _UoMIMperial As String
    Private _UoMMetric As String
    Private _UoMLabelImperial As String
    Private _UoMLabelMetric As String
    Private _ImperialToMetricFormula As String
    ''' <summary>
    ''' After ClearValues this is -2147483648.0, the same default both lookups pass to SafeGetDbl. A
    ''' cleared holder and a row read with that default therefore look the same through this field.
    ''' </summary>
    Private _DashThreshold As Double
    Private _DashOutput As String
    Private _TooltipText As String

    ''' <summary>
    ''' Calling ClearValues makes every string property start as an empty string rather than
    ''' Nothing. DeepCopy's Substring calls rely on that.
    ''' </summary>
    Public Sub New(ByVal inDT As DataTable)
        _DT = inDT
        ClearValues()
    End Sub

    Public Property FieldName() As String
        Get
            Return _FieldName
        End Get
        Set(ByVal value As String)
            _FieldName = value
        End Set
    End Property

    Public Property FieldLabel() As String
        Get
            Return _FieldLabel
        End Get
        Set(ByVal value As String)
            _FieldLabel = value
        End Set
    End Property

    Public Property FieldDescription() As String
        Get
            Return _FieldDescription
        End Get
        Set(ByVal value As String)
            _FieldDescription = value
        End Set
    End Property

    Public Property DataType() As String
        Get
            Return _DataType
        End Get
        Set(ByVal value As String)
            _DataType = value
        End Set
    End Property

    Public Property StringFormatImperial() As String
        Get
            Return _StringFormatImperial
        End Get
        Set(ByVal value As String)
            _StringFormatImperial = value
        End Set
    End Property

    Public Property StringFormatMetric() As String
        Get
            Return _StringFormatMetric
        End Get
        Set(ByVal value As String)
            _StringFormatMetric = value
        End Set
    End Property

    Public Property UoMIMperial() As String
        Get
            Return _UoMIMperial
        End Get
        Set(ByVal value As String)
            _UoMIMperial = value
        End Set
    End Property

    Public Property UoMMetric() As String
        Get
            Return _UoMMetric
        End Get
        Set(ByVal value As String)
            _UoMMetric = value
        End Set
    End Property

    Public Property UoMLabelImperial() As String
        Get
            Return _UoMLabelImperial
        End Get
        Set(ByVal value As String)
            _UoMLabelImperial = value
        End Set
    End Property

    Public Property UoMLabelMetric() As String
        Get
            Return _UoMLabelMetric
        End Get
        Set(ByVal value As String)
            _UoMLabelMetric = value
        End Set
    End Property

    Public Property ImperialToMetricFormula() As String
        Get
            Return _ImperialToMetricFormula
        End Get
        Set(ByVal value As String)
            _ImperialToMetricFormula = value
        End Set
    End Property

    Public Property DashThreshold() As Double
        Get
            Return _DashThreshold
        End Get
        Set(ByVal value As Double)
            _DashThreshold = value
        End Set
    End Property

    Public Property DashOutput() As String
        Get
            Return _DashOutput
        End Get
        Set(ByVal value As String)
            _DashOutput = value
        End Set
    End Property

    Public Property TooltipText() As String
        Get
            Return _TooltipText
        End Get
        Set(ByVal value As String)
            _TooltipText = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the state used when no metadata is found: an empty string for every text value and
    ''' -2147483648.0 for DashThreshold. Both lookups call this on a miss, and the constructor calls
    ''' it so a new instance starts in the same state.
    ''' </summary>
    Public Sub ClearValues()
        FieldName = ""
        FieldLabel = ""
        FieldDescription = ""
        DataType = ""
        StringFormatImperial = ""
        StringFormatMetric = ""
        UoMIMperial = ""
        UoMMetric = ""
        UoMLabelImperial = ""
        UoMLabelMetric = ""
        ImperialToMetricFormula = ""
        DashThreshold = -2147483648.0
        DashOutput = ""
        TooltipText = String.Empty
    End Sub

    ''' <summary>
    ''' Prepares a value for a single-quoted DataTable.Select literal. Doubling each apostrophe
    ''' keeps it inside the value instead of ending the literal, so 6' Duct becomes 6'' Duct.
    ''' Nothing becomes an empty string, so the filter then compares the column against ''.
    ''' </summary>
    Private Shared Function EscapeFilterValue(ByVal sValue As String) As String
        If sValue Is Nothing Then
            Return ""
        End If
        Return sValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Copies the first returned row into the properties. For example, ("Airflow", "TU") selects
    ''' rows with FieldName 'Airflow' and ScheduleType 'TU' or NULL, and the TU row wins when both
    ''' exist. If there is no table or no match, ClearValues runs instead.
    ''' </summary>
    Public Sub GetMetaData(ByVal sField As String, ByVal sScheduleType As String)
        If _DT IsNot Nothing Then
            Dim rows As DataRow()
            ' A row matches on FieldName and on either this schedule type or a NULL
            ' ScheduleType, so one generic row serves every schedule type. Sorting ScheduleType
            ' descending puts NULLs last, so when both a specific and a generic row match,
            ' rows(0) is the specific row.
            Dim filter As String = String.Format("[FieldName] = '{0}' AND ([ScheduleType] = '{1}' OR [ScheduleType] IS NULL)", EscapeFilterValue(sField), EscapeFilterValue(sScheduleType))
            ' Select returns the matching rows in the requested sort order. No match gives an
            ' empty array, not Nothing, which is why only Length is checked.
            rows = _DT.Select(filter, "[ScheduleType] DESC")
            If rows.Length >= 1 Then
                ' The defaults passed to SafeGet and SafeGetDbl in this block are the same values
                ' ClearValues assigns.
                FieldName = Globals.SafeGet(rows(0)("FieldName"), "")
                FieldLabel = Globals.SafeGet(rows(0)("FieldLabel"), "")
                FieldDescription = Globals.SafeGet(rows(0)("FieldDescription"), "")
                DataType = Globals.SafeGet(rows(0)("DataType"), "")
                StringFormatImperial = Globals.SafeGet(rows(0)("StringFormatImperial"), "")
                StringFormatMetric = Globals.SafeGet(rows(0)("StringFormatMetric"), "")
                UoMIMperial = Globals.SafeGet(rows(0)("UoMIMperial"), "")
                UoMMetric = Globals.SafeGet(rows(0)("UoMMetric"), "")
                UoMLabelImperial = Globals.SafeGet(rows(0)("UoMLabelImperial"), "")
                UoMLabelMetric = Globals.SafeGet(rows(0)("UoMLabelMetric"), "")
                ImperialToMetricFormula = Globals.SafeGet(rows(0)("ImperialToMetricFormula"), "")
                DashThreshold = Globals.SafeGetDbl(rows(0)("DashThreshold"), -2147483648.0)
                DashOutput = Globals.SafeGet(rows(0)("DashOutput"), "")
                TooltipText = Globals.SafeGet(rows(0)("TooltipText"), "")
                ' Leaving here keeps the ClearValues calls below from wiping the values just read.
                Exit Sub
            End If
            ClearValues()
            Exit Sub
        End If
        ClearValues()
    End Sub

    ''' <summary>
    ''' Matches the column named by sColumn against sField, limited to rows whose ScheduleType
    ''' equals sType exactly. Unlike GetMetaData, there is no NULL ScheduleType fallback and no
    ''' sort, so rows(0) is whichever row Select returns first. For example, ("GRD", "FieldLabel",
    ''' "Throw") builds ScheduleType='GRD' AND FieldLabel='Throw'.
    ''' </summary>
    Public Sub GetMetaDataByColumn(ByVal sType As String, ByVal sColumn As String, ByVal sField As String)
        If _DT IsNot Nothing Then
            Dim rows As DataRow() = Nothing
            Try
                ' Only the two values pass through EscapeFilterValue; sColumn is inserted as
                ' written. If Select throws, for instance on an unknown column name, the exception
                ' is swallowed and rows stays Nothing.
                rows = _DT.Select("ScheduleType='" & EscapeFilterValue(sType) & "' AND " & sColumn & "='" & EscapeFilterValue(sField) & "'")
            Catch ex As Exception
            End Try
            ' A failed Select (Nothing) and no match (empty array) both end with a cleared holder.
            If rows Is Nothing OrElse rows.Length = 0 Then
                ClearValues()
                Exit Sub
            End If
            ' TooltipText is assigned in this branch along with every other field.
            If rows.Length >= 1 Then
                FieldName = Globals.SafeGet(rows(0)("FieldName"), "")
                FieldLabel = Globals.SafeGet(rows(0)("FieldLabel"), "")
                FieldDescription = Globals.SafeGet(rows(0)("FieldDescription"), "")
                DataType = Globals.SafeGet(rows(0)("DataType"), "")
                StringFormatImperial = Globals.SafeGet(rows(0)("StringFormatImperial"), "")
                StringFormatMetric = Globals.SafeGet(rows(0)("StringFormatMetric"), "")
                UoMIMperial = Globals.SafeGet(rows(0)("UoMIMperial"), "")
                UoMMetric = Globals.SafeGet(rows(0)("UoMMetric"), "")
                UoMLabelImperial = Globals.SafeGet(rows(0)("UoMLabelImperial"), "")
                UoMLabelMetric = Globals.SafeGet(rows(0)("UoMLabelMetric"), "")
                ImperialToMetricFormula = Globals.SafeGet(rows(0)("ImperialToMetricFormula"), "")
                DashThreshold = Globals.SafeGetDbl(rows(0)("DashThreshold"), -2147483648.0)
                DashOutput = Globals.SafeGet(rows(0)("DashOutput"), "")
                TooltipText = Globals.SafeGet(rows(0)("TooltipText"), "")
                Exit Sub
            End If
        Else
            ' With no table to query, this resets the values just as GetMetaData does.
            ClearValues()
        End If
    End Sub

    ''' <summary>
    ''' Returns a new instance bound to the same DataTable, so later lookups on the copy read
    ''' the same metadata rows. TooltipText is copied along with the other values.
    ''' </summary>
    Public Function DeepCopy() As ScheduleFieldMetaData
        ' Passing _DT shares the same table reference. The constructor's ClearValues runs first
        ' and is then overwritten by each assignment below.
        Dim copy As New ScheduleFieldMetaData(_DT)
        ' Substring(0) needs every string property to be non-Nothing. They start empty, but if a
        ' caller has set one to Nothing, DeepCopy throws NullReferenceException.
        copy.FieldName = FieldName.Substring(0)
        copy.FieldLabel = FieldLabel.Substring(0)
        copy.FieldDescription = FieldDescription.Substring(0)
        copy.DataType = DataType.Substring(0)
        copy.StringFormatImperial = StringFormatImperial.Substring(0)
        copy.StringFormatMetric = StringFormatMetric.Substring(0)
        copy.UoMIMperial = UoMIMperial.Substring(0)
        copy.UoMMetric = UoMMetric.Substring(0)
        copy.UoMLabelImperial = UoMLabelImperial.Substring(0)
        copy.UoMLabelMetric = UoMLabelMetric.Substring(0)
        copy.ImperialToMetricFormula = ImperialToMetricFormula.Substring(0)
        ' DashThreshold is a Double, so plain assignment gives the copy its own value.
        copy.DashThreshold = DashThreshold
        copy.DashOutput = DashOutput.Substring(0)
        copy.TooltipText = TooltipText.Substring(0)
        Return copy
    End Function
End Class

Public Class DeletedItemMessage
    Public Family As String
    Public Sub New(ByVal sFamily As String)
        Family = sFamily
    End Sub
End Class

''' <summary>
''' ShowScreenTUMessage, ShowScreenGRDMessage and ShowScreenSLMessage derive from this class. The
''' fields stay Nothing until a derived constructor runs, and every one of those constructors sets
''' all three.
''' </summary>
Public Class ShowScreenModelBase
    Public SelectedModelFamily As String
    Public SelectedModelCode As String
    Public SelectedProductClass As String
    Public Sub New()

    End Sub
End Class

Public Class ShowSelectionScreenMessage
    Public SelectedProductClass As String
    Public Sub New(ByVal prodClass As String)
        SelectedProductClass = prodClass
    End Sub
End Class

''' <summary>
''' Value is typed Object, so a setting of any type fits. Type is an empty string when the caller
''' omits it.
''' </summary>
Public Class DefaultSettingChanged
    Public PropName As String
    Public Type As String
    Public Value As Object
    Public Sub New(ByVal sProperty As String, ByVal val As Object, Optional ByVal sType As String = "")
        PropName = sProperty
        Value = val
        Type = sType
    End Sub
End Class

''' <summary>
''' The constructor sets nothing, so Selectable stays False unless the sender assigns it afterwards.
''' </summary>
Public Class UnitsOfMeasureChanged
    Public Selectable As Boolean
    Public Sub New()

    End Sub
End Class

Public Class FilterMenuByProductType
    Public ProductType As String
    Public Sub New(ByVal type As String)
        ProductType = type
    End Sub
End Class

''' <summary>
''' Can be built from a Project, reading its product type description and its defaults' metric flag,
''' or from explicit values.
''' </summary>
Public Class FilterProductMenu
    Public ProductType As String
    Public IsMetric As Boolean
    Public Sub New(ByVal p As Project)
        ProductType = p.ProductTypeDescription
        ' A Project without Defaults is treated as not metric instead of failing on the member
        ' access.
        If p.Defaults IsNot Nothing Then
            IsMetric = p.Defaults.IsMetric
        Else
            IsMetric = False
        End If
    End Sub
    ''' <summary>
    ''' metric defaults to False, the same fallback the Project constructor uses.
    ''' </summary>
    Public Sub New(ByVal type As String, Optional ByVal metric As Boolean = False)
        ProductType = type
        IsMetric = metric
    End Sub
End Class

Public Class ToggleProductType
    Public Selectable As Boolean
    Public Sub New(ByVal bSelect As Boolean)
        Selectable = bSelect
    End Sub
End Class

Public Class SelectScheduleViewMessage
    Public ViewRow As DataRow
    Public Sub New(ByVal dr As DataRow)
        ViewRow = dr
    End Sub
End Class

''' <summary>
''' This class, like the other field-less classes here, carries no data; only its type tells
''' receivers anything.
''' </summary>
Public Class ScheduleViewUpdateMessage
    Public Sub New()

    End Sub
End Class


Public Class SelectScheduleTabMessage
    Public TabPage As Integer
    Public Sub New(ByVal iTab As Integer)
        TabPage = iTab
    End Sub
End Class

Public Class TUScheduleUpdateMessage
    Public Sub New()

    End Sub
End Class

Public Class GRDScheduleUpdateMessage
    Public Sub New()

    End Sub
End Class

Public Class SLScheduleUpdateMessage
    Public Sub New()

    End Sub
End Class

Public Class ResultsGridUpdateMessage
    Public ResultsTable As DataTable
    Public Sub New(ByVal dt As DataTable)
        ResultsTable = dt
    End Sub
End Class

''' <summary>
''' The fields hold the caller's list and table by reference. Changes the sender makes after
''' building the message are therefore visible to anyone reading it.
''' </summary>
Public Class LineItemOperationMessage
    Public Operation As String
    Public FamilyType As String
    Public LineItems As List(Of Integer)
    Public ScheduleTable As DataTable
    Public Sub New(ByVal sOperationIn As String, ByVal sFamilyType As String, ByVal lstLI As List(Of Integer), ByVal dt As DataTable)
        Operation = sOperationIn
        FamilyType = sFamilyType
        LineItems = lstLI
        ScheduleTable = dt
    End Sub
End Class

Public Class ScheduleColumnsChanged
    Public Name As String
    Public Columns As String()
    Public Sub New(ByVal grdName As String, ByVal cols As String())
        Name = grdName
        Columns = cols
    End Sub
End Class

Public Class ExportToExcelMessage
    Public TableName As String
    Public Columns As String()
    Public Sub New(ByVal Table As String, ByVal arrColumns As String())
        TableName = Table
        Columns = arrColumns
    End Sub
End Class

''' <summary>
''' MetaData is held by reference, so later lookups on that same holder change what this message
''' carries; DeepCopy gives a separate holder instead.
''' </summary>
Public Class ManageViewsUpdateMessage
    Public ViewCollections As Dictionary(Of String, System.Windows.Data.CollectionViewSource)
    Public MetaData As ScheduleFieldMetaData
    Public SelectedViewType As String
    Public ChangeSelection As Boolean
    Public ModelID As Integer
    Public Sub New(ByVal newAllViews As Dictionary(Of String, System.Windows.Data.CollectionViewSource), ByVal oMeta As ScheduleFieldMetaData, ByVal sView As String, ByVal bChangeSelection As Boolean, ByVal nModelID As Integer)
        ViewCollections = newAllViews
        MetaData = oMeta
        SelectedViewType = sView
        ChangeSelection = bChangeSelection
        ModelID = nModelID
    End Sub
End Class

''' <summary>
''' The two-string constructor always sets product class "TU". The ModelMetadata constructor takes
''' the class from the metadata instead, so the two paths can produce different classes.
''' </summary>
Public Class ShowScreenTUMessage
    Inherits ShowScreenModelBase
    Public Sub New(ByVal sModelFamily As String, ByVal sModelCode As String)
        SelectedModelFamily = sModelFamily
        SelectedModelCode = sModelCode
        SelectedProductClass = "TU"
    End Sub

    Public Sub New(ByVal clsModelMeta As ModelMetadata)
        ' Substring(0) throws if any of ModelFamily, FloModel or ProductClass is Nothing, so all
        ' three must be set on clsModelMeta.
        SelectedModelFamily = clsModelMeta.ModelFamily.Substring(0)
        SelectedModelCode = clsModelMeta.FloModel.Substring(0)
        SelectedProductClass = clsModelMeta.ProductClass.Substring(0)
    End Sub
End Class

''' <summary>
''' Identifies the target by line item ID and model code, and does not derive from
''' ShowScreenModelBase; the GRD and SL ByID messages have the same shape.
''' </summary>
Public Class ShowScreenTUByIDMessage
    Public LineItemID As Integer
    Public SelectedModelCode As String
    Public Sub New(ByVal nLIID As Integer, ByVal sSelectedModel As String)
        LineItemID = nLIID
        SelectedModelCode = sSelectedModel
    End Sub
End Class

Public Class ShowTUModelMessage
    Public SelectedModelCode As String
    Public Sub New(ByVal sModelCode As String)
        SelectedModelCode = sModelCode
    End Sub
End Class

Public Class RemoveAttenuationElementMessage
    Public ElementID As Integer
    Public Sequence As Integer
    Public Sub New(ByVal nElementID As Integer, ByVal nSequence As Integer)
        ElementID = nElementID
        Sequence = nSequence
    End Sub
End Class

''' <summary>
''' The constructor never sets ElementID, so it is 0 unless the sender assigns it after
''' construction.
''' </summary>
Public Class ClearAttenuationElementsMessage
    Public ElementID As Integer
    Public Sub New()

    End Sub
End Class

Public Class AttenuationProfileBeenModified
    Public beenModded As Boolean
    ''' <summary>
    ''' An untyped ArrayList, so this class does not fix the element type of the levels it carries.
    ''' </summary>
    Public IL_Levels As ArrayList
    Public Sub New(ByVal bm As Boolean, ByVal al As ArrayList)
        beenModded = bm
        IL_Levels = al
    End Sub
End Class

Public Class UpdateAttenuationProfiles

    Public Sub New()

    End Sub
End Class

Public Class ShowFanCurveChart
    Public Visible As Boolean
    Public ChartSourceID As Integer
    Public LineItemID As Integer
    ''' <summary>
    ''' SourceID is converted to Integer when stored in ChartSourceID, so readers get the numeric
    ''' form rather than a ChartSources value.
    ''' </summary>
    Public Sub New(ByVal bVis As Boolean, ByVal SourceID As ChartSources, ByVal LineID As Integer)
        Visible = bVis
        ChartSourceID = SourceID
        LineItemID = LineID
    End Sub
End Class

Public Class ShowChartPopup
    Public LineItemID As Integer
    Public ToggleVisibility As Boolean
    Public Sub New(ByVal LineID As Integer, ByVal Toggle As Boolean)
        LineItemID = LineID
        ToggleVisibility = Toggle
    End Sub
End Class

Public Class ShowCalculationErrorsMessage

    Public Sub New()

    End Sub

End Class

Public Class ShowScreenGRDByIDMessage
    Public LineItemID As Integer
    Public SelectedModelCode As String
    Public Sub New(ByVal nLIID As Integer, ByVal sSelectedModel As String)
        LineItemID = nLIID
        SelectedModelCode = sSelectedModel
    End Sub
End Class

''' <summary>
''' Unlike ShowScreenTUMessage, both constructors take the product class from the caller or the
''' metadata rather than fixing it.
''' </summary>
Public Class ShowScreenGRDMessage
    Inherits ShowScreenModelBase
    Public Sub New(ByVal sModelFamily As String, ByVal sModelCode As String, ByVal sProductClass As String)
        SelectedModelFamily = sModelFamily
        SelectedModelCode = sModelCode
        SelectedProductClass = sProductClass
    End Sub

    ''' <summary>
    ''' This has the same requirement as the TU message: each ModelMetadata value read here must be
    ''' non-Nothing, or Substring(0) throws.
    ''' </summary>
    Public Sub New(ByVal clsModelMeta As ModelMetadata)
        SelectedModelFamily = clsModelMeta.ModelFamily.Substring(0)
        SelectedModelCode = clsModelMeta.FloModel.Substring(0)
        SelectedProductClass = clsModelMeta.ProductClass.Substring(0)
    End Sub
End Class

Public Class ShowGRDModelMessage
    Public SelectedModelCode As String
    Public Sub New(ByVal sModelCode As String)
        SelectedModelCode = sModelCode
    End Sub
End Class

Public Class GRDClassChangedMessage
    Public SelectedProductClass As String
    Public Sub New(ByVal sClass As String)
        SelectedProductClass = sClass
    End Sub
End Class

Public Class FilterModelComboMessage
    Public ProductClass As String
    Public Sub New(ByVal sClass As String)
        ProductClass = sClass
    End Sub
End Class

''' <summary>
''' The six flags are stored in parameter order; the last parameter, bLevelsVisible, sets
''' ThrowLevelsVisible.
''' </summary>
Public Class HideThrowColumnsMessage
    Public Throw1Visible As Boolean
    Public Throw2Visible As Boolean
    Public Throw3Visible As Boolean
    Public Throw4Visible As Boolean
    Public SeparateThrowsVisible As Boolean
    Public ThrowLevelsVisible As Boolean
    Public Sub New(ByVal bThrow1Visible As Boolean, ByVal bThrow2Visible As Boolean, ByVal bThrow3Visible As Boolean, ByVal bThrow4Visible As Boolean, ByVal bSeparateThrowsVisible As Boolean, ByVal bLevelsVisible As Boolean)
        Throw1Visible = bThrow1Visible
        Throw2Visible = bThrow2Visible
        Throw3Visible = bThrow3Visible
        Throw4Visible = bThrow4Visible
        SeparateThrowsVisible = bSeparateThrowsVisible
        ThrowLevelsVisible = bLevelsVisible
    End Sub
End Class


Public Class HideADPIColumnsMessage
    Public Direction1Visible As Boolean
    Public Direction2Visible As Boolean
    Public Sub New(ByVal bShowDir1 As Boolean, ByVal bShowDir2 As Boolean)
        Direction1Visible = bShowDir1
        Direction2Visible = bShowDir2
    End Sub
End Class


Public Class ClearModelSettings
    Public ProductClass As String
    Public ClearAirflows As Boolean
    Public Sub New(ByVal newProductClass As String, ByVal bClearAir As Boolean)
        ProductClass = newProductClass
        ClearAirflows = bClearAir
    End Sub
End Class

Public Class GRDGridSelectionChanged
    Public SelectedItems As List(Of DataRow)
    Public Sub New(ByVal newItems As List(Of DataRow))
        SelectedItems = newItems
    End Sub
End Class

Public Class ShowScreenSLByIDMessage
    Public LineItemID As Integer
    Public SelectedModelCode As String
    Public Sub New(ByVal nLIID As Integer, ByVal sSelectedModel As String)
        LineItemID = nLIID
        SelectedModelCode = sSelectedModel
    End Sub
End Class

''' <summary>
''' Built the same way as ShowScreenGRDMessage, including the non-Nothing requirement on the
''' ModelMetadata values.
''' </summary>
Public Class ShowScreenSLMessage
    Inherits ShowScreenModelBase
    Public Sub New(ByVal sModelFamily As String, ByVal sModelCode As String, ByVal sProductClass As String)
        SelectedModelFamily = sModelFamily
        SelectedModelCode = sModelCode
        SelectedProductClass = sProductClass
    End Sub

    Public Sub New(ByVal clsModelMeta As ModelMetadata)
        SelectedModelFamily = clsModelMeta.ModelFamily.Substring(0)
        SelectedModelCode = clsModelMeta.FloModel.Substring(0)
        SelectedProductClass = clsModelMeta.ProductClass.Substring(0)
    End Sub
End Class

Public Class ShowSLModelMessage
    Public SelectedModelCode As String
    Public Sub New(ByVal sModelCode As String)
        SelectedModelCode = sModelCode
    End Sub
End Class

Public Class ShowOutputColumnsMessage
    Public Columns As Dictionary(Of String, Boolean)
    ''' <summary>
    ''' The dictionary is shared with the sender, not copied, so later edits to it show through this
    ''' message.
    ''' </summary>
    Public Sub New(ByVal newColumns As Dictionary(Of String, Boolean))
        Columns = newColumns
    End Sub
End Class

Public Class ProgressChangedMessage
    Public ProgressText As String
    Public Percent As Integer
    Public ProgressLog As String
    ''' <summary>
    ''' Percent is stored without a range check, so values outside 0 to 100 pass through unchanged.
    ''' </summary>
    Public Sub New(ByVal sProgressText As String, ByVal iPercent As Integer, ByVal sProgLog As String)
        ProgressText = sProgressText
        Percent = iPercent
        ProgressLog = sProgLog
    End Sub
End Class

Public Class ProgressBtnToggledMessage
    Public OKBtnVis As System.Windows.Visibility
    Public CancelBtnVis As System.Windows.Visibility
    ''' <summary>
    ''' Both fields are WPF Visibility values, so each can be Visible, Hidden or Collapsed.
    ''' </summary>
    Public Sub New(ByVal vOKBtnVis As System.Windows.Visibility, ByVal vCancelBtnVis As System.Windows.Visibility)
        OKBtnVis = vOKBtnVis
        CancelBtnVis = vCancelBtnVis
    End Sub
End Class

Public Class CancelProgressTracking
    Public Process As String
    Public Sub New(ByVal proc As String)
        Process = proc
    End Sub
End Class

Public Class SaveCalcResultsMessage
    Public ScheduleTab As Integer
    Public dtResults As DataTable
    Public Sub New(ByVal iTab As Integer, ByVal dt As DataTable)
        ScheduleTab = iTab
        dtResults = dt
    End Sub
End Class

Public Class SelectXREFModel
    Public ConfigString As String
    Public FamilyCode As String
    Public ModelFamily As String
    Public ModelCode As String
    ''' <summary>
    ''' ModelCode is derived from the configuration string rather than passed in.
    ''' </summary>
    Public Sub New(ByVal sConfig As String, ByVal sFamilyCode As String, ByVal sModelFamily As String)
        Me.ConfigString = sConfig
        FamilyCode = sFamilyCode
        ModelFamily = sModelFamily
        ' GetCode is called with the configuration string, index 0 and the separator "/".
        ' ConfigString must be assigned first because this call reads it through Me.ConfigString.
        ModelCode = ConfigStringMaker.GetCode(Me.ConfigString, 0, "/")
    End Sub

End Class

Public Class RecalculateSoundPlotResults
    Public Sub New()

    End Sub
End Class
