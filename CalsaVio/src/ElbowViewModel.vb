' Models one elbow in an attenuation profile. It loads elbow types and insertion-loss rows into an
' AHRI885DataSet, lets a bound view pick a type and width, and looks up eight insertion-loss
' values for that pair. Setting ElbowTypeID, or setting WidthDisplay once width and type are both
' positive, runs GetInsertionLossLevels. That method builds a row filter from the selected type's
' name and the width, then publishes the levels through DischargeInsertionLossLevels and
' Elbow_IL_Levels. Width is held in inches and WidthDisplay converts it through NCalc expressions
' from Globals. SaveAttenuationElement updates or inserts the element's AttenuationProfileDetail
' row, and RemoveAttenuationElement asks listeners to remove it through the MVVM Light messenger.
Imports System.Data
Imports System.Data.OleDb
Imports System.Text
Imports System.Windows.Data
Imports GalaSoft.MvvmLight.Messaging

Public Class ElbowViewModel : Inherits AttenuationElementBase

    ''' <summary>
    ''' Holds both the TeeAndElbowTypes and TeeAndElbowInsertionLoss tables, filled once in the
    ''' constructor, and both view sources read from it.
    ''' </summary>
    Protected WithEvents m_AHRI885DataSet As AHRI885DataSet
    Protected WithEvents m_ElbowTypesViewSource As CollectionViewSource
    ''' <summary>
    ''' Starts over the whole insertion-loss table, and each filtered lookup replaces its Source
    ''' with the array of matching rows.
    ''' </summary>
    Protected WithEvents m_Elbow_IL_Levels_ViewSource As CollectionViewSource
    Protected _Elbow_IL_Levels As ArrayList
    ''' <summary>
    ''' GetInsertionLossLevels counts through these rows to turn a type ID into a position in
    ''' ElbowTypesViewSource's view, so it relies on this table keeping the same row order as that
    ''' view.
    ''' </summary>
    Protected _ElbowTypeID_DataTable As DataTable
    Protected _ElbowTypeID As Integer
    ''' <summary>
    ''' Kept in inches, the unit the MinValue and MaxValue ranges of the insertion-loss rows use.
    ''' </summary>
    Protected _Width As Double

    Public Property RemoveElement As RelayCommand

    Public Sub New()
        AttenuationElementType = "Elbow"
        IsEnabled = True
        ' Eight zero entries, one per band from OB1 to OB8, give the bound labels values before
        ' any lookup has run.
        Elbow_IL_Levels = New ArrayList(New Integer(7) {})

        m_AHRI885DataSet = New AHRI885DataSet
        Dim TeeAndElbowTypesTableAdapter1 As New AHRI885DataSetTableAdapters.TeeAndElbowTypesTableAdapter
        TeeAndElbowTypesTableAdapter1.Fill(m_AHRI885DataSet.TeeAndElbowTypes)
        ElbowTypesViewSource = New CollectionViewSource()
        ElbowTypesViewSource.Source = m_AHRI885DataSet.TeeAndElbowTypes
        ' Makes the first type current, so a lookup run before any ID is chosen still has a type
        ' name to filter on.
        ElbowTypesViewSource.View.MoveCurrentToFirst()
        ElbowTypeID_DataTable = New DataTable
        ElbowTypeID_DataTable = Globals.FilterAndCopyToTable(m_AHRI885DataSet.TeeAndElbowTypes, "ID", "", "", False)

        'This loads the dataset used to get Insertion Loss Levels
        Dim TeeAndElbowInsertionLossTableAdapter1 As New AHRI885DataSetTableAdapters.TeeAndElbowInsertionLossTableAdapter
        TeeAndElbowInsertionLossTableAdapter1.Fill(m_AHRI885DataSet.TeeAndElbowInsertionLoss)
        Elbow_IL_Levels_ViewSource = New CollectionViewSource()
        m_Elbow_IL_Levels_ViewSource.Source = m_AHRI885DataSet.TeeAndElbowInsertionLoss


        ' Wraps RemoveAttenuationElement so a view can invoke it as a command.
        RemoveElement = New RelayCommand(AddressOf RemoveAttenuationElement)
    End Sub
    Public Sub RefreshScreen()
        MsgBox("RefereshScreen is incomplete")
    End Sub
    Public Sub GetInsertionLossLevels(Optional ByVal iElbowTypeID As Integer = 0)
        ' Returns without a lookup and leaves the previous levels in place while the width is zero
        ' or negative.
        If WidthDisplay <= 0 Then Return
        ' The loop does not stop at a match, so the last row with the ID sets the position. For
        ' example, ID 7 in the third row moves the view to position 2. With no match, the current
        ' type stays as it was.
        If iElbowTypeID > 0 Then
            Dim ElbowTypeIDCount As Integer = 0
            For Each Row As DataRow In ElbowTypeID_DataTable.Rows
                If Row("ID") = iElbowTypeID Then
                    ElbowTypesViewSource.View.MoveCurrentToPosition(ElbowTypeIDCount)
                End If
                ElbowTypeIDCount += 1
            Next
        End If

        'Initialize the ArrayList To hold the IL levels.  This is used To populate the IL labels on the form. 
        Dim Elbow_IL_Levels_temp As ArrayList

        '005  Filter The InsertionLoss options To only show the ROund/RECTANGULAR options
        'That the user selected (based on the TeeAndElbowTypesID)

        Elbow_IL_Levels_temp = New ArrayList(8)


        'Create a string builder to hold the parameters
        Dim Filter As New StringBuilder
        ' Builds a DataTable.Select expression. For the type "Rectangular Unlined W/ Turning
        ' Vanes" and width 12 it becomes "ElementName = 'Elbow' AND IsCircular = false AND
        ' HasVanes = true AND HasLining = false AND 12 >= MinValue AND MaxValue >= 12".
        Filter.Append("ElementName = 'Elbow'")
        ' When the type view is not valid, no filter is applied and the insertion-loss view keeps
        ' whatever source it already had.
        If UtilityFunctions.IsValidViewSource(ElbowTypesViewSource, True) = True Then
            Dim TypeName As String = Globals.SafeGet(ElbowTypesViewSource.View.CurrentItem("TypeName"), "").ToUpper
            If TypeName.Contains("ROUND") Then
                Filter.Append(" AND IsCircular = true")
            Else
                Filter.Append(" AND IsCircular = false")
            End If
            If TypeName.Replace(" ", "").Contains("W/TURNINGVANE") Then
                Filter.Append(" AND HasVanes = true")
            Else
                Filter.Append(" AND HasVanes = false")
            End If
            ' UNLINED is tested first because it also contains LINED. A name with neither word
            ' adds no lining clause, so lined and unlined rows both match.
            If TypeName.Contains("UNLINED") Then
                Filter.Append(" AND HasLining = false")
            Else
                If TypeName.Contains("LINED") Then
                    Filter.Append(" AND HasLining = true")
                End If
            End If

            ' Both bounds are inclusive: a width of 12 matches a row with MinValue 12 and MaxValue
            ' 24. The ranges are in inches, so the stored width is compared, written with a point
            ' as the filter syntax needs.
            Filter.Append(" AND " + Width.ToString(Global.System.Globalization.CultureInfo.InvariantCulture) + " >= MinValue")
            Filter.Append(" AND MaxValue >= " + Width.ToString(Global.System.Globalization.CultureInfo.InvariantCulture))
            ' Select returns a DataRow array, so the view's items are DataRows and the OB columns
            ' below are read by name from them.
            Elbow_IL_Levels_ViewSource.Source = m_AHRI885DataSet.TeeAndElbowInsertionLoss.Select(Filter.ToString)
        End If

        Elbow_IL_Levels_temp = New ArrayList

        If Elbow_IL_Levels_ViewSource Is Nothing Then
            Elbow_IL_Levels_temp.Add(0)
            Elbow_IL_Levels_temp.Add(0)
            Elbow_IL_Levels_temp.Add(0)
            Elbow_IL_Levels_temp.Add(0)
            Elbow_IL_Levels_temp.Add(0)
            Elbow_IL_Levels_temp.Add(0)
            Elbow_IL_Levels_temp.Add(0)
            Elbow_IL_Levels_temp.Add(0)
        Else
            ' Only the first matching row is used, so when ranges overlap the earlier row in
            ' Select's order wins.
            Elbow_IL_Levels_ViewSource.View.MoveCurrentToFirst()
            ' No row fits the type and width, so all eight bands are zero.
            If Elbow_IL_Levels_ViewSource.View.CurrentItem Is Nothing Then
                Elbow_IL_Levels_temp.Add(0)
                Elbow_IL_Levels_temp.Add(0)
                Elbow_IL_Levels_temp.Add(0)
                Elbow_IL_Levels_temp.Add(0)
                Elbow_IL_Levels_temp.Add(0)
                Elbow_IL_Levels_temp.Add(0)
                Elbow_IL_Levels_temp.Add(0)
                Elbow_IL_Levels_temp.Add(0)
            Else
                Elbow_IL_Levels_temp.Add(Elbow_IL_Levels_ViewSource.View.CurrentItem("OB1"))
                Elbow_IL_Levels_temp.Add(Elbow_IL_Levels_ViewSource.View.CurrentItem("OB2"))
                Elbow_IL_Levels_temp.Add(Elbow_IL_Levels_ViewSource.View.CurrentItem("OB3"))
                Elbow_IL_Levels_temp.Add(Elbow_IL_Levels_ViewSource.View.CurrentItem("OB4"))
                Elbow_IL_Levels_temp.Add(Elbow_IL_Levels_ViewSource.View.CurrentItem("OB5"))
                Elbow_IL_Levels_temp.Add(Elbow_IL_Levels_ViewSource.View.CurrentItem("OB6"))
                Elbow_IL_Levels_temp.Add(Elbow_IL_Levels_ViewSource.View.CurrentItem("OB7"))
                Elbow_IL_Levels_temp.Add(Elbow_IL_Levels_ViewSource.View.CurrentItem("OB8"))
            End If

        End If
        DischargeInsertionLossLevels = Elbow_IL_Levels_temp
        For i As Integer = 0 To Elbow_IL_Levels_temp.Count - 1
            ' Math.Round to zero digits rounds halves to even, so 2.5 becomes 2 and 3.5 becomes 4.
            ' This loop changes the entries of the same list object passed to
            ' DischargeInsertionLossLevels above.
            Elbow_IL_Levels_temp(i) = Math.Round(Elbow_IL_Levels_temp(i), 0)
        Next
        Elbow_IL_Levels = Elbow_IL_Levels_temp
        RaisePropertyChanged("Elbow_IL_Levels")

    End Sub

    Public Sub RemoveAttenuationElement()
        Dim tempID As Integer = Me.ElementID
        ' Carries both ElementID and Sequence, so the receiver can find the element even when it
        ' has not been saved yet.
        Messenger.Default.Send(Of RemoveAttenuationElementMessage)(New RemoveAttenuationElementMessage(Me.ElementID, Me.Sequence))
    End Sub
    Public Overrides Sub SaveAttenuationElement()
        ' Compares against the default value of ElementID's type, so an element whose ID is still
        ' at that default is inserted rather than updated.
        If Me.ElementID <> Nothing Then
            Dim sSQL As String
            sSQL = "Update AttenuationProfileDetail SET Sequence=?, ElbowTypeID=?, Width=? WHERE ID=?"
            Dim conn As New OleDbConnection(My.Settings.UserDataConnectionString)
            Dim commSave As New OleDbCommand(sSQL, conn)
            Dim commSave1 As New OleDbCommand(sSQL, conn)
            ' OleDb binds ? placeholders by position and not by name, so the parameters must be
            ' added in the same order as the columns in the SQL.
            commSave1.Parameters.Add(New OleDbParameter("Sequence", Me.Sequence))
            commSave1.Parameters.Add(New OleDbParameter("ElbowTypeID", Me.ElbowTypeID))
            commSave1.Parameters.Add(New OleDbParameter("Width", Me.Width))
            commSave1.Parameters.Add(New OleDbParameter("ID", Me.ElementID))
            Try
                ' The Finally closes the connection even when the command throws, and the
                ' exception still reaches the caller.
                commSave1.Connection.Open()
                commSave1.ExecuteNonQuery()
            Finally
                conn.Close()
            End Try
        Else
            Dim sSQL As String
            ' DischargeElementType is saved from AttenuationElementType, which the constructor
            ' sets to "Elbow".
            sSQL = "Insert INTO AttenuationProfileDetail( Sequence, AttenuationProfileID, DischargeElementType, ElbowTypeID, Width ) VALUES(?,?,?,?,?)"
            Dim conn As New OleDbConnection(My.Settings.UserDataConnectionString)
            Dim commSave As New OleDbCommand(sSQL, conn)
            Dim commSave1 As New OleDbCommand(sSQL, conn)
            commSave1.Parameters.Add(New OleDbParameter("Sequence", Me.Sequence))
            commSave1.Parameters.Add(New OleDbParameter("AttenuationProfileID", Me.ProfileID))
            commSave1.Parameters.Add(New OleDbParameter("DischargeElementType", Me.AttenuationElementType))
            commSave1.Parameters.Add(New OleDbParameter("ElbowTypeID", Me.ElbowTypeID))
            commSave1.Parameters.Add(New OleDbParameter("Width", Me.Width))
            Try
                commSave1.Connection.Open()
                commSave1.ExecuteNonQuery()
                'Get the primary key that was just created and assign it to the ID field in this class
                Dim commGetID As New OleDbCommand("SELECT @@IDENTITY", conn)
                Me.ElementID = CInt(commGetID.ExecuteScalar)
            Finally
                conn.Close()
            End Try
        End If
    End Sub

    'Makes translation easier
    Public Function GetLabel(ByVal sLabel As String) As String
        ' Returns an empty string for any key missing from the dictionary of the current unit
        ' system.
        If Globals.gCurrentProject.Defaults.IsMetric Then
            If Globals.MetricLabelDictionary.Keys.Contains(sLabel) Then
                Return Globals.MetricLabelDictionary.Item(sLabel)
            Else
                Return ""
            End If
        Else
            If Globals.ImperialLabelDictionary.Keys.Contains(sLabel) Then
                Return Globals.ImperialLabelDictionary.Item(sLabel)
            Else
                Return ""
            End If
        End If
    End Function

    'Makes translation easier
    Public Function ConvertIfNeeded(ByVal value As Integer, ByVal sConversionFunction As String) As Integer
        ' In metric mode the dictionary entry is evaluated as an NCalc expression with x bound to
        ' the value. For example, an expression "x * 2" with 3 gives 6. The Double result is then
        ' converted to Integer on return, which rounds halves to even.
        If Globals.gCurrentProject.Defaults.IsMetric Then
            If Globals.UnitConversionDictionary.Keys.Contains(sConversionFunction) Then
                If Globals.UnitConversionDictionary.Item(sConversionFunction) <> "" Then
                    Dim myExpression As New NCalc.Expression(Globals.UnitConversionDictionary.Item(sConversionFunction), NCalc.EvaluateOptions.IgnoreCase)
                    myExpression.Parameters.Add("x", CDbl(value))
                    Dim d As Double = myExpression.Evaluate
                    Return d
                Else
                    Return value ' The dictionary entry is blank.  i don't think this was ever the correct option
                End If
            Else
                Return value ' No value for conversionfunction was included in list
            End If
        Else
            Return value 'No metric/imperial conversion
        End If
    End Function
    'Makes translation easier
    Public Function ConvertIfNeeded(ByVal value As Double, ByVal sConversionFunction As String) As Double
        ' Same lookup as the Integer overload, but the Double result is returned without rounding.
        If Globals.gCurrentProject.Defaults.IsMetric Then
            If Globals.UnitConversionDictionary.Keys.Contains(sConversionFunction) Then
                If Globals.UnitConversionDictionary.Item(sConversionFunction) <> "" Then
                    Dim myExpression As New NCalc.Expression(Globals.UnitConversionDictionary.Item(sConversionFunction), NCalc.EvaluateOptions.IgnoreCase)
                    myExpression.Parameters.Add("x", value)
                    Dim d As Double = myExpression.Evaluate
                    Return d
                Else
                    Return value ' The dictionary entry is blank.  i don't think this was ever the correct option
                End If
            Else
                Return value ' No value for conversionfunction was included in list
            End If
        Else
            Return value 'No metric/imperial conversion
        End If
    End Function

    Public Sub ConvertFormToMetricOrImperial()
        RefreshScreen()
    End Sub

    Public Property ElbowTypesViewSource As CollectionViewSource
        Get
            Return m_ElbowTypesViewSource
        End Get
        Set(value As CollectionViewSource)
            m_ElbowTypesViewSource = value
            RaisePropertyChanged("ElbowTypesViewSource")
        End Set
    End Property

    Public Property Elbow_IL_Levels_ViewSource As CollectionViewSource
        Get
            Return m_Elbow_IL_Levels_ViewSource
        End Get
        Set(value As CollectionViewSource)
            m_Elbow_IL_Levels_ViewSource = value
            RaisePropertyChanged("Elbow_IL_Levels_ViewSource")
        End Set
    End Property
    Public Property Elbow_IL_Levels As ArrayList
        Get
            Return _Elbow_IL_Levels
        End Get
        Set(value As ArrayList)
            _Elbow_IL_Levels = value
            RaisePropertyChanged("Elbow_IL_Levels")
        End Set
    End Property
    ''' <summary>
    ''' When a different table is assigned, the old one is emptied first. In the constructor that is
    ''' the blank table created just before the filtered copy replaces it.
    ''' </summary>
    Public Property ElbowTypeID_DataTable As datatable
        Get
            Return _ElbowTypeID_DataTable
        End Get
        Set(value As datatable)
            If _ElbowTypeID_DataTable Is Nothing Then _ElbowTypeID_DataTable = New DataTable
            If value IsNot _ElbowTypeID_DataTable Then _ElbowTypeID_DataTable.Clear()
            _ElbowTypeID_DataTable = value
        End Set
    End Property
    Public Property ElbowTypeID As Integer
        Get
            Return _ElbowTypeID
        End Get
        Set(value As Integer)

            ' Choosing the ID already held does nothing, so reselecting the same type does not
            ' rerun the lookup or mark the element modified.
            If value <> _ElbowTypeID Then
                _ElbowTypeID = value
                RaisePropertyChanged("ElbowTypeID")


                ' The ID is passed because the combo box sets it before it moves the current
                ' elbow type of the view.
                GetInsertionLossLevels(value)

                beenModified = True
            End If
        End Set
    End Property
    Public Property Width As Double
        Get
            Return _Width
        End Get
        Set(value As Double)
            ' Setting Width directly marks the element modified but does not recompute the levels;
            ' only the WidthDisplay setter and an ElbowTypeID change do.
            If value <> _Width Then

                _Width = value
                RaisePropertyChanged("Width")
                RaisePropertyChanged("WidthDisplay")

                beenModified = True
            End If
        End Set
    End Property
    Public Property WidthDisplay As Double
        Get
            ' In imperial mode, or when no conversion entry exists, this returns Width unchanged.
            Return ConvertIfNeeded(Me.Width, "InchesToMetric")
        End Get
        Set(value As Double)
            ' The entered value is converted back to inches before comparing, so in metric mode a
            ' display value of the same size as the stored inches still counts as a change.
            If ConvertIfNeeded(value, "MMToImperial") <> Me.Width Then
                Me.Width = ConvertIfNeeded(value, "MMToImperial")
                RaisePropertyChanged("WidthDisplay")
                RaisePropertyChanged("Width")
            End If
            ' Runs even when the width did not change. The ID is not passed, so the lookup uses
            ' the type already current in the view. VB's And evaluates both comparisons.
            If Me.Width > 0 And Me.ElbowTypeID > 0 Then GetInsertionLossLevels()
        End Set
    End Property
    Public ReadOnly Property WidthLabel As String
        Get
            ' Looks the "Inches" key up in the dictionary for the current unit system, so metric
            ' projects get the metric dictionary's text for that key.
            Return GetLabel("Inches")
        End Get
    End Property


End Class
