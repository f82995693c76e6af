Imports System.Collections.ObjectModel

''' <summary>
''' Six sound values, one per position, kept in an ArrayList. Item(i) indexes the list directly, so
''' Item(0) is the first position. ToObservableCollection and ToDelimtedString need at least six
''' entries.
''' </summary>
Public Class SoundValueCollection

    ' This class is used to take delimited string lists that have 
    ' values in all 6 positions and get individual values from it.

    ' Indexes are 1-based to match the Options list index
    ' strings are delimited with ~ characters
    Protected _SoundValueArray As ArrayList
    ' Functions all work from the structure of an array list

    Public Sub New()
        ' Need to initialize to avoid a null since we want to preset an array to all zeroes
        _SoundValueArray = New ArrayList(6)
        ' Integer zeros, so an unset position reads as 0 and writes as "0".
        _SoundValueArray.Add(0)
        _SoundValueArray.Add(0)
        _SoundValueArray.Add(0)
        _SoundValueArray.Add(0)
        _SoundValueArray.Add(0)
        _SoundValueArray.Add(0)

    End Sub

    ' Note we are assuming its passed a zero based array
    Public Sub New(ByVal size As Integer, ByVal def As Object)
        ' A size below six leaves too few entries for ToObservableCollection and ToDelimtedString.
        _SoundValueArray = New ArrayList(size)
        For i As Integer = 0 To size - 1
            _SoundValueArray.Add(def)
        Next
    End Sub

    Public Sub New(ByVal values As ArrayList)
        ' The given list itself is kept, not a copy, so later changes to either are shared.
        _SoundValueArray = values
    End Sub


    Public Sub New(s As String)
        Me.New
        ' An empty string leaves all six positions at zero.
        If s = "" Then
            Exit Sub
        End If
        ' The text needs at least six "~" parts, and parts after the sixth are ignored. They are
        ' stored as strings and converted only when read, so a non-numeric part throws at that
        ' point. For example, "1~2~3~4~5~6" fills positions 0 to 5.
        Dim sArray() As String = Split(s, "~")

        ' No need to handle empty string since defaults are Zero
        _SoundValueArray(0) = sArray(0)
        _SoundValueArray(1) = sArray(1)
        _SoundValueArray(2) = sArray(2)
        _SoundValueArray(3) = sArray(3)
        _SoundValueArray(4) = sArray(4)
        _SoundValueArray(5) = sArray(5)
    End Sub
    Public Sub New(ByVal oc As ObservableCollection(Of Integer))
        Me.New()

        ' oc must have at least six items.
        _SoundValueArray(0) = oc(0)
        _SoundValueArray(1) = oc(1)
        _SoundValueArray(2) = oc(2)
        _SoundValueArray(3) = oc(3)
        _SoundValueArray(4) = oc(4)
        _SoundValueArray(5) = oc(5)
    End Sub

    Public Sub New(v1 As Double, v2 As Double, v3 As Double, v4 As Double, v5 As Double, v6 As Double)
        Me.New
        _SoundValueArray(0) = v1
        _SoundValueArray(1) = v2
        _SoundValueArray(2) = v3
        _SoundValueArray(3) = v4
        _SoundValueArray(4) = v5
        _SoundValueArray(5) = v6

    End Sub

    Public Function ToObservableCollection() As ObservableCollection(Of Integer)
        Dim oc As New ObservableCollection(Of Integer)
        ' CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4.
        oc.Add(CInt(_SoundValueArray(0)))
        oc.Add(CInt(_SoundValueArray(1)))
        oc.Add(CInt(_SoundValueArray(2)))
        oc.Add(CInt(_SoundValueArray(3)))
        oc.Add(CInt(_SoundValueArray(4)))
        oc.Add(CInt(_SoundValueArray(5)))

        Return oc

    End Function

    Public Function ToObservableCollectionString() As ObservableCollection(Of String)
        Dim oc As New ObservableCollection(Of String)

        For Each var As Object In _SoundValueArray
            oc.Add(CStr(var))
        Next

        Return oc

    End Function

    Public Function ToDelimtedString() As String
        ' The default instance gives "0~0~0~0~0~0", which the String constructor reads back.
        Return _SoundValueArray(0) & "~" & _SoundValueArray(1) & "~" & _SoundValueArray(2) & "~" & _SoundValueArray(3) & "~" & _SoundValueArray(4) & "~" & _SoundValueArray(5)
    End Function

    Public Function Item(ByVal i As Integer) As Double
        Return CDbl(_SoundValueArray(i))

    End Function
    ''' <summary>
    ''' oc_Input is late-bound and only needs Count and an indexer.
    ''' </summary>
    Public Shared Function ConvertOCForSave(ByVal oc_Input As Object) As ObservableCollection(Of Integer)
        ' A switch to handle 6 and 8 value collections
        Dim oc_Output As New ObservableCollection(Of Integer)
        Dim nStart As Integer = 0
        Dim nEnd As Integer = 5
        ' An eight-item input drops its first and last items and keeps items 1 to 6. Any other
        ' count takes items 0 to 5.
        If oc_Input.Count = 8 Then
            nStart = 1
            nEnd = 6
        End If
        ' now we need to extract the values
        For x As Integer = nStart To nEnd
            oc_Output.Add(CInt(oc_Input(x)))
        Next
        Return oc_Output

    End Function
End Class
