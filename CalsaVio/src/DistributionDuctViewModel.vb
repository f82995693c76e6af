' Models one distribution-duct element of an attenuation profile and turns its shape, size, length
' and lining thickness into eight rounded octave-band insertion-loss values. Editing a size,
' lining or shape property re-runs GetInsertionLossLevels, which reads constants from the
' InsertionLossConstants table loaded by GetData. Those constants are either read directly
' (circular ducts) or fed into a power-law formula (rectangular ducts). In metric mode, the
' *Display properties convert values through NCalc templates, while the base properties always
' hold imperial values. SaveAttenuationElement writes the element to the user database, and
' RemoveAttenuationElement asks the container, by message, to drop it.
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Command
Imports GalaSoft.MvvmLight.Messaging
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Windows
Imports System.Windows.Data


Public Class DistributionDuctViewModel
    Inherits AttenuationElementBase

    ''' <summary>
    ''' Shared by every instance, so each GetData or ResetLiningThicknessBox call overwrites it for
    ''' all of them; GetInsertionLossLevels declares a local of the same name and does not touch
    ''' this one.
    ''' </summary>
    Public Shared sbFilterExpr As Text.StringBuilder
    Protected WithEvents m_AHRI885DataSet As AHRI885DataSet
    Protected WithEvents m_InsertionLossTableAdapter As AHRI885DataSetTableAdapters.InsertionLossConstantsTableAdapter
    Protected _InsertionLossConstantsViewSource As CollectionViewSource
    Protected _LiningThicknessDataTable As DataTable
    Protected _DistDuct_IL_Levels As ArrayList
    Protected _isCircular As Boolean
    Protected _RectangularFieldVisibility As Visibility
    Protected _DistributionSizeLabel As String
    Protected _Width As Double
    Protected _Height As Double
    Protected _Length As Double
    Protected _LiningThickness As Integer

    Public Sub New()
        MyBase.New()
        AttenuationElementType = "DistributionDuct"
        IsEnabled = True
        ' Eight zeros, one per octave band, so bindings have values before any size has been
        ' entered.
        DistDuct_IL_Levels = New ArrayList({0, 0, 0, 0, 0, 0, 0, 0})

        ' Runs while isCircular is still False, so the initial constants view and lining list come
        ' from the rectangular rows.
        Call GetData()
        RemoveElement = New RelayCommand(Sub() Call RemoveAttenuationElement())
    End Sub

    ''' <summary>
    ''' Loads the whole InsertionLossConstants table into a new dataset, then builds two things from
    ''' the rows for the current shape: a sorted constants view positioned on its first row, and the
    ''' table of lining thicknesses that can be picked.
    ''' </summary>
    Public Sub GetData()
        Dim adapter As New AHRI885DataSetTableAdapters.InsertionLossConstantsTableAdapter
        Dim sSortStr As String
        m_AHRI885DataSet = New AHRI885DataSet
        adapter.Fill(m_AHRI885DataSet.InsertionLossConstants)

        InsertionLossConstantsViewSource = New CollectionViewSource
        sbFilterExpr = New System.Text.StringBuilder
        ' VB's & turns the Boolean into "True" or "False", which DataTable.Select accepts as
        ' literals.
        sbFilterExpr.Append("ElementName = 'Distribution Duct' AND IsCircular = " & ((isCircular)))

        sSortStr = "ElementName, IsCircular, LiningThickness"
        InsertionLossConstantsViewSource.Source = m_AHRI885DataSet.InsertionLossConstants.Select(sbFilterExpr.ToString, sSortStr)
        InsertionLossConstantsViewSource.View.MoveCurrentToFirst()

        ' Assigning twice goes through the property setter both times; the first assignment clears
        ' the previous table, which any binding still holding that reference will see emptied.
        LiningThicknessDataTable = New DataTable
        LiningThicknessDataTable = Globals.FilterAndCopyToTable(m_AHRI885DataSet.InsertionLossConstants, "LiningThickness", sbFilterExpr.ToString, "", True)
    End Sub
    ''' <summary>
    ''' Rebuilds only the lining-thickness choices for the current shape, reusing the dataset
    ''' GetData already loaded; GetData must have run first or m_AHRI885DataSet is Nothing.
    ''' </summary>
    Private Sub ResetLiningThicknessBox()
        sbFilterExpr = New System.Text.StringBuilder
        sbFilterExpr.Append("ElementName = 'Distribution Duct' AND IsCircular = " & ((isCircular)))
        LiningThicknessDataTable = New DataTable
        LiningThicknessDataTable = Globals.FilterAndCopyToTable(m_AHRI885DataSet.InsertionLossConstants, "LiningThickness", sbFilterExpr.ToString, "", True)
    End Sub
    Public Sub RefreshScreen()
        MsgBox("RefreshScreen is incomplete")
    End Sub
    ''' <summary>
    ''' Fills DistDuct_IL_Levels with eight values rounded to whole numbers. Circular ducts copy
    ''' OB1..OB8 from the row whose Diameter equals Width and whose lining matches. Rectangular
    ''' ducts with a lining compute each band from three constant rows. Every other case, including
    ''' no matching row, gives eight zeros.
    ''' </summary>
    Public Sub GetInsertionLossLevels()

        Dim rowData As Object
        Dim iLoop As Integer
        Dim dblPerimeter As Double
        Dim dblArea As Double
        Dim aryDischargeILLevels As New ArrayList
        Dim sbFilterExpr As New System.Text.StringBuilder
        Dim sbSortExpr As New System.Text.StringBuilder

        ' A width of zero or less returns before anything is cleared, so the previous levels stay
        ' in place.
        If Width <= 0 Then
            Exit Sub
        End If
        aryDischargeILLevels = New ArrayList
        DistDuct_IL_Levels.Clear()
        sbFilterExpr = New System.Text.StringBuilder
        sbSortExpr = New System.Text.StringBuilder
        sbSortExpr.Append("ElementName, IsCircular")
        sbFilterExpr.Append("ElementName = 'Distribution Duct' AND IsCircular = " & ((isCircular)))
        ' The lining filter applies to both shapes, so a circular duct needs an exact Diameter and
        ' LiningThickness pair in the table.
        sbFilterExpr.Append(" AND LiningThickness = " & ((LiningThickness)))

        If isCircular Then
            sbFilterExpr.Append(" AND Diameter = " & ((Width)))
            sbSortExpr.Append(",LiningThickness, Diameter")
        Else
            ' Rectangular rows are ordered by Constant so that rows 0, 1 and 2 below take fixed
            ' roles as the three coefficients of the formula.
            sbSortExpr.Append(",Constant")
        End If
        InsertionLossConstantsViewSource.Source = m_AHRI885DataSet.InsertionLossConstants.Select(sbFilterExpr.ToString, sbSortExpr.ToString)
        InsertionLossConstantsViewSource.View.MoveCurrentToFirst()
        If isCircular Then
            If UtilityFunctions.IsValidViewSource(InsertionLossConstantsViewSource, True) Then
                ' CurrentItem is the first matching DataRow because the view was just moved to the
                ' first row; IsValidViewSource guards the case where nothing matched.
                rowData = InsertionLossConstantsViewSource.View.CurrentItem
                aryDischargeILLevels.Add(rowData("OB1"))
                aryDischargeILLevels.Add(rowData("OB2"))
                aryDischargeILLevels.Add(rowData("OB3"))
                aryDischargeILLevels.Add(rowData("OB4"))
                aryDischargeILLevels.Add(rowData("OB5"))
                aryDischargeILLevels.Add(rowData("OB6"))
                aryDischargeILLevels.Add(rowData("OB7"))
                aryDischargeILLevels.Add(rowData("OB8"))

            End If
        End If
        ' An unlined rectangular duct adds nothing here and falls through to the all-zero default.
        If LiningThickness > 0 And isCircular = False Then
            dblPerimeter = Width * 2 + Height * 2
            dblArea = Width * Height
            Dim dblLiningThickness As Double
            dblLiningThickness = LiningThickness
            Dim dtILParams As New DataTable
            ' The matching rows for this lining thickness, in Constant order; at least three rows
            ' must exist, or Rows(2) fails.
            dtILParams = Globals.FilterAndCopyToTable(m_AHRI885DataSet.InsertionLossConstants, "", sbFilterExpr.ToString, sbSortExpr.ToString, False)
            ' Only columns whose names start with "OB" yield a value, so the output holds one
            ' entry per OB column, in the table's column order.
            For Each oCol As DataColumn In dtILParams.Columns
                Dim dblOB1 As Double = 0
                Dim dblOB2 As Double = 0
                Dim dblOB3 As Double = 0
                Dim dblOBx As Double = 0
                If oCol.ColumnName.StartsWith("OB") Then
                    dblOB1 = dtILParams.Rows(0).Item(oCol.ColumnName)
                    dblOB2 = dtILParams.Rows(1).Item(oCol.ColumnName)
                    dblOB3 = dtILParams.Rows(2).Item(oCol.ColumnName)
                    If dblArea > 0 Then
                        ' Result is 10^c1 × (12·P/A)^c2 × t^c3 × Length. Example: a 12 × 12 duct
                        ' gives P = 48 and A = 144, so 12·P/A = 4. With c1 = 0, c2 = 1, c3 = 1, t
                        ' = 1 and Length = 10, the band value is 1 × 4 × 1 × 10 = 40.
                        dblOBx = (10 ^ dblOB1) * (((dblPerimeter / dblArea) * 12) ^ dblOB2) * (dblLiningThickness ^ dblOB3) * Length
                    Else
                        dblOBx = 0
                    End If
                    aryDischargeILLevels.Add(dblOBx)
                End If
            Next

        End If
        'Add values if no table entries could be found
        If aryDischargeILLevels Is Nothing OrElse aryDischargeILLevels.Count = 0 Then
            aryDischargeILLevels.Add(0)
            aryDischargeILLevels.Add(0)
            aryDischargeILLevels.Add(0)
            aryDischargeILLevels.Add(0)
            aryDischargeILLevels.Add(0)
            aryDischargeILLevels.Add(0)
            aryDischargeILLevels.Add(0)
            aryDischargeILLevels.Add(0)
        End If
        ' DischargeInsertionLossLevels receives the same ArrayList object, so the rounding loop
        ' below also changes the values it sees.
        DischargeInsertionLossLevels = aryDischargeILLevels
        For iLoop = 0 To aryDischargeILLevels.Count - 1
            ' Math.Round uses banker's rounding by default, so a value of 2.5 becomes 2 and 3.5
            ' becomes 4.
            aryDischargeILLevels(iLoop) = Math.Round(aryDischargeILLevels(iLoop), 0)
        Next
        ' Assigning through the property raises the change notification once, and the explicit
        ' call below raises it again.
        DistDuct_IL_Levels = aryDischargeILLevels

        RaisePropertyChanged("DistDuct_IL_Levels")
    End Sub
    ''' <summary>
    ''' The element does not remove itself; it sends its ID and Sequence through the MVVM Light
    ''' messenger to whichever listener owns the collection.
    ''' </summary>
    Public Sub RemoveAttenuationElement()
        Messenger.Default.Send(Of RemoveAttenuationElementMessage)(New RemoveAttenuationElementMessage(ElementID, Sequence))
    End Sub
    ''' <summary>
    ''' An ElementID of zero means the element has never been stored, so it is inserted; any other
    ''' value updates the existing row with that ID.
    ''' </summary>
    Public Overrides Sub SaveAttenuationElement()
        Dim UpdateSelectedElement As String
        Dim AddSelectedElement As String
        Dim objCnt As Object
        Dim oConn As OleDbConnection
        Dim oCmd As OleDbCommand
        If ElementID <> 0 Then
            UpdateSelectedElement = "Update AttenuationProfileDetail SET Sequence=?, IsCircular=?, Width=?, " & _
                "Height=?, LiningThickness=?, Length=? " & _
                "WHERE ID=?"

            oConn = New OleDbConnection(My.Settings.UserDataConnectionString)
            oCmd = New OleDbCommand(UpdateSelectedElement, oConn)
            oCmd = New OleDbCommand(UpdateSelectedElement, oConn)
            ' OleDb binds "?" placeholders by position, not by name, so these Add calls must stay
            ' in the same order as the SET list followed by the WHERE.
            oCmd.Parameters.Add(New OleDbParameter("Sequence", Sequence))
            oCmd.Parameters.Add(New OleDbParameter("IsCircular", isCircular))
            oCmd.Parameters.Add(New OleDbParameter("Width", Width))
            oCmd.Parameters.Add(New OleDbParameter("Height", Height))
            oCmd.Parameters.Add(New OleDbParameter("LiningThickness", LiningThickness))
            oCmd.Parameters.Add(New OleDbParameter("Length", Length))
            oCmd.Parameters.Add(New OleDbParameter("ID", ElementID))


            Try
                oCmd.Connection.Open()
                oCmd.ExecuteNonQuery()
            Finally
                ' The connection is closed in Finally, so it is released even when ExecuteNonQuery
                ' throws; the exception still reaches the caller.
                oConn.Close()
            End Try
        Else
            AddSelectedElement = "Insert INTO AttenuationProfileDetail(" & _
                " Sequence, AttenuationProfileID, DischargeElementType, IsCircular, Width, " & _
                "Height, LiningThickness, Length) " & _
                "VALUES(?,?,?,?,?,?,?,?)"
            oConn = New OleDbConnection(My.Settings.UserDataConnectionString)
            oCmd = New OleDbCommand(AddSelectedElement, oConn)
            oCmd = New OleDbCommand(AddSelectedElement, oConn)
            ' Same positional rule: this order must match the column list of the INSERT.
            oCmd.Parameters.Add(New OleDbParameter("Sequence", Sequence))
            oCmd.Parameters.Add(New OleDbParameter("AttenuationProfileID", ProfileID))
            oCmd.Parameters.Add(New OleDbParameter("DischargeElementType", AttenuationElementType))
            oCmd.Parameters.Add(New OleDbParameter("IsCircular", isCircular))
            oCmd.Parameters.Add(New OleDbParameter("Width", Width))
            oCmd.Parameters.Add(New OleDbParameter("Height", Height))
            oCmd.Parameters.Add(New OleDbParameter("LiningThickness", LiningThickness))
            oCmd.Parameters.Add(New OleDbParameter("Length", Length))
            Try
                oCmd.Connection.Open()
                oCmd.ExecuteNonQuery()

                'Get the ElementID for the new record
                oCmd = New OleDbCommand("SELECT @@IDENTITY", oConn)
                objCnt = oCmd.ExecuteScalar
                ' Storing the new ID makes the next save take the UPDATE branch instead of
                ' inserting a duplicate row.
                ElementID = objCnt
            Finally
                oConn.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Picks the metric or imperial label dictionary from the project's unit setting and returns an
    ''' empty string when the key is missing from that dictionary.
    ''' </summary>
    Public Function GetLabel(ByVal sLabel As String) As String
        Dim sTemplate As String

        'See if the screen is in metric mode
        If gCurrentProject.Defaults.IsMetric Then
            If MetricLabelDictionary.Keys.Contains(sLabel) Then
                sTemplate = MetricLabelDictionary(sLabel)
            Else
                sTemplate = ""
            End If
        Else
            If ImperialLabelDictionary.Keys.Contains(sLabel) Then
                sTemplate = ImperialLabelDictionary(sLabel)
            Else
                sTemplate = ""
            End If
        End If
        GetLabel = sTemplate
    End Function
    ''' <summary>
    ''' In metric mode, evaluates the named NCalc template with x set to the value; in imperial
    ''' mode, or when the template is missing or empty, returns the value unchanged.
    ''' </summary>
    Public Function ConvertIfNeeded(ByVal value As Integer, ByVal sConversionFunction As String) As Integer
        Dim sTemplate As String
        Dim nValue As Integer
        'See if the screen is in metric mode
        If gCurrentProject.Defaults.IsMetric Then
            'Change English values to metric
            If UnitConversionDictionary.Keys.Contains(sConversionFunction) AndAlso UnitConversionDictionary(sConversionFunction) <> "" Then
                sTemplate = UnitConversionDictionary(sConversionFunction)
                Dim e As New NCalc.Expression(sTemplate, NCalc.EvaluateOptions.IgnoreCase)
                e.Parameters("x") = CDbl(value)
                Dim result As Double = e.Evaluate
                ' Assigning the Double result to an Integer rounds it, so an evaluated 25.4 is
                ' stored as 25.
                nValue = (result)
            Else
                nValue = value
            End If
        Else
            nValue = value
        End If
        ConvertIfNeeded = nValue
    End Function
    Public Function ConvertIfNeeded(ByVal value As Double, ByVal sConversionFunction As String) As Double
        Dim sTemplate As String
        Dim nValue As Double
        'See if the screen is in metric mode
        If gCurrentProject.Defaults.IsMetric Then
            'Change English values to metric
            If UnitConversionDictionary.Keys.Contains(sConversionFunction) AndAlso UnitConversionDictionary(sConversionFunction) <> "" Then
                sTemplate = UnitConversionDictionary(sConversionFunction)
                Dim e As New NCalc.Expression(sTemplate, NCalc.EvaluateOptions.IgnoreCase)
                e.Parameters("x") = value
                ' Evaluate returns an Object, which is converted to Double when it is assigned.
                Dim result = e.Evaluate
                nValue = (result)
            Else
                nValue = value
            End If
        Else
            nValue = value
        End If
        ConvertIfNeeded = nValue
    End Function
    Public Sub ConvertFormToMetricOrImperial()
        RefreshScreen()
    End Sub
#Region "Public Properties"
    Public Property RemoveElement As RelayCommand
    Public Property InsertionLossConstantsViewSource() As CollectionViewSource
        Get
            Return _InsertionLossConstantsViewSource
        End Get
        Set(ByVal value As CollectionViewSource)
            _InsertionLossConstantsViewSource = value
            RaisePropertyChanged("InsertionLossConstantsViewSource")
        End Set
    End Property
    ''' <summary>
    ''' LiningThicknessDataTable is the list of lining choices for the current shape, rebuilt
    ''' whenever the shape changes.
    ''' </summary>
    Public Property LiningThicknessDataTable() As DataTable
        Get
            Return _LiningThicknessDataTable
        End Get
        Set(ByVal value As DataTable)

            If _LiningThicknessDataTable Is Nothing Then
                _LiningThicknessDataTable = New DataTable
            End If
            ' When a different table replaces the current one, the current table's rows are
            ' cleared before the reference is swapped.
            If value IsNot _LiningThicknessDataTable Then _LiningThicknessDataTable.Clear()
            _LiningThicknessDataTable = value
            RaisePropertyChanged("LiningThicknessDataTable")
        End Set
    End Property

    Public Property DistDuct_IL_Levels() As ArrayList
        Get
            Return _DistDuct_IL_Levels
        End Get
        Set(ByVal value As ArrayList)
            _DistDuct_IL_Levels = value
            RaisePropertyChanged("DistDuct_IL_Levels")
        End Set
    End Property

    ''' <summary>
    ''' Changing the shape notifies every property that depends on it, including
    ''' DistributionSizeLabel, whose getter updates RectangularFieldVisibility. It then rebuilds the
    ''' lining choices before recomputing the levels, so the lookup uses the new shape's rows.
    ''' </summary>
    Public Property isCircular() As Boolean
        Get
            Return _isCircular
        End Get
        Set(ByVal value As Boolean)
            If value <> _isCircular Then
                _isCircular = value
                RaisePropertyChanged("isCircular")
                RaisePropertyChanged("isRectangular")
                RaisePropertyChanged("DistributionSizeLabel")
                RaisePropertyChanged("LiningThicknessEnabled")
                Call ResetLiningThicknessBox()
                Call GetInsertionLossLevels()
                beenModified = True
            End If
        End Set
    End Property

    Public Property RectangularFieldVisibility() As Visibility
        Get
            Return _RectangularFieldVisibility
        End Get
        Set(ByVal value As Visibility)
            If value <> _RectangularFieldVisibility Then
                _RectangularFieldVisibility = value
                RaisePropertyChanged("RectangularFieldVisibility")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading this label also sets RectangularFieldVisibility, so the Height field's visibility
    ''' follows the shape only once a binding reads this property after the isCircular notification.
    ''' </summary>
    Public ReadOnly Property DistributionSizeLabel() As String
        Get
            If isCircular Then
                RectangularFieldVisibility = Visibility.Hidden
                ' Assigning to the property name inside its own getter sets the value that the
                ' getter returns.
                DistributionSizeLabel = "Width"
            Else
                RectangularFieldVisibility = Visibility.Visible
                DistributionSizeLabel = "Width x Height"
            End If

        End Get
    End Property
    ''' <summary>
    ''' Width always holds imperial inches; for circular ducts it is also the Diameter that
    ''' GetInsertionLossLevels matches. Setting it directly does not recompute the levels, but the
    ''' WidthDisplay setter does.
    ''' </summary>
    Public Property Width() As Double
        Get
            Return _Width
        End Get
        Set(ByVal value As Double)
            If value <> _Width Then
                _Width = value
                RaisePropertyChanged("Width")
                RaisePropertyChanged("WidthDisplay")
                beenModified = True

            End If
        End Set
    End Property
    ''' <summary>
    ''' The value shown in the UI: converted to metric for display, and converted back to imperial
    ''' before it is compared with Width and stored.
    ''' </summary>
    Public Property WidthDisplay() As Double
        Get
            Return ConvertIfNeeded(Width, "InchesToMetric")
        End Get
        Set(ByVal value As Double)
            ' In imperial mode the conversion returns the value unchanged, so this compares the
            ' raw input with Width.
            If ConvertIfNeeded(value, "MMToImperial") <> Width Then
                Width = ConvertIfNeeded(value, "MMToImperial")
                RaisePropertyChanged("WidthDisplay")
                RaisePropertyChanged("Width")
                Call GetInsertionLossLevels()

            End If
        End Set
    End Property
    Public ReadOnly Property WidthLabel() As String
        Get
            WidthLabel = GetLabel("Inches")
        End Get
    End Property
    ''' <summary>
    ''' Height in imperial inches; it enters only the rectangular perimeter and area calculation.
    ''' </summary>
    Public Property Height() As Double
        Get
            Return _Height
        End Get
        Set(ByVal value As Double)
            If value <> _Height Then
                _Height = value
                RaisePropertyChanged("Height")
                RaisePropertyChanged("HeightDisplay")
                beenModified = True
            End If
        End Set
    End Property
    Public Property HeightDisplay() As Double
        Get
            Return ConvertIfNeeded(Height, "InchesToMetric")
        End Get
        Set(ByVal value As Double)
            If ConvertIfNeeded(value, "MMToImperial") <> Height Then
                Height = ConvertIfNeeded(value, "MMToImperial")
                RaisePropertyChanged("HeightDisplay")
                RaisePropertyChanged("Height")
                Call GetInsertionLossLevels()

            End If
        End Set
    End Property
    Public ReadOnly Property HeightLabel() As String
        Get
            HeightLabel = GetLabel("Inches")
        End Get
    End Property
    ''' <summary>
    ''' Length in imperial feet, a linear multiplier in the rectangular formula; circular levels do
    ''' not depend on it.
    ''' </summary>
    Public Property Length() As Double
        Get
            Return _Length
        End Get
        Set(ByVal value As Double)
            If value <> _Length Then
                _Length = value
                RaisePropertyChanged("Length")
                RaisePropertyChanged("LengthDisplay")
                beenModified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Converts between feet and meters in the same way that WidthDisplay converts inches.
    ''' </summary>
    Public Property LengthDisplay() As Double
        Get
            Return ConvertIfNeeded(Length, "FeetToMetric")
        End Get
        Set(ByVal value As Double)
            If ConvertIfNeeded(value, "MetersToImperial") <> Length Then
                Length = ConvertIfNeeded(value, "MetersToImperial")
                RaisePropertyChanged("LengthDisplay")
                RaisePropertyChanged("Length")
                Call GetInsertionLossLevels()

            End If
        End Set
    End Property
    Public ReadOnly Property LengthLabel() As String
        Get
            LengthLabel = GetLabel("Feet")
        End Get
    End Property
    ''' <summary>
    ''' Recomputes the levels only when IsEnabled, because GetInsertionLossLevels filters on this
    ''' value and, for rectangular ducts, uses it as the lining term in the formula.
    ''' </summary>
    Public Property LiningThickness() As Integer
        Get
            Return _LiningThickness
        End Get
        Set(ByVal value As Integer)
            If value <> _LiningThickness Then
                _LiningThickness = value
                RaisePropertyChanged("LiningThickness")
                RaisePropertyChanged("LiningThicknessDisplay")
                If IsEnabled Then
                    Call GetInsertionLossLevels()
                End If
                beenModified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer overload of ConvertIfNeeded, so both the displayed and the stored thickness are
    ''' rounded to whole numbers.
    ''' </summary>
    Public Property LiningThicknessDisplay() As Integer
        Get
            Return ConvertIfNeeded(LiningThickness, "InchesToMetric")
        End Get
        Set(ByVal value As Integer)
            If ConvertIfNeeded(value, "MMToImperial") <> LiningThickness Then
                ' When IsEnabled, the LiningThickness setter already recomputes the levels, so the
                ' call below runs the lookup a second time.
                LiningThickness = ConvertIfNeeded(value, "MMToImperial")
                RaisePropertyChanged("LiningThicknessDisplay")
                RaisePropertyChanged("LiningThickness")
                Call GetInsertionLossLevels()

            End If
        End Set
    End Property
    Public ReadOnly Property LiningThicknessLabel() As String
        Get
            LiningThicknessLabel = GetLabel("Inches")
        End Get
    End Property
#End Region

End Class
