''' <summary>
''' Carries a grid cell's coordinates and a proposed value through edit events. The begin-edit and
''' end-edit argument types are built the same way: each is constructed with an address and a value,
''' and a handler may replace NewValue or set Cancel. SACellAddress holds the row and column and
''' exposes them read-only, so an address does not change after construction.
''' </summary>
Public Class BeginEditSACellEventArgs
    Inherits EventArgs

    ' Fields
    Private _cellAddress As SACellAddress = Nothing
    Private _newValue As Object = Nothing
    ''' <summary>
    ''' Starts False and changes only when a handler sets it.
    ''' </summary>
    Private _cancel As Boolean = False

    ' Methods
    Public Sub New(ByVal cellAddress As SACellAddress, ByVal newValue As Object)
        ' The value is stored as Object with no type check, so Nothing or any type is accepted.
        _newValue = newValue
        _cellAddress = cellAddress
    End Sub

    ' Properties
    Public ReadOnly Property CellAddress() As SACellAddress
        Get
            Return Me._cellAddress
        End Get
    End Property

    Public Property Cancel() As Boolean
        Get
            Return Me._cancel
        End Get
        Set(ByVal value As Boolean)
            Me._cancel = value
        End Set
    End Property

    ''' <summary>
    ''' Writable, so a handler can substitute a different value for the edit.
    ''' </summary>
    Public Property NewValue() As Object
        Get
            Return Me._NewValue
        End Get
        Set(ByVal value As Object)
            Me._newValue = value
        End Set
    End Property
End Class

''' <summary>
''' Mirrors BeginEditSACellEventArgs member for member, but the two share no base class beyond
''' EventArgs, so a change to one must be repeated in the other.
''' </summary>
Public Class EndEditSACellEventArgs
    Inherits EventArgs

    ' Fields
    Private _cellAddress As SACellAddress = Nothing
    Private _newValue As Object = Nothing
    Private _cancel As Boolean = False

    ' Methods
    Public Sub New(ByVal cellAddress As SACellAddress, ByVal newValue As Object)
        _newValue = newValue
        _cellAddress = cellAddress
    End Sub

    ' Properties
    Public ReadOnly Property CellAddress() As SACellAddress
        Get
            Return Me._cellAddress
        End Get
    End Property

    Public Property Cancel() As Boolean
        Get
            Return Me._cancel
        End Get
        Set(ByVal value As Boolean)
            Me._cancel = value
        End Set
    End Property

    Public Property NewValue() As Object
        Get
            Return Me._newValue
        End Get
        Set(ByVal value As Object)
            Me._newValue = value
        End Set
    End Property
End Class

Public Class SACellAddress


    Private _row As Integer
    Private _column As Integer
    ''' <summary>
    ''' Leaves Row and Column at the Integer default of 0, which cannot be told apart from an
    ''' explicit cell (0, 0).
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub


    ''' <summary>
    ''' No range check is made, so negative values are stored as given.
    ''' </summary>
    Public Sub New(ByVal row As Integer, ByVal column As Integer)
        _row = row
        _column = column

    End Sub

    Public ReadOnly Property Row() As Integer
        Get
            Return _row

        End Get
    End Property

    Public ReadOnly Property Column() As Integer
        Get
            Return _column

        End Get
    End Property
End Class
