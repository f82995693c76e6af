''' <summary>
''' A view model for one flexible-duct attenuation element. It keeps diameter, length and lining
''' thickness in imperial units, and exposes display versions that are converted to metric when the
''' project uses metric units. When the display setters see a positive diameter and length, they
''' recompute per-band insertion loss from six coefficient rows read from the program-data database.
''' SaveAttenuationElement writes the geometry to the user-data database: it updates when ElementID
''' is nonzero, and otherwise inserts a row and records the new identity. Removal is only requested
''' here, through an MvvmLight Messenger message that carries ElementID and Sequence.
''' </summary>
Public Class FlexDuctViewModel
    Inherits AttenuationElementBase


    Protected WithEvents m_AHRI885DataSet As AHRI885DataSet
    Sub New()
        AttenuationElementType = "FlexDuct"
        IsEnabled = True
        RemoveElement = New RelayCommand(AddressOf RemoveAttenuationElement)

        ' An Integer(7) array has eight zero elements, so the list starts with eight zero levels,
        ' the same count used for the fallback in GetInsertionLossLevels.
        FlexDuct_IL_Levels = New ArrayList(New Integer(7) {})
        ' This goes through the property setter. Because the field starts at 0, assigning 1 raises
        ' change notifications and also sets beenModified.
        LiningThickness = 1


    End Sub

    Public Property RemoveElement As RelayCommand
    

    Public Sub RefreshScreen()
        MsgBox("RefereshScreen is incomplete")
    End Sub

    Public Sub GetInsertionLossLevels()
        ' If the diameter or length is zero or negative, the method returns early and the current
        ' levels stay as they are.
        If Diameter <= 0 Or Length <= 0 Then Exit Sub
        Dim oDischargeInsertionLoss As ArrayList = New ArrayList
        ' Rows are ordered by Constant, so row indexes 0 to 5 map to coefficients A to F below.
        ' The lining thickness is inserted into the query as integer text.
        Dim tempSQLStr As String = "SELECT * FROM InsertionLossConstants WHERE ElementName = 'Flex Duct' " & _
                                    "AND LiningThickness = " & LiningThickness.ToString & " ORDER BY Constant"
        Dim oConnection As New OleDb.OleDbConnection(My.Settings.ProgramDataConnectionString)
        Dim OleDbSelectCommand1 As New OleDb.OleDbCommand(tempSQLStr, oConnection)
        Dim OleDBDataAdapter1 As New OleDb.OleDbDataAdapter(OleDbSelectCommand1)
        Dim dtCoeff As DataTable = New DataTable

        ' The connection is closed and the adapter disposed even if Fill throws. This Try has no
        ' Catch, so that exception leaves the method before any levels are assigned.
        Try
            OleDbSelectCommand1.Connection.Open()
            OleDBDataAdapter1.Fill(dtCoeff)
        Finally
            oConnection.Close()
            OleDBDataAdapter1.Dispose()
        End Try
        Dim I As Integer
        Dim X As DataColumn

        Try
            ' Only columns whose names start with OB add a level, in column order, and all other
            ' columns are skipped. Each OB column needs at least six rows. With fewer, the
            ' exception goes to the handler below and any levels already added are kept.
            For Each X In dtCoeff.Columns
                Dim A As Double = 0
                Dim B As Double = 0
                Dim C As Double = 0
                Dim D As Double = 0
                Dim E As Double = 0
                Dim F As Double = 0

                If X.ColumnName.StartsWith("OB") Then
                    A = dtCoeff.Rows(0)(X.ColumnName)
                    B = dtCoeff.Rows(1)(X.ColumnName)
                    C = dtCoeff.Rows(2)(X.ColumnName)
                    D = dtCoeff.Rows(3)(X.ColumnName)
                    E = dtCoeff.Rows(4)(X.ColumnName)
                    F = dtCoeff.Rows(5)(X.ColumnName)

                    ' The loss is a quadratic in diameter plus length times a second quadratic in
                    ' diameter. For example, with A=1, B=0.5, C=0, D=0.2, E=0.1, F=0, diameter 8
                    ' and length 5, the result is 1+4 plus (0.2+0.8)*5, which is 10.
                    Dim dLoss As Double = A + B * Diameter + C * (Diameter ^ 2) + (D + E * Diameter + F * (Diameter ^ 2)) * Length
                    oDischargeInsertionLoss.Add(Math.Round(dLoss, 0))
                End If


            Next
            ' If no OB column was found, eight zeros are used so that consumers still get a full
            ' set of bands.
            If oDischargeInsertionLoss Is Nothing OrElse oDischargeInsertionLoss.Count <= 0 Then
                oDischargeInsertionLoss.Add(0)
                oDischargeInsertionLoss.Add(0)
                oDischargeInsertionLoss.Add(0)
                oDischargeInsertionLoss.Add(0)
                oDischargeInsertionLoss.Add(0)
                oDischargeInsertionLoss.Add(0)
                oDischargeInsertionLoss.Add(0)
                oDischargeInsertionLoss.Add(0)
            End If
        Catch ex As Exception
            ' After the exception is reported, execution continues and assigns whatever levels
            ' were collected.
            HandleException(ex, False, True, "FlexDuctViewModel GetInsertionLossLevels")
        End Try

        ' DischargeInsertionLossLevels and FlexDuct_IL_Levels end up referring to the same list
        ' instance.
        DischargeInsertionLossLevels = oDischargeInsertionLoss
        For I = 0 To oDischargeInsertionLoss.Count - 1
            oDischargeInsertionLoss(I) = Math.Round(oDischargeInsertionLoss(I), 0)
        Next

        FlexDuct_IL_Levels = oDischargeInsertionLoss

        RaisePropertyChanged("FlexDuct_IL_Levels")
    End Sub

    Public Sub RemoveAttenuationElement()
        Dim currentElementID = Me.ElementID
        ' The listener identifies the element by its ID and its position in the sequence.
        Dim Msg As New RemoveAttenuationElementMessage(Me.ElementID, Me.Sequence)
        GalaSoft.MvvmLight.Messaging.Messenger.Default.Send(Of RemoveAttenuationElementMessage)(Msg)
    End Sub

    Public Overrides Sub SaveAttenuationElement()
        Dim sqlStr As String
        Dim oConnection As OleDb.OleDbConnection
        Dim OleDbSelectCommand1 As OleDb.OleDbCommand

        ' An ElementID of 0 means the element has not been stored yet.
        If Me.ElementID <> 0 Then
            ' OleDb binds the ? placeholders by position, not by name, so the parameters below
            ' must be added in exactly this column order.
            sqlStr = "Update AttenuationProfileDetail SET Sequence=?, Length=?, Diameter=?, LiningThickness=? WHERE ID=?"
            oConnection = New OleDb.OleDbConnection(My.Settings.UserDataConnectionString)
            OleDbSelectCommand1 = New OleDb.OleDbCommand(sqlStr, oConnection)
            OleDbSelectCommand1 = New OleDb.OleDbCommand(sqlStr, oConnection)
            OleDbSelectCommand1.Parameters.Add(New OleDb.OleDbParameter("Sequence", Me.Sequence))
            OleDbSelectCommand1.Parameters.Add(New OleDb.OleDbParameter("Length", Length))
            OleDbSelectCommand1.Parameters.Add(New OleDb.OleDbParameter("Diameter", Diameter))
            OleDbSelectCommand1.Parameters.Add(New OleDb.OleDbParameter("LiningThickness", LiningThickness))
            OleDbSelectCommand1.Parameters.Add(New OleDb.OleDbParameter("ID", ElementID))
            Try
                OleDbSelectCommand1.Connection.Open()
                OleDbSelectCommand1.ExecuteNonQuery()
            Finally
                oConnection.Close()
            End Try

        Else
            ' The column order here must match the order in which the six parameters are added
            ' below.
            sqlStr = "Insert INTO AttenuationProfileDetail( Sequence, AttenuationProfileID, DischargeElementType, " & _
                     "Length, Diameter, LiningThickness ) VALUES(?,?,?,?,?,?)"


            oConnection = New OleDb.OleDbConnection(My.Settings.UserDataConnectionString)
            OleDbSelectCommand1 = New OleDb.OleDbCommand(sqlStr, oConnection)

            OleDbSelectCommand1 = New OleDb.OleDbCommand(sqlStr, oConnection)
            OleDbSelectCommand1.Parameters.Add(New OleDb.OleDbParameter("Sequence", Me.Sequence))
            OleDbSelectCommand1.Parameters.Add(New OleDb.OleDbParameter("AttenuationProfileID", ProfileID))
            OleDbSelectCommand1.Parameters.Add(New OleDb.OleDbParameter("DischargeElementType", AttenuationElementType))
            OleDbSelectCommand1.Parameters.Add(New OleDb.OleDbParameter("Length", Length))
            OleDbSelectCommand1.Parameters.Add(New OleDb.OleDbParameter("Diameter", Diameter))
            OleDbSelectCommand1.Parameters.Add(New OleDb.OleDbParameter("LiningThickness", LiningThickness))

            Try
                OleDbSelectCommand1.Connection.Open()
                OleDbSelectCommand1.ExecuteNonQuery()


            Catch ex As Exception
                oConnection.Close()
                ' On failure the error is reported and ElementID stays 0, so the next save tries
                ' the insert again.
                HandleException(ex, True, True, "")
                Exit Sub
            End Try

            ' @@IDENTITY belongs to the connection, so it must run on the same still-open
            ' connection right after the insert. Storing the result in ElementID sends later saves
            ' down the update path.
            Dim identity = New OleDb.OleDbCommand("SELECT @@IDENTITY", oConnection)
            Me.ElementID = identity.ExecuteScalar()
            oConnection.Close()
        End If


    End Sub

    Public Function GetLabel(ByVal sLabel As String) As String
        Dim returnVal As String
        ' The dictionary is chosen by the project's unit setting, and a missing key yields an
        ' empty label.
        If gCurrentProject.Defaults.IsMetric = True Then
            If MetricLabelDictionary.Keys.Contains(sLabel) Then
                returnVal = MetricLabelDictionary(sLabel)
            Else
                returnVal = ""
            End If
        Else
            If ImperialLabelDictionary.Keys.Contains(sLabel) Then
                returnVal = ImperialLabelDictionary(sLabel)
            Else
                returnVal = ""
            End If
        End If
        Return returnVal
    End Function
    ''' <summary>
    ''' Conversion happens only when the project is metric and the dictionary holds a non-empty
    ''' formula for the key. The formula is an NCalc expression in x, and CInt rounds the result to
    ''' the nearest integer, with halves going to even. For example, a formula x*25.4 with value 1
    ''' gives 25.4, which becomes 25.
    ''' </summary>
    Public Function ConvertIfNeeded(ByVal value As Integer, ByVal sConversionFunction As String) As Integer
        If gCurrentProject.Defaults.IsMetric = True AndAlso UnitConversionDictionary.Keys.Contains(sConversionFunction) AndAlso UnitConversionDictionary(sConversionFunction) <> "" Then

            Dim oExp As NCalc.Expression = New NCalc.Expression(UnitConversionDictionary(sConversionFunction), NCalc.EvaluateOptions.IgnoreCase)
            oExp.Parameters("x") = CDbl(value)
            Return CInt(CDbl(oExp.Evaluate))
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' This overload matches the Integer one but returns the evaluated result without rounding.
    ''' </summary>
    Public Function ConvertIfNeeded(ByVal value As Double, ByVal sConversionFunction As String) As Double
        If gCurrentProject.Defaults.IsMetric = True AndAlso UnitConversionDictionary.Keys.Contains(sConversionFunction) AndAlso UnitConversionDictionary(sConversionFunction) <> "" Then

            Dim oExp As NCalc.Expression = New NCalc.Expression(UnitConversionDictionary(sConversionFunction), NCalc.EvaluateOptions.IgnoreCase)
            oExp.Parameters("x") = value
            Return CDbl(oExp.Evaluate)
        Else
            Return value
        End If
    End Function

    Public Sub ConvertFormToMetricOrImperial()
        RefreshScreen()
    End Sub

    Protected WithEvents m_FlexDuct_IL_Levels_ViewSource As System.Windows.Data.CollectionViewSource
    Public Property FlexDuct_IL_Levels_ViewSource() As System.Windows.Data.CollectionViewSource
        Get
            Return Me.m_FlexDuct_IL_Levels_ViewSource
        End Get
        Set(ByVal value As System.Windows.Data.CollectionViewSource)
            Me.m_FlexDuct_IL_Levels_ViewSource = value
            RaisePropertyChanged("FlexDuct_IL_Levels_ViewSource")
        End Set
    End Property

    Protected _FlexDuct_IL_Levels As ArrayList
    Public Property FlexDuct_IL_Levels() As ArrayList
        Get
            Return _FlexDuct_IL_Levels
        End Get
        Set(ByVal value As ArrayList)

            _FlexDuct_IL_Levels = value

            RaisePropertyChanged("FlexDuct_IL_Levels")

        End Set
    End Property

    Protected _FlexDuct_IL_DataTable As DataTable
    Public Property FlexDuct_IL_DataTable() As DataTable
        Get
            Return _FlexDuct_IL_DataTable
        End Get
        Set(ByVal value As DataTable)
            ' When a different table is assigned, the previously held table is emptied before the
            ' reference is replaced, so anything else still holding it sees it cleared.
            If _FlexDuct_IL_DataTable Is Nothing Then _FlexDuct_IL_DataTable = New DataTable
            If value IsNot _FlexDuct_IL_DataTable Then _FlexDuct_IL_DataTable.Clear()
            _FlexDuct_IL_DataTable = value
            RaisePropertyChanged("FlexDuct_IL_DataTable")
        End Set
    End Property

    Protected _Diameter As Double
    Protected _Length As Double
    Protected _LiningThickness As Integer

    ''' <summary>
    ''' Stored in imperial units, since the display property converts it with InchesToMetric. The
    ''' equality check means an unchanged value raises no notifications and leaves beenModified
    ''' alone.
    ''' </summary>
    Public Property Diameter() As Double
        Get
            Return _Diameter
        End Get
        Set(ByVal value As Double)
            If value <> _Diameter Then
                _Diameter = value
                RaisePropertyChanged("Diameter")
                RaisePropertyChanged("DiameterDisplay")
                beenModified = True
            End If

        End Set
    End Property
    Public Property DiameterDisplay() As Double
        Get
            ' In imperial mode, or when no formula exists for the key, this is the stored diameter
            ' unchanged.
            Return ConvertIfNeeded(Me.Diameter, "InchesToMetric")
        End Get
        Set(ByVal value As Double)

            ' The incoming value is in display units, so it is converted back with MMToImperial
            ' before being compared with the stored imperial diameter.
            If ConvertIfNeeded(value, "MMToImperial") <> Me.Diameter Then
                Me.Diameter = ConvertIfNeeded(value, "MMToImperial")
                RaisePropertyChanged("DiameterDisplay")
                RaisePropertyChanged("Diameter")

            End If

            ' This check sits outside the change test, so assigning the same value still
            ' recomputes the levels whenever both display values are positive.
            If Me.DiameterDisplay > 0 And Me.LengthDisplay > 0 Then GetInsertionLossLevels()
        End Set
    End Property

    Public ReadOnly Property DiameterLabel() As String
        Get
            Return GetLabel("Inches")
        End Get
    End Property

    ''' <summary>
    ''' Stored in imperial units, as the paired display property converts it with FeetToMetric.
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
    Public Property LengthDisplay() As Double

        Get
            Return ConvertIfNeeded(Me.Length, "FeetToMetric")
        End Get
        Set(ByVal value As Double)

            ' The input is converted back with MetersToImperial before comparing, which mirrors
            ' DiameterDisplay.
            If ConvertIfNeeded(value, "MetersToImperial") <> Me.Length Then
                Me.Length = ConvertIfNeeded(value, "MetersToImperial")
                RaisePropertyChanged("LengthDisplay")
                RaisePropertyChanged("Length")
            End If
            ' As with DiameterDisplay, the recompute runs even when the length did not change.
            If Me.DiameterDisplay > 0 And Me.LengthDisplay > 0 Then GetInsertionLossLevels()
        End Set
    End Property
    Public ReadOnly Property LengthLabel() As String
        Get
            Return GetLabel("Feet")
        End Get
    End Property
    Public Property LiningThickness() As Integer
        Get
            Return _LiningThickness
        End Get
        Set(ByVal value As Integer)
            If value <> _LiningThickness Then
                _LiningThickness = value
                RaisePropertyChanged("LiningThickness")
                RaisePropertyChanged("LiningThicknessDisplay")
                Me.beenModified = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Both directions go through the Integer overload, so each conversion rounds. For example, a
    ''' metric entry of 25 mm with a formula x/25.4 gives about 0.98, which is stored as 1.
    ''' </summary>
    Public Property LiningThicknessDisplay() As Integer
        Get
            Return ConvertIfNeeded(Me.LiningThickness, "InchesToMetric")
        End Get
        Set(ByVal value As Integer)
            If ConvertIfNeeded(value, "MMToImperial") <> Me.LiningThickness Then
                Me.LiningThickness = ConvertIfNeeded(value, "MMToImperial")
                RaisePropertyChanged("LiningThicknessDisplay")
                RaisePropertyChanged("LiningThickness")
                ' Unlike the other two display setters, this recomputes only when the stored
                ' thickness actually changes. GetInsertionLossLevels still exits if diameter or
                ' length is not positive.
                GetInsertionLossLevels()
            End If

        End Set
    End Property
    ''' <summary>
    ''' Thickness uses the same Inches label key as the diameter.
    ''' </summary>
    Public ReadOnly Property LiningThicknessLabel() As String
        Get
            Return GetLabel("Inches")
        End Get
    End Property
End Class
