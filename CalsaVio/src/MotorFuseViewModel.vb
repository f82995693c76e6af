' A WPF view model that turns motor amps and heater input into MCA and MOP results by one of two
' methods. In method 1, heater amps come from TUCalculatorEx using the selected voltage, phase and
' heater kW. In method 2 the user types the heater amps. The voltage choices come from a table
' adapter. Setters raise change notifications only when the value really changes, and
' SelectedMethod and SelectedHeaterVoltage also run handlers that reset inputs or phase options.
' The IDataErrorInfo indexer validates the text inputs and copies its message into InfoMsgText,
' whose setter toggles the message's visibility.
Imports System.Data
Imports System.Text
Imports System.ComponentModel
Imports System.Windows

Public Class MotorFuseViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo

#Region "Constructor"

    ''' <summary>
    ''' Order matters here: LoadData sets the default voltage and phase flags first. Setting
    ''' SelectedMethod from its initial 0 to 1 then fires SelectedMethod_Changed, which shows the
    ''' method 1 panel and sets MotorAmps and HeaterKW to "0". HeaterAmps is set afterwards because
    ''' the method 1 branch leaves it Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Create commands
        CalculateCommand = New RelayCommand(Sub(a) CalculateResults())

        'Load data
        LoadData()

        'Set defaults
        SelectedMethod = 1
        ' Visibility is set directly because assigning "" on the next line changes nothing: VB
        ' string comparison treats Nothing and "" as equal, so the InfoMsgText setter skips its
        ' body.
        InfoMsgTextVisibility = Windows.Visibility.Collapsed
        InfoMsgText = ""
        HeaterAmps = "0"
    End Sub


    ''' <summary>
    ''' SafeGetRow filters the table on the Default column, and a missing Voltage value becomes 0.
    ''' Assigning the voltage goes through the property setter, so HeaterVoltage_Changed sets the
    ''' phase options. If there is no default row, the voltage stays 0 and no phase flag is set.
    ''' </summary>
    Private Sub LoadData()
        'Heater Unit Voltage
        Dim dt As New ToolsDataSet.Tools_HeaterVoltagesDataTable
        Dim ta As New ToolsDataSetTableAdapters.Tools_HeaterVoltagesTableAdapter
        ta.Fill(dt)
        HeaterVoltageTable = dt
        If HeaterVoltageTable IsNot Nothing AndAlso HeaterVoltageTable.Rows.Count > 0 Then
            Dim dr As DataRow = SafeGetRow(HeaterVoltageTable, "[Default] = 1")
            If dr IsNot Nothing Then
                Me.SelectedHeaterVoltage = SafeGetInt(dr("Voltage"), 0)
            End If
        End If
    End Sub

    Private Sub HeaterVoltage_Changed()
        ' At 120 or 277 volts only single phase is allowed, so phase 1 is forced on and phase 3 is
        ' disabled. Any other voltage just re-enables phase 3.
        If _SelectedHeaterVoltage = 120 OrElse _SelectedHeaterVoltage = 277 Then
            Phase1Checked = True
            Phase3Enabled = False
        Else
            Phase3Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the method actually changes. It zeroes the inputs that belong to the newly
    ''' chosen method. Method 1 keeps HeaterAmps because CalculateResults writes its computed value
    ''' there. It also clears MCA and MOP so results from the other method don't stay on screen.
    ''' </summary>
    Private Sub SelectedMethod_Changed()
        If _SelectedMethod = 1 Then
            Method1Visibility = Visibility.Visible
            Method2Visibility = Visibility.Collapsed
            MotorAmps = "0"
            HeaterKW = "0"
        Else
            Method1Visibility = Visibility.Collapsed
            Method2Visibility = Visibility.Visible
            MotorAmps = "0"
            HeaterAmps = "0"
        End If
        'Clear results
        MCA = 0
        MOP = 0
    End Sub

    ''' <summary>
    ''' The locals shadow the properties of the same name, so the properties must be reached through
    ''' Me. Text that can't be parsed becomes 0 through SafeGetDbl's default. For example, method 2
    ''' with HeaterAmps "12.5" and MotorAmps "abc" passes 12.5 and 0. A SelectedMethod other than 1
    ''' or 2 passes 0 heater amps.
    ''' </summary>
    Private Sub CalculateResults()
        Dim HeaterAmps As Decimal = 0
        Dim MotorAmps As Decimal = CDec(SafeGetDbl(Me.MotorAmps, 0))

        If Me.SelectedMethod = 1 Then
            Dim Phase As Integer = 1
            ' Only Phase3Checked decides phase 3; every other state is treated as single phase.
            If Me.Phase3Checked Then
                Phase = 3
            End If
            HeaterAmps = CDec(TUCalculatorEx.Calculate_ElectricCoil_Amps(Me.SelectedHeaterVoltage, Phase, CDec(SafeGetDbl(Me.HeaterKW, 0))))
            ' The computed heater amps are written back so the method 1 view can show them.
            Me.HeaterAmps = HeaterAmps.ToString
        ElseIf Me.SelectedMethod = 2 Then
            HeaterAmps = CDec(SafeGetDbl(Me.HeaterAmps, 0))
        End If

        ' The returned array holds MCA at index 0 and MOP at index 1, both converted to Decimal
        ' for display.
        Dim amps() As Double = TUCalculatorEx.Calculate_MCA_MOP(Convert.ToDouble(HeaterAmps), Convert.ToDouble(MotorAmps), False)
        Me.MCA = CDec(amps(0))
        Me.MOP = CDec(amps(1))
    End Sub

#End Region

#Region "Commands"
    Public Property CalculateCommand As RelayCommand
#End Region

#Region "Properties"
    'Data Sets/Tables
    Public Property HeaterVoltageTable As DataTable
        Get
            Return _HeaterVoltageTable
        End Get
        Set
            _HeaterVoltageTable = Value
            RaisePropertyChanged("HeaterVoltageTable")
        End Set
    End Property
    Private _HeaterVoltageTable As DataTable

    Public Property SelectedMethod As Integer
        Get
            Return _SelectedMethod
        End Get
        Set
            ' An unchanged value neither notifies nor reruns SelectedMethod_Changed, so picking
            ' the current method again keeps the user's inputs.
            If Value <> _SelectedMethod Then
                _SelectedMethod = Value
                RaisePropertyChanged("SelectedMethod")
                Me.SelectedMethod_Changed()
            End If
        End Set
    End Property
    Private _SelectedMethod As Integer

    Public Property Method1Visibility As Visibility
        Get
            Return _Method1Visibility
        End Get
        Set
            If Value <> _Method1Visibility Then
                _Method1Visibility = Value
                RaisePropertyChanged("Method1Visibility")
            End If
        End Set
    End Property
    Private _Method1Visibility As Visibility

    Public Property Method2Visibility As Visibility
        Get
            Return _Method2Visibility
        End Get
        Set
            If Value <> _Method2Visibility Then
                _Method2Visibility = Value
                RaisePropertyChanged("Method2Visibility")
            End If
        End Set
    End Property
    Private _Method2Visibility As Visibility

    Public Property SelectedHeaterVoltage As Integer
        Get
            Return _SelectedHeaterVoltage
        End Get
        Set
            ' The phase rules are reapplied only when the voltage differs from the current one.
            If Value <> _SelectedHeaterVoltage Then
                _SelectedHeaterVoltage = Value
                RaisePropertyChanged("SelectedHeaterVoltage")
                HeaterVoltage_Changed()
            End If
        End Set
    End Property
    Private _SelectedHeaterVoltage As Integer

    Public Property Phase1Checked As Boolean
        Get
            Return _Phase1Checked
        End Get
        Set
            If Value <> _Phase1Checked Then
                _Phase1Checked = Value
                RaisePropertyChanged("Phase1Checked")
            End If
        End Set
    End Property
    Private _Phase1Checked As Boolean

    Public Property Phase3Checked As Boolean
        Get
            Return _Phase3Checked
        End Get
        Set
            If Value <> _Phase3Checked Then
                _Phase3Checked = Value
                RaisePropertyChanged("Phase3Checked")
            End If
        End Set
    End Property
    Private _Phase3Checked As Boolean

    Public Property Phase3Enabled As Boolean
        Get
            Return _Phase3Enabled
        End Get
        Set
            If Value <> _Phase3Enabled Then
                _Phase3Enabled = Value
                RaisePropertyChanged("Phase3Enabled")
            End If
        End Set
    End Property
    Private _Phase3Enabled As Boolean

    Public Property MotorAmps As String
        Get
            Return _MotorAmps
        End Get
        Set
            If Value <> _MotorAmps Then
                _MotorAmps = Value
                RaisePropertyChanged("MotorAmps")
            End If
        End Set
    End Property
    Private _MotorAmps As String

    Public Property HeaterKW As String
        Get
            Return _HeaterKW
        End Get
        Set
            If Value <> _HeaterKW Then
                _HeaterKW = Value
                RaisePropertyChanged("HeaterKW")
            End If
        End Set
    End Property
    Private _HeaterKW As String

    Public Property HeaterAmps As String
        Get
            Return _HeaterAmps
        End Get
        Set
            If Value <> _HeaterAmps Then
                _HeaterAmps = Value
                RaisePropertyChanged("HeaterAmps")
            End If
        End Set
    End Property
    Private _HeaterAmps As String

    Public Property MCA As Decimal
        Get
            Return _MCA
        End Get
        Set
            If Value <> _MCA Then
                _MCA = Value
                RaisePropertyChanged("MCA")
            End If
        End Set
    End Property
    Private _MCA As Decimal

    Public Property MOP As Decimal
        Get
            Return _MOP
        End Get
        Set
            If Value <> _MOP Then
                _MOP = Value
                RaisePropertyChanged("MOP")
            End If
        End Set
    End Property
    Private _MOP As Decimal

    ''' <summary>
    ''' Errors and information messages
    ''' </summary>
    Public Property InfoMsgText As String
        Get
            Return _InfoMsgText
        End Get
        Set
            ' The visibility follows the text: empty or Nothing collapses the message, and
            ' anything else shows it.
            If Value <> _InfoMsgText Then
                _InfoMsgText = Value
                'report the change
                RaisePropertyChanged("InfoMsgText")
                'set the visibility
                If String.IsNullOrEmpty(_InfoMsgText) Then
                    Me.InfoMsgTextVisibility = Windows.Visibility.Collapsed
                Else
                    Me.InfoMsgTextVisibility = Windows.Visibility.Visible
                End If
            End If
        End Set
    End Property
    Private _InfoMsgText As String

    ''' <summary>
    ''' Errors and information messages
    ''' </summary>
    Public Property InfoMsgTextVisibility As Windows.Visibility
        Get
            Return _InfoMsgTextVisibility
        End Get
        Set
            If Value <> _InfoMsgTextVisibility Then
                _InfoMsgTextVisibility = Value
                RaisePropertyChanged("InfoMsgTextVisibility")
            End If
        End Set
    End Property
    Private _InfoMsgTextVisibility As Windows.Visibility

#End Region

#Region "Error Handling and Data Vaidation"

    ''' <summary>
    ''' Returns a complete string of errors as specified by IDataErrorInfo.
    ''' To get a string for just one property use the indexor.
    ''' </summary>
    Public ReadOnly Property [Error] As String Implements IDataErrorInfo.Error
        Get
            ' Passing Nothing matches no case in the indexer, so this always returns "" and, as a
            ' side effect, clears InfoMsgText.
            Return Me(Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Returns a complete string of errors for the specific property as
    ''' specified by IDataErrorInfo. This is the Default Property (Item) for Me.
    ''' </summary>
    ''' <param name="columnName">Name of property that has error</param>
    Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements IDataErrorInfo.Item
        Get
            'Build the error String
            Dim error1 As New StringBuilder
            If Not String.IsNullOrEmpty(columnName) Then
                ' Matching is case-insensitive through ToUpper. Property names without a case
                ' return "".
                Select Case columnName.ToUpper
                    Case "MOTORAMPS"
                        error1.Append(Me.validateMotorAmps)
                    Case "HEATERKW"
                        error1.Append(Me.validateHeaterKW)
                    Case "HEATERAMPS"
                        error1.Append(Me.validateHeaterAmps)
                End Select
            End If

            ' Every lookup overwrites InfoMsgText, so the message shown comes from the last
            ' property the binding asked about. A valid property clears a message set by another
            ' one.
            Dim currentError As String = error1.ToString
            'report the error
            InfoMsgText = currentError
            Return currentError
        End Get
    End Property

    Private Function validateMotorAmps() As String
        ' Motor amps are checked in both methods. Empty or non-numeric text fails first, a
        ' negative value fails next, and zero passes.
        If String.IsNullOrEmpty(Me.MotorAmps) OrElse Not SafeIsNumeric(Me.MotorAmps) Then
            Return "Motor Amps must be a number"
        ElseIf CDec(SafeGetDbl(Me.MotorAmps, 0)) < 0 Then
            Return String.Format("Motor Amps must be a positive number")
        Else
            Return String.Empty
        End If
    End Function

    Private Function validateHeaterAmps() As String
        ' Heater amps are user input only in method 2. In method 1 CalculateResults fills them, so
        ' no check applies and "" is returned.
        If Me.SelectedMethod = 2 Then
            If String.IsNullOrEmpty(Me.HeaterAmps) OrElse Not SafeIsNumeric(Me.HeaterAmps) Then
                Return "Heater Amps must be a number"
            ElseIf CDec(SafeGetDbl(Me.HeaterAmps, 0)) < 0 Then
                Return String.Format("Heater Amps must be a positive number")
            End If
        End If
        Return String.Empty

    End Function

    Private Function validateHeaterKW() As String
        ' Heater kW is used only in method 1, so in method 2 any text passes. As with the other
        ' checks, 0 is accepted and only negatives fail.
        If Me.SelectedMethod = 1 Then
            If String.IsNullOrEmpty(Me.HeaterKW) OrElse Not SafeIsNumeric(Me.HeaterKW) Then
                Return "Heater KW must be a number"
            ElseIf CDec(SafeGetDbl(Me.HeaterKW, 0)) < 0 Then
                Return String.Format("Heater KW must be a positive number")
            End If
        End If
        Return String.Empty
    End Function
#End Region

End Class
