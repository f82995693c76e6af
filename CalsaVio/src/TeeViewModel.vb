' Represents a tee in an attenuation profile: it loads tee types and insertion-loss rows into a
' dataset, exposes both through collection view sources, and looks up eight octave-band losses for
' the chosen tee type and width. Setting TeeTypeID or WidthDisplay calls GetInsertionLossLevels.
' That method filters the loss rows by the type name and the width, and publishes the first
' matching row as DischargeInsertionLossLevels and Tee_IL_Levels. Width is kept in inches, and
' display values pass through named NCalc expressions when the project is metric.
' SaveAttenuationElement updates the stored row, or inserts one and records its new ID, while
' removal is only requested through the messenger.
Imports System.ComponentModel
Imports System.Windows.Data
Imports System.Data.OleDb
Imports GalaSoft.MvvmLight.Command
Imports GalaSoft.MvvmLight.Messaging
Imports System.Text

Public Class TeeViewModel : Inherits AttenuationElementBase

    ''' <summary>
    ''' Owns both lookup tables; the view sources point at its tables, so each table is filled
    ''' before it is bound.
    ''' </summary>
    Protected WithEvents m_AHRI885DataSet As AHRI885DataSet
 ''' <summary>
 ''' The order matters: each table is filled before a view source is given it, and the ID table is
 ''' copied from the filled tee types because GetInsertionLossLevels treats its row index i as
 ''' position i of the tee-type view.
 ''' </summary>
 Public Sub New()
        MyBase.New()
        AttenuationElementType = "Tee"
        IsEnabled = True
        m_AHRI885DataSet = New AHRI885DataSet

        Dim m_TeeAndElbowTypesTableAdapter As New AHRI885DataSetTableAdapters.TeeAndElbowTypesTableAdapter
        m_TeeAndElbowTypesTableAdapter.Fill(Me.m_AHRI885DataSet.TeeAndElbowTypes)
        TeeTypesViewSource = New CollectionViewSource()
        TeeTypesViewSource.Source = m_AHRI885DataSet.TeeAndElbowTypes
        TeeTypesViewSource.View.MoveCurrentToFirst()
        TeeTypeID_DataTable = New DataTable
        TeeTypeID_DataTable = FilterAndCopyToTable(m_AHRI885DataSet.TeeAndElbowTypes, "ID", "", "", False)
        Dim m_TeeAndElbowInsertionLossTableAdapter As New AHRI885DataSetTableAdapters.TeeAndElbowInsertionLossTableAdapter
        m_TeeAndElbowInsertionLossTableAdapter.Fill(Me.m_AHRI885DataSet.TeeAndElbowInsertionLoss)
        Tee_IL_Levels_ViewSource = New CollectionViewSource()
        Me.m_Tee_IL_Levels_ViewSource.Source = Me.m_AHRI885DataSet.TeeAndElbowInsertionLoss

        ' Initialize theCommand.
        RemoveElement = New RelayCommand(Sub() RemoveAttenuationElement())
        ' Starts with eight zeros, one per octave band, until a lookup runs.
        Tee_IL_Levels = New ArrayList(New Integer(7) {})
 End Sub

    Public Sub RefreshScreen()
        MsgBox("RefreshScreen is incomplete")
    End Sub
    ''' <summary>
    ''' Does nothing while the displayed width is zero or negative. A positive ID first moves the
    ''' tee-type view to the matching row; with duplicate IDs the loop doesn't stop, so the last
    ''' match wins. If there is no view source or no row matches, the eight levels fall back to
    ''' zero.
    ''' </summary>
    Public Sub GetInsertionLossLevels(Optional iTeeTypeID As Integer = 0)
        If WidthDisplay <= 0 Then Exit Sub

        If iTeeTypeID > 0 Then
            Dim i As Integer = 0
            For Each drTeeTypeID As DataRow In TeeTypeID_DataTable.Rows
                If drTeeTypeID.Item("ID") = iTeeTypeID Then
                    TeeTypesViewSource.View.MoveCurrentToPosition(i)
                End If
                i += 1

            Next
        End If
        Dim i_Tee_IL_Levels As New ArrayList
        Dim sb As New StringBuilder()
        sb.Append("ElementName = 'Tee'")
        If IsValidViewSource(TeeTypesViewSource, True) Then
#Region "Filter TeeTypes Control if needed"
            ' Upper-cased so the substring tests below ignore case. For example, "Round Lined"
            ' adds IsCircular = true, HasVanes = false and HasLining = true.
            Dim s As String = SafeGet(TeeTypesViewSource.View.CurrentItem("TypeName"), "").ToUpper
            ' Has valid view source so
            If s.Contains("ROUND") Then
                sb.Append(" AND IsCircular = true")
            Else
                sb.Append(" AND IsCircular = false")
            End If
            ' Spaces are stripped first, so "W/ Turning Vanes" becomes "W/TURNINGVANES" and still
            ' matches.
            If s.Replace(" ", "").Contains("W/TURNINGVANE") Then
                sb.Append(" AND HasVanes = true")
            Else
                sb.Append(" AND HasVanes = false")
            End If

            ' UNLINED is tested before LINED because "UNLINED" contains "LINED". A name with
            ' neither adds no lining clause, so lined and unlined rows both pass.
            If s.Contains("UNLINED") Then
                sb.Append(" AND HasLining = false")
            ElseIf s.Contains("LINED") Then
                sb.Append(" AND HasLining = true")
            End If
#End Region
            ' The range check includes both ends. For example, a width of 12 matches a row with
            ' MinValue 10 and MaxValue 12. The ranges are in inches, so the stored width is
            ' compared, written with a point as the filter syntax needs.
            sb.Append(" AND " + Me.Width.ToString(Global.System.Globalization.CultureInfo.InvariantCulture) + " >= MinValue")
            sb.Append(" AND MaxValue >= " + Me.Width.ToString(Global.System.Globalization.CultureInfo.InvariantCulture))
            ' DataTable.Select returns only the matching rows, and the view source is rebound to
            ' that array, so its view holds the filtered rows alone.
            Me.Tee_IL_Levels_ViewSource.Source = Me.m_AHRI885DataSet.TeeAndElbowInsertionLoss.Select(sb.ToString)
        End If
        i_Tee_IL_Levels = New ArrayList
        If Tee_IL_Levels_ViewSource Is Nothing Then
            i_Tee_IL_Levels.Add(0)
            i_Tee_IL_Levels.Add(0)
            i_Tee_IL_Levels.Add(0)
            i_Tee_IL_Levels.Add(0)
            i_Tee_IL_Levels.Add(0)
            i_Tee_IL_Levels.Add(0)
            i_Tee_IL_Levels.Add(0)
            i_Tee_IL_Levels.Add(0)
        Else
            ' Only the first filtered row is used, so when width ranges overlap the later rows are
            ' ignored. CurrentItem is Nothing when no row matched, for example when the width lies
            ' outside every range.
            Me.Tee_IL_Levels_ViewSource.View.MoveCurrentToFirst()
            If Me.Tee_IL_Levels_ViewSource.View.CurrentItem Is Nothing Then
                i_Tee_IL_Levels.Add(0)
                i_Tee_IL_Levels.Add(0)
                i_Tee_IL_Levels.Add(0)
                i_Tee_IL_Levels.Add(0)
                i_Tee_IL_Levels.Add(0)
                i_Tee_IL_Levels.Add(0)
                i_Tee_IL_Levels.Add(0)
                i_Tee_IL_Levels.Add(0)
            Else
                ' The current item is a DataRow, and the columns OB1 to OB8 fill the eight band
                ' slots in order.
                i_Tee_IL_Levels.Add(Me.Tee_IL_Levels_ViewSource.View.CurrentItem("OB1"))
                i_Tee_IL_Levels.Add(Me.Tee_IL_Levels_ViewSource.View.CurrentItem("OB2"))
                i_Tee_IL_Levels.Add(Me.Tee_IL_Levels_ViewSource.View.CurrentItem("OB3"))
                i_Tee_IL_Levels.Add(Me.Tee_IL_Levels_ViewSource.View.CurrentItem("OB4"))
                i_Tee_IL_Levels.Add(Me.Tee_IL_Levels_ViewSource.View.CurrentItem("OB5"))
                i_Tee_IL_Levels.Add(Me.Tee_IL_Levels_ViewSource.View.CurrentItem("OB6"))
                i_Tee_IL_Levels.Add(Me.Tee_IL_Levels_ViewSource.View.CurrentItem("OB7"))
                i_Tee_IL_Levels.Add(Me.Tee_IL_Levels_ViewSource.View.CurrentItem("OB8"))
            End If
        End If

        ' DischargeInsertionLossLevels gets this same list instance, so the rounding below changes
        ' its values too. Math.Round rounds halves to even: 3.5 becomes 4 but 2.5 becomes 2.
        DischargeInsertionLossLevels = i_Tee_IL_Levels
        For i As Integer = 0 To i_Tee_IL_Levels.Count - 1
            i_Tee_IL_Levels(i) = Math.Round(i_Tee_IL_Levels(i), 0)
        Next
        Tee_IL_Levels = i_Tee_IL_Levels
        RaisePropertyChanged("Tee_IL_Levels")

    End Sub

    ''' <summary>
    ''' The element doesn't remove itself; it sends its ID and sequence on the default messenger,
    ''' and any recipient registered for this message acts on them.
    ''' </summary>
    Public Sub RemoveAttenuationElement()
        Dim myMessage = New RemoveAttenuationElementMessage(ElementID, Sequence)
        Messenger.Default.Send(Of RemoveAttenuationElementMessage)(myMessage)
    End Sub
    ''' <summary>
    ''' An ElementID of 0 means the row hasn't been stored yet, so it is inserted; otherwise it is
    ''' updated. OleDb binds ? placeholders by position, so the parameters must be added in the same
    ''' order as the placeholders.
    ''' </summary>
    Public Overrides Sub SaveAttenuationElement()
        If Me.ElementID <> 0 Then
            Dim sTmp As String = "Update AttenuationProfileDetail"
            sTmp += " SET Sequence=?,"
            sTmp += " TeeTypeID=?,"
            sTmp += " Width=?"
            sTmp += " WHERE ID=?"

            Dim cn As New OleDbConnection(My.Settings.UserDataConnectionString)
            Dim cmd As New OleDbCommand(sTmp, cn)
            cmd.Parameters.Add(New OleDbParameter("Sequence", Me.Sequence))
            cmd.Parameters.Add(New OleDbParameter("TeeTypeID", Me.TeeTypeID))
            cmd.Parameters.Add(New OleDbParameter("Width", Me.Width))
            cmd.Parameters.Add(New OleDbParameter("ID", Me.ElementID))
            Try
                cmd.Connection.Open()
                cmd.ExecuteNonQuery()
            Finally
                ' Finally closes the connection even when the command throws, and the exception
                ' still propagates to the caller.
                cn.Close()
            End Try

        Else
            Dim sSql As String = "Insert INTO AttenuationProfileDetail("
            sSql += " Sequence,"
            sSql += " AttenuationProfileID,"
            sSql += " DischargeElementType,"
            sSql += " TeeTypeID,"
            sSql += " Width"
            sSql += " ) VALUES(?,?,?,?,?)"

            Dim cn As New OleDbConnection(My.Settings.UserDataConnectionString)
            Dim cmd As New OleDbCommand(sSql, cn)
            cmd.Parameters.Add(New OleDbParameter("Sequence", Me.Sequence))
            cmd.Parameters.Add(New OleDbParameter("AttenuationProfileID", Me.ProfileID))
            cmd.Parameters.Add(New OleDbParameter("DischargeElementType", Me.AttenuationElementType))
            cmd.Parameters.Add(New OleDbParameter("TeeTypeID", Me.TeeTypeID))
            cmd.Parameters.Add(New OleDbParameter("Width", Me.Width))
            Try
                cmd.Connection.Open()

                cmd.ExecuteNonQuery()
                ' @@IDENTITY returns the identity of the last insert on this connection, so it has
                ' to run before the close. Storing the ID makes the next save take the update
                ' branch.
                Dim idCommand As New OleDbCommand("SELECT @@IDENTITY", cn)
                Me.ElementID = idCommand.ExecuteScalar
            Finally
                cn.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' The dictionary is chosen by the project's metric setting, and a key it lacks yields an empty
    ''' string.
    ''' </summary>
    Public Function GetLabel(sLabel As String) As String
        If gCurrentProject.Defaults.IsMetric Then
            If MetricLabelDictionary.Keys.Contains(sLabel) Then
                Return MetricLabelDictionary(sLabel)
            Else
                Return ""
            End If
        Else
            If ImperialLabelDictionary.Keys.Contains(sLabel) Then
                Return ImperialLabelDictionary(sLabel)
            Else
                Return ""
            End If
        End If
    End Function

    ' Return if metric otherwise return orginal value unchanged
    Public Function ConvertIfNeeded(value As Integer, sConversionFunction As String) As Integer
        ' Check if metric if not return original value
        If gCurrentProject.Defaults.IsMetric AndAlso _
            UnitConversionDictionary.Keys.Contains(sConversionFunction) AndAlso _
            UnitConversionDictionary(sConversionFunction) <> "" Then

            ' The expression's variable is x, which is bound below; IgnoreCase lets names inside
            ' the expression match regardless of case.
            Dim e As New NCalc.Expression(UnitConversionDictionary(sConversionFunction),
                                          NCalc.EvaluateOptions.IgnoreCase)
            e.Parameters("x") = CDbl(value)
            Dim result As Double = e.Evaluate()
            Return CInt(result)
        Else
            Return value
        End If
    End Function

    ' Return if metric otherwise return orginal value unchanged
    Public Function ConvertIfNeeded(value As Double, sConversionFunction As String) As Double
        ' Check if metric if not return original value
        If gCurrentProject.Defaults.IsMetric AndAlso _
            UnitConversionDictionary.Keys.Contains(sConversionFunction) AndAlso _
            UnitConversionDictionary(sConversionFunction) <> "" Then

            ' Unlike the Integer overload, the result is only converted to Double, not rounded.
            Dim e As New NCalc.Expression(UnitConversionDictionary(sConversionFunction),
                                          NCalc.EvaluateOptions.IgnoreCase)
            e.Parameters("x") = value
            Dim result = e.Evaluate()
            Return CType(result, Double)
        Else
            Return value
        End If
    End Function
    Public Sub ConvertFormToMetricOrImperial()
        RefreshScreen()
    End Sub
     Protected WithEvents m_TeeTypesViewSource As CollectionViewSource
    Public Property TeeTypesViewSource As CollectionViewSource
        Get
            Return m_TeeTypesViewSource
        End Get
        Set(value As CollectionViewSource)
            m_TeeTypesViewSource = value
            RaisePropertyChanged("TeeTypesViewSource")
        End Set
    End Property
    Protected WithEvents m_Tee_IL_Levels_ViewSource As CollectionViewSource
    Public Property Tee_IL_Levels_ViewSource As CollectionViewSource
        Get
            Return m_Tee_IL_Levels_ViewSource
        End Get
        Set(value As CollectionViewSource)
            m_Tee_IL_Levels_ViewSource = value
            RaisePropertyChanged("Tee_IL_Levels_ViewSource")
        End Set
    End Property
    Protected _Tee_IL_Levels As ArrayList
    Public Property Tee_IL_Levels As ArrayList
        Get
            Return _Tee_IL_Levels
        End Get
        Set(value As ArrayList)
            _Tee_IL_Levels = value
            RaisePropertyChanged("Tee_IL_Levels")
        End Set
    End Property
    Protected _TeeTypeID_DataTable As DataTable
    Public Property TeeTypeID_DataTable As DataTable
        Get
            Return _TeeTypeID_DataTable
        End Get
        Set(value As DataTable)
            If _TeeTypeID_DataTable Is Nothing Then
                _TeeTypeID_DataTable = New DataTable
            End If

            If value IsNot _TeeTypeID_DataTable Then _TeeTypeID_DataTable.Clear()

            _TeeTypeID_DataTable = value
        End Set
    End Property
    Protected _TeeTypeID As Integer
    Public Property TeeTypeID As Integer
        Get
            Return _TeeTypeID
        End Get
        Set(value As Integer)
            ' Setting the same ID does nothing and triggers no lookup.
            If value <> _TeeTypeID Then
                _TeeTypeID = value
                RaisePropertyChanged("TeeTypeID")
                beenModified = True
                ' The ID is passed because the combo box sets it before it moves the current
                ' tee type of the view.
                GetInsertionLossLevels(value)
                beenModified = True
            End If
        End Set
    End Property
    Protected _RemoveElement As RelayCommand
    Public Property RemoveElement As RelayCommand
        Get
            Return _RemoveElement
        End Get
        Set(value As RelayCommand)
            _RemoveElement = value
        End Set
    End Property
    Protected _Width As Double
    ''' <summary>
    ''' Stored in inches; the WidthDisplay notification is raised as well because that value is
    ''' derived from this one.
    ''' </summary>
    Public Overloads Property Width As Double
        Get
            Return _Width
        End Get
        Set(value As Double)
            If value <> _Width Then
                _Width = value
                RaisePropertyChanged("Width")
                RaisePropertyChanged("WidthDisplay")
                beenModified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' When the project isn't metric, both conversions return the value unchanged, so the displayed
    ''' width equals Width.
    ''' </summary>
    Public Property WidthDisplay As Double
        Get
                Return ConvertIfNeeded(Width, "InchesToMetric")
        End Get
        Set(value As Double)
            ' Width is assigned only when the converted value differs, but the lookup below still
            ' runs on every set with a positive width.
            If ConvertIfNeeded(value, "MMToImperial") <> Width Then
                Width = ConvertIfNeeded(value, "MMToImperial")
                RaisePropertyChanged("WidthDisplay")
                RaisePropertyChanged("Width")
            End If
            If Width >0 Then
                GetInsertionLossLevels
            End If
        End Set
    End Property
    ''' <summary>
    ''' The "Inches" key is resolved against the metric or imperial labels, depending on the project
    ''' setting.
    ''' </summary>
    Public ReadOnly Property WidthLabel As String
        Get
            Return GetLabel("Inches")
        End Get
    End Property

End Class
