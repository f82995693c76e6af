''' <summary>
''' Holds nine result values that the constructor fills in and that callers can later change through
''' public properties. Each property wraps a Protected backing field, so derived classes can read or
''' write the field directly and skip the setter. No value is checked, so zero or negative numbers
''' are stored as given.
''' </summary>
Public Class HWCalcResults

#Region "Properties"
    ''' <summary>
    ''' Protected rather than Private, so subclasses can change the value without going through the
    ''' setter's equality check.
    ''' </summary>
    Protected _NbrCoilRows As Integer
    Public Property NbrCoilRows As Integer
        Get
            Return _NbrCoilRows
        End Get
        Set(value As Integer)
            ' The guard raises no notification, so skipping an equal value only avoids a redundant
            ' write and the stored result is the same either way.
            If _NbrCoilRows <> value Then
                _NbrCoilRows = value
            End If
        End Set
    End Property

    Protected _MBH As Decimal
    Public Property MBH As Decimal
        Get
            Return _MBH
        End Get
        Set(value As Decimal)
            If _MBH <> value Then
                _MBH = value
            End If
        End Set
    End Property

    Protected _LAT As Decimal
    Public Property LAT As Decimal
        Get
            Return _LAT
        End Get
        Set(value As Decimal)
            If _LAT <> value Then
                _LAT = value
            End If
        End Set
    End Property

    Protected _LWT As Decimal
    Public Property LWT As Decimal
        Get
            Return _LWT
        End Get
        Set(value As Decimal)
            If _LWT <> value Then
                _LWT = value
            End If
        End Set
    End Property

    Protected _WPD As Decimal
    Public Property WPD As Decimal
        Get
            Return _WPD
        End Get
        Set(value As Decimal)
            If _WPD <> value Then
                _WPD = value
            End If
        End Set
    End Property

    Protected _APD As Decimal
    Public Property APD As Decimal
        Get
            Return _APD
        End Get
        Set(value As Decimal)
            If _APD <> value Then
                _APD = value
            End If
        End Set
    End Property

    Protected _GPM As Decimal
    Public Property GPM As Decimal
        Get
            Return _GPM
        End Get
        Set(value As Decimal)
            If _GPM <> value Then
                _GPM = value
            End If
        End Set
    End Property

    Protected _NbrCircuits As Integer
    Public Property NbrCircuits As Integer
        Get
            Return _NbrCircuits
        End Get
        Set(value As Integer)
            If _NbrCircuits <> value Then
                _NbrCircuits = value
            End If
        End Set
    End Property

    Protected _CalcTime As Integer
    Public Property CalcTime As Integer
        Get
            Return _CalcTime
        End Get
        Set(value As Integer)
            If _CalcTime <> value Then
                _CalcTime = value
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The six Decimal parameters sit side by side, so a call that swaps two of them, such as LAT
    ''' and LWT, still compiles. Circuits also come before rows here, the reverse of the property
    ''' order above.
    ''' </summary>
    Public Sub New(iNbrCircuits As Integer, iNbrCoilRows As Integer, dcMBH As Decimal, dcLAT As Decimal, dcLWT As Decimal, dcWPD As Decimal, dcAPD As Decimal, dcGPM As Decimal, iCalcTime As Integer)
        ' Assigning through the properties rather than the fields means any check later added to a
        ' setter also applies during construction.
        NbrCircuits = iNbrCircuits
        NbrCoilRows = iNbrCoilRows
        MBH = dcMBH
        LAT = dcLAT
        LWT = dcLWT
        WPD = dcWPD
        APD = dcAPD
        GPM = dcGPM
        CalcTime = iCalcTime
    End Sub

End Class
