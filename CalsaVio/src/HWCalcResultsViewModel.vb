''' <summary>
''' Holds one set of calculation results as bindable properties for a view. The constructor takes
''' every value at once and passes each one through its property setter. Each setter stores the
''' value and calls RaisePropertyChanged from ViewModelBase only when the value differs from the
''' stored one. Nothing here is computed from the properties. Each can be changed on its own after
''' construction and notifies under its own name.
''' </summary>
Public Class HWCalcResultsViewModel
    Inherits ViewModelBase
#Region "Fields and Properties"

    ''' <summary>
    ''' Protected, so derived classes can read it, but writing the field directly skips the change
    ''' notification; assign through NbrCoilRows to keep bound views current.
    ''' </summary>
    Protected _NbrCoilRows As Integer
#Region "NbrCoilRows"
    Public Property NbrCoilRows() As Integer
        Get
            Return _NbrCoilRows
        End Get
        Set(ByVal value As Integer)
            If _NbrCoilRows <> value Then
                _NbrCoilRows = value
                ' The string must match the property name exactly, or bindings listening for
                ' NbrCoilRows will not refresh; the same holds for every setter in this class.
                RaisePropertyChanged("NbrCoilRows")
            End If
        End Set
    End Property
#End Region

    Protected _QMBHWC As Decimal
#Region "QMBHWC"
    Public Property QMBHWC() As Decimal
        Get
            Return _QMBHWC
        End Get
        Set(ByVal value As Decimal)
            If _QMBHWC <> value Then
                _QMBHWC = value
                RaisePropertyChanged("QMBHWC")
            End If
        End Set
    End Property
#End Region

    Protected _CLAT As Decimal
#Region "CLAT"
    Public Property CLAT() As Decimal
        Get
            Return _CLAT
        End Get
        Set(ByVal value As Decimal)
            If _CLAT <> value Then
                _CLAT = value
                RaisePropertyChanged("CLAT")
            End If
        End Set
    End Property
#End Region

    Protected _CLFT As Decimal
#Region "CLFT"
    Public Property CLFT() As Decimal
        Get
            Return _CLFT
        End Get
        Set(ByVal value As Decimal)
            If _CLFT <> value Then
                _CLFT = value
                RaisePropertyChanged("CLFT")
            End If
        End Set
    End Property
#End Region

    Protected _CFPD As Decimal
#Region "CFPD"
    Public Property CFPD() As Decimal
        Get
            Return _CFPD
        End Get
        Set(ByVal value As Decimal)
            If _CFPD <> value Then
                _CFPD = value
                RaisePropertyChanged("CFPD")
            End If
        End Set
    End Property
#End Region

    Protected _CAPD As Decimal
#Region "CAPD"
    Public Property CAPD() As Decimal
        Get
            Return _CAPD
        End Get
        Set(ByVal value As Decimal)
            If _CAPD <> value Then
                _CAPD = value
                RaisePropertyChanged("CAPD")
            End If
        End Set
    End Property
#End Region

    Protected _GPM As Decimal
#Region "GPM"
    Public Property GPM() As Decimal
        Get
            Return _GPM
        End Get
        Set(ByVal value As Decimal)
            If _GPM <> value Then
                _GPM = value
                RaisePropertyChanged("GPM")
            End If
        End Set
    End Property
#End Region

    Protected _NbrCircuits As Integer
#Region "NbrCircuits"
    Public Property NbrCircuits() As Integer
        Get
            Return _NbrCircuits
        End Get
        Set(ByVal value As Integer)
            If _NbrCircuits <> value Then
                _NbrCircuits = value
                RaisePropertyChanged("NbrCircuits")
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' This is a Double rather than a Decimal, so the setter's exact &lt;&gt; test counts values
    ''' that differ only in the last bit as a change. A NaN never equals itself, so assigning NaN
    ''' raises a notification each time.
    ''' </summary>
    Protected _EnergyBalance As Double
#Region "EnergyBalance"
    Public Property EnergyBalance() As Double
        Get
            Return _EnergyBalance
        End Get
        Set(ByVal value As Double)
            If _EnergyBalance <> value Then
                _EnergyBalance = value
                RaisePropertyChanged("EnergyBalance")
            End If
        End Set
    End Property
#End Region
#End Region

    ''' <summary>
    ''' Assigns through the properties rather than the fields, so only arguments that differ from
    ''' their field's default of zero raise a notification. For example, iNbrCoilRows = 0 leaves
    ''' NbrCoilRows unchanged and raises nothing, while dcGPM = 12.5 stores the value and raises
    ''' GPM.
    ''' </summary>
    Public Sub New(ByVal iNbrCoilRows As Integer, dcQMBHWC As Decimal, dcCLAT As Decimal, dcCLFT As Decimal, _
                   dcCFPD As Decimal, dcCAPD As Decimal, dcGPM As Decimal, iNbrCircuits As Integer, dblEnergyBalance As Double)
        NbrCoilRows = iNbrCoilRows
        QMBHWC = dcQMBHWC
        CLAT = dcCLAT
        CLFT = dcCLFT
        CFPD = dcCFPD
        CAPD = dcCAPD
        GPM = dcGPM
        NbrCircuits = iNbrCircuits
        EnergyBalance = dblEnergyBalance
    End Sub
End Class
