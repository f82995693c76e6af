
''' <summary>
''' One line item of an order (a FloLineItem row of a FloExportSet) while the exporter fills it.
''' The row stays outside the table until Save, which gives it its Id.
''' </summary>
Public Class FloLineItemEx

    ' True once at least one mapped field was filled (set by the exporter).
    Public Property Filled As Boolean = False

    Private _Row As DataRow
    Public ReadOnly Property Row As DataRow
        Get
            Return _Row
        End Get
    End Property

    Public Sub New(ByVal dsOrder As DataSet)
        _Row = dsOrder.Tables("FloLineItem").NewRow()
    End Sub

    ''' <summary>
    ''' Adds the row to the order's FloLineItem table (once).
    ''' </summary>
    Public Sub Save(ByVal dsOrder As DataSet)
        If _Row.RowState = DataRowState.Detached Then
            dsOrder.Tables("FloLineItem").Rows.Add(_Row)
        End If
    End Sub

End Class
