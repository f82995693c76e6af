' Works out the geometry of a circular arc for a curved slot from whichever two of arc length,
' radius, chord length, rise and angle the selected curve option allows the user to edit. The
' constructor loads the option table, picks the row marked default, enables the matching text
' fields, and then seeds the defaults. Each of the five value setters normalises its text and
' calls CalculateCurveFields, which fills the other three values and writes back any that changed.
' Those writes re-enter the setters until the stored text stops changing. Through IDataErrorInfo,
' each enabled field is validated on request, and the latest message is copied to InfoMsgText,
' which shows or hides the message.
Imports System.ComponentModel
Imports System.Windows
Imports System.Text

Public Class CurvedSlotViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo

#Region "Attributes"
    ''' <summary>
    ''' Used as the default arc length in SetDefaults.
    ''' </summary>
    Protected dMinDimension As Decimal = 12
    ''' <summary>
    ''' Upper limit that GetMaxArcLength returns when no positive radius is set.
    ''' </summary>
    Protected dMaxDimension As Decimal = 100000
    Protected dMaxAngle As Decimal = 360
    Protected dMaxArcLength As Decimal
    Protected dMinRadius As Decimal = 12
#End Region


#Region "Constructor & Init"

    ''' <summary>
    ''' The steps run in a fixed order: load the table, choose the default option, enable the
    ''' fields, then write the defaults. The default writes run CalculateCurveFields, which needs
    ''' SelectedCurveOption to be set already.
    ''' </summary>
    Public Sub New()
        ' Load the lookups from the database
        Try
            ' Fill the table with the data from the database
            Dim oCurveTable As New ToolsDataSet.Tools_CurveSlotSelectorDataTable()
            Dim _CurveTableAdapter As New ToolsDataSetTableAdapters.Tools_CurveSlotSelectorTableAdapter()
            ' Any failure while loading is swallowed. CurveSelectorTable then stays Nothing, no
            ' option gets selected and every field stays disabled.
            _CurveTableAdapter.Fill(oCurveTable)

            CurveSelectorTable = oCurveTable

        Catch ex As Exception

        End Try

        If CurveSelectorTable IsNot Nothing AndAlso CurveSelectorTable.Rows.Count > 0 Then
            ' Setting SelectedCurveOption here already runs EnableTextboxes through
            ' CurveOption_Changed. If no row is marked default, the option stays 0.
            Dim oSelectorRow As DataRow = UtilityFunctions.SafeGetRow(CurveSelectorTable, "[default] = 1")
            If oSelectorRow IsNot Nothing Then
                SelectedCurveOption = Globals.SafeGetInt(oSelectorRow("selector_id"), 0)
            End If

        End If

        EnableTextboxes()
        SetDefaults()
    End Sub

    ''' <summary>
    ''' Both unit flags start False, so setting IsImperial to True always changes it. Later length
    ''' writes are then formatted as imperial.
    ''' </summary>
    Private Sub SetDefaults()
        IsImperial = True
        InfoMsgText = String.Empty
        InfoMsgTextVisibility = Visibility.Collapsed

        ' Raised explicitly because the IsImperial setter raises nothing when the value is already
        ' True.
        RaisePropertyChanged("IsMetric")
        RaisePropertyChanged("IsImperial")

        'set a default arclength of 12 inches.
        ArcLength = dMinDimension.ToString()

        'set a default radius of 120 inches.
        Radius = "120.00"

        ' Each of these writes also runs CalculateCurveFields. A field that the selected option
        ' derives can therefore be filled again from the current inputs instead of staying blank.
        ChordLength = ""
        Rise = ""
        Angle = ""

    End Sub

    ''' <summary>
    ''' Every flag is cleared first, so a field enabled by the previous option does not stay enabled
    ''' after a switch. With no table or option 0, all five fields stay disabled.
    ''' </summary>
    Private Sub EnableTextboxes()
        ArcLengthEnabled = False
        RadiusEnabled = False
        ChordLengthEnabled = False
        RiseEnabled = False
        AngleEnabled = False

        If CurveSelectorTable IsNot Nothing AndAlso CurveSelectorTable.Rows.Count > 0 Then
            If SelectedCurveOption > 0 Then
                ' The filter is built by appending the integer option id to the column test.
                Dim oSelectorRow As DataRow = UtilityFunctions.SafeGetRow(CurveSelectorTable, "[selector_id] =" & SelectedCurveOption)
                If oSelectorRow IsNot Nothing Then
                    Dim EnabledCtrls As String = Globals.SafeGet(oSelectorRow("enabled_controls"), "")
                    ' Only the whole string is trimmed, so the names must be separated by bare
                    ' commas. Case is ignored, and any unknown name is skipped.
                    Dim ctrls() As String = EnabledCtrls.Trim().Split(","c)
                    If ctrls.Length > 0 Then
                        For Each ctrl As String In ctrls
                            Select Case ctrl.ToUpper()
                                Case "ARCLENGTH"
                                    ArcLengthEnabled = True
                                Case "RADIUS"
                                    RadiusEnabled = True
                                Case "CHORDLENGTH"
                                    ChordLengthEnabled = True
                                Case "RISE"
                                    RiseEnabled = True
                                Case "ANGLE"
                                    AngleEnabled = True
                            End Select
                        Next
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub CurveOption_Changed()
        EnableTextboxes()
    End Sub

    ''' <summary>
    ''' Reads all five fields as decimals, with invalid text counting as 0. The selected option
    ''' picks its two inputs, zeroes the three outputs, and keeps them at zero unless both inputs
    ''' are positive. Angles are in degrees and are converted with π/180. Any option outside 1 to 8,
    ''' including 0, leaves the values as they were read.
    ''' </summary>
    Private Sub CalculateCurveFields()
        Dim dNewArcLength As Decimal = TrueSafeGetDbl(ArcLength, 0.0)
        Dim dNewRadius As Decimal = TrueSafeGetDbl(Radius, 0.0)
        Dim dNewChordLength As Decimal = TrueSafeGetDbl(ChordLength, 0.0)
        Dim dNewRise As Decimal = TrueSafeGetDbl(Rise, 0.0)
        Dim dNewAngle As Decimal = TrueSafeGetDbl(Angle, 0.0)

        'Rounded versions of the calculated curve fields
        Dim roundedArcLength As Decimal
        Dim roundedRadius As Decimal
        Dim roundedChordLength As Decimal
        Dim roundedRise As Decimal
        Dim roundedAngle As Decimal

        Select Case SelectedCurveOption
            ' Arc length and angle as inputs. Example: arc 12 and angle 90 give radius 2160/(π·90)
            ' ≈ 7.64, chord 2·7.64·sin 45° ≈ 10.80 and rise 2r·sin² 22.5° ≈ 2.24.
            Case 1
                dNewRadius = 0
                dNewChordLength = 0
                dNewRise = 0
                If dNewAngle <= 0 OrElse dNewArcLength <= 0 Then
                    Exit Select
                End If
                dNewRadius = ((180 * dNewArcLength) / (Math.PI * dNewAngle))
                dNewChordLength = (360 * dNewArcLength / (Math.PI * dNewAngle)) * Math.Sin((dNewAngle * (Math.PI / 180)) / 2)
                dNewRise = ((360 * dNewArcLength) / (Math.PI * dNewAngle)) * Math.Pow(Math.Sin((dNewAngle * (Math.PI / 180)) / 4), 2)
            ' Radius and angle as inputs. Example: radius 10 and angle 180 give arc 31.42, chord
            ' 20 and rise 10.
            Case 2
                dNewArcLength = 0
                dNewChordLength = 0
                dNewRise = 0
                If (dNewAngle <= 0 OrElse dNewRadius <= 0) Then Exit Select
                dNewArcLength = (Math.PI * dNewRadius * dNewAngle) / 180
                dNewChordLength = 2 * dNewRadius * Math.Sin((dNewAngle * (Math.PI / 180)) / 2)
                dNewRise = 2 * dNewRadius * Math.Pow(Math.Sin((dNewAngle * (Math.PI / 180)) / 4), 2)
            ' Chord and angle as inputs. The radius is chord / (2·sin(angle/2)), and the arc
            ' length is that radius times the angle in radians.
            Case 3
                dNewArcLength = 0
                dNewRadius = 0
                dNewRise = 0
                If (dNewAngle <= 0 OrElse dNewChordLength <= 0) Then Exit Select
                dNewArcLength = (Math.PI * dNewChordLength * dNewAngle) / (360 * Math.Sin((dNewAngle * (Math.PI / 180)) / 2))
                dNewRadius = (dNewChordLength) / (2 * Math.Sin((dNewAngle * (Math.PI / 180)) / 2))
                dNewRise = (dNewChordLength / 2) * Math.Tan((dNewAngle * (Math.PI / 180)) / 4)
            ' Rise and angle as inputs, using rise = 2r·sin²(angle/4) solved for r.
            Case 4
                dNewArcLength = 0
                dNewRadius = 0
                dNewChordLength = 0
                If (dNewAngle <= 0 OrElse dNewRise <= 0) Then Exit Select
                dNewArcLength = (Math.PI * dNewAngle * dNewRise) / (360 * Math.Pow(Math.Sin((dNewAngle * (Math.PI / 180)) / 4), 2))
                dNewRadius = (dNewRise) / (2 * Math.Pow(Math.Sin((dNewAngle * (Math.PI / 180)) / 4), 2))
                dNewChordLength = (2 * dNewRise) / Math.Tan((dNewAngle * (Math.PI / 180)) / 4)
            ' Arc length and radius as inputs. The angle in radians is arc/radius. Example: arc 12
            ' and radius 120 give angle 180·12/(π·120) ≈ 5.73 and rise 240·sin² 0.025 ≈ 0.15.
            Case 5
                dNewChordLength = 0
                dNewRise = 0
                dNewAngle = 0
                If (dNewArcLength <= 0 OrElse dNewRadius <= 0) Then Exit Select
                dNewChordLength = 2 * dNewRadius * Math.Sin(dNewArcLength / (2 * dNewRadius))
                dNewRise = 2 * dNewRadius * (Math.Pow(Math.Sin(dNewArcLength / (4 * dNewRadius)), 2))
                dNewAngle = 180 * dNewArcLength / (Math.PI * dNewRadius)
            ' Radius and chord as inputs. A chord longer than twice the radius, such as radius 10
            ' with chord 25, makes Asin return NaN. Assigning NaN to a Decimal throws the
            ' OverflowException caught below, which leaves the outputs at zero.
            Case 6
                dNewArcLength = 0D
                dNewRise = 0D
                dNewAngle = 0D
                If (dNewRadius <= 0 OrElse dNewChordLength <= 0) Then Exit Select
                Try
                    dNewArcLength = 2D * dNewRadius * Math.Asin(dNewChordLength / (dNewRadius * 2D))
                    dNewRise = (dNewChordLength / 2) * Math.Tan(Math.Asin(dNewChordLength / (2 * dNewRadius)) / 2)
                    dNewAngle = 360 / Math.PI * Math.Asin(dNewChordLength / (2 * dNewRadius))
                Catch ex As OverflowException
                    dNewArcLength = 0
                    dNewRise = 0
                    dNewAngle = 0
                End Try
            ' Radius and rise as inputs. A rise above twice the radius gives Asin of a value over
            ' 1, or Sqrt of a negative number. The resulting NaN then fails the Decimal conversion
            ' and is caught as OverflowException.
            Case 7
                dNewArcLength = 0
                dNewChordLength = 0
                dNewAngle = 0
                If (dNewRadius <= 0 OrElse dNewRise <= 0) Then Exit Select
                Try
                    ' (4 * radius * asin(sqrt(rise / (2 * radius))))
                    dNewArcLength = 4 * dNewRadius * Math.Asin(Math.Sqrt(dNewRise / (2 * dNewRadius)))
                    ' (2 * sqrt((2 * rise * rad) - (rise ^ 2))
                    dNewChordLength = 2 * Math.Sqrt((2 * dNewRise * dNewRadius) - Math.Pow(dNewRise, 2))
                    ' (720 / pi) * asin(sqrt(rise / (2 * rad)))
                    dNewAngle = (180 / Math.PI) * 4 * Math.Asin(Math.Sqrt(dNewRise / (2 * dNewRadius)))
                Catch ex As OverflowException
                    dNewArcLength = 0
                    dNewChordLength = 0
                    dNewAngle = 0
                End Try
            ' Chord and rise as inputs. Example: chord 10 and rise 5 give radius (100+100)/40 = 5,
            ' angle 4·atan(1) in degrees = 180, and arc 5π ≈ 15.71.
            Case 8
                dNewArcLength = 0D
                dNewRadius = 0D
                dNewAngle = 0D
                If (dNewChordLength <= 0 OrElse dNewRise <= 0) Then Exit Select
                Try
                    ' rad = ((4 * pow(rise, 2)) + pow(chord, 2)) / (8 * rise)
                    dNewArcLength = ((4D * Math.Pow(dNewRise, 2) + Math.Pow(dNewChordLength, 2)) / (8D * dNewRise)) * 4D * Math.Atan(2D * dNewRise / dNewChordLength)
                    dNewRadius = ((4D * Math.Pow(dNewRise, 2) + Math.Pow(dNewChordLength, 2)) / (8D * dNewRise))
                    ' angle = (720 / pi) * atan((2 * rise) / chord)
                    dNewAngle = (180 / Math.PI) * 4 * Math.Atan(2D * dNewRise / dNewChordLength)
                Catch ex As OverflowException
                    dNewArcLength = 0D
                    dNewRadius = 0D
                    dNewAngle = 0D
                End Try
        End Select


        ' NaN or infinity becomes 0 before rounding. Math.Round on a Double with no mode rounds
        ' halves to even, unlike the setters, which round away from zero.
        roundedArcLength = Math.Round(FormatCurveValue(dNewArcLength, 0), 2)
        roundedRadius = Math.Round(FormatCurveValue(dNewRadius, 0), 2)
        roundedChordLength = Math.Round(FormatCurveValue(dNewChordLength, 0), 2)
        roundedRise = Math.Round(FormatCurveValue(dNewRise, 0), 2)
        roundedAngle = Math.Round(FormatCurveValue(dNewAngle, 0), 2)

        ' Only rounded values that differ from what the field holds are written. Each write
        ' re-enters a setter, which runs CalculateCurveFields again, while typed inputs, already
        ' at 2 places, are left alone.
        If roundedArcLength <> TrueSafeGetDbl(ArcLength, 0.0) Then
            ' The setter passes this text through FormatLength. For imperial units that can move
            ' the value to a fraction step, so the stored text may differ from the rounded value.
            ArcLength = roundedArcLength.ToString()
        End If
        If roundedRadius <> TrueSafeGetDbl(Radius, 0.0) Then
            Radius = roundedRadius.ToString()
        End If
        If roundedChordLength <> TrueSafeGetDbl(ChordLength, 0.0) Then
            ChordLength = roundedChordLength.ToString()
        End If
        If roundedRise <> TrueSafeGetDbl(Rise, 0.0) Then
            Rise = roundedRise.ToString()
        End If
        If roundedAngle <> TrueSafeGetDbl(Angle, 0.0) Then
            Angle = roundedAngle.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Returns def for DBNull, non-numeric values, NaN and infinity. Other values are converted
    ''' through Double, so precision is limited to that of a Double.
    ''' </summary>
    Public Shared Function TrueSafeGetDbl(ByVal o As Object, Optional ByVal def As Double = 0.0) As Decimal
        If IsDBNull(o) Then
            Return CDec(def)
        Else
            If Not IsNumeric(o) Then
                Return CDec(def)
            ElseIf Double.IsNaN(CDbl(o)) OrElse Double.IsInfinity(CDbl(o)) Then
                ' protects from infinity and error values
                Return CDec(def)
            Else
                ' A numeric string beyond Decimal's range, such as 1E30, passes the checks above,
                ' and CDec then throws OverflowException.
                Return CDec(CDbl(o))
            End If
        End If
    End Function

    Private Shared Function FormatCurveValue(ByVal input As Double, Optional ByVal def As Double = 0.0) As Double
        If Double.IsNaN(input) OrElse Double.IsInfinity(input) Then
            Return def
        Else
            Return input
        End If
    End Function

    ''' <summary>
    ''' Example: radius 120 gives 2π·120 − 0.1 ≈ 753.88, which rounds to 753.9. With no positive
    ''' radius, the limit is dMaxDimension, which is 100000.
    ''' </summary>
    Private Function GetMaxArcLength() As Decimal
        Dim maxArcLength As Double = CDbl(dMaxDimension)
        Dim dRadius As Double = CDbl(TrueSafeGetDbl(Radius, 0.0))

        If dRadius > 0.0 Then
            ' use a max arclength of 359.9 deg across the radius instead
            maxArcLength = CDec(Math.Round(2 * Math.PI * dRadius - 0.1, 1, MidpointRounding.AwayFromZero))
        End If

        Return maxArcLength
    End Function

#End Region


#Region "Validation"
    ' -------------------------------------------------------------------------------
    ' IDataErrorInfo
    ' -------------------------------------------------------------------------------
    Public ReadOnly Property [Error] As String Implements System.ComponentModel.IDataErrorInfo.Error
        Get
            ' An empty name matches no field, so this returns an empty string and also clears
            ' InfoMsgText.
            Return Me(Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Dispatches on the upper-cased property name. The message shown always belongs to whichever
    ''' property was queried last, so validating a field with no error hides a message left by
    ''' another field.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements System.ComponentModel.IDataErrorInfo.Item
        Get
            Dim sb As New StringBuilder()
            If Not String.IsNullOrEmpty(columnName) Then
                Select Case columnName.ToUpper()
                    Case "ARCLENGTH"
                        sb.Append(validateArcLength())
                    Case "RADIUS"
                        sb.Append(validateRadius())
                    Case "CHORDLENGTH"
                        sb.Append(validateChordLength())
                    Case "RISE"
                        sb.Append(validateRise())
                    Case "ANGLE"
                        sb.Append(validateAngle())
                End Select
            End If

            Dim msg As String = sb.ToString()

            InfoMsgText = msg
            Return msg
        End Get
    End Property

    ''' <summary>
    ''' A disabled field always passes. An enabled one must be numeric, at least 0.01, and no longer
    ''' than GetMaxArcLength for the current radius.
    ''' </summary>
    Private Function validateArcLength() As String
        If ArcLengthEnabled Then
            If String.IsNullOrEmpty(ArcLength) OrElse Not Globals.SafeIsNumeric(ArcLength) Then
                Return "Arc Length must be a number"
            End If

            Dim minArcLen As Decimal = 0.01D
            Dim maxArcLen As Decimal = GetMaxArcLength()
            Dim arcLen As Decimal = CDec(Globals.SafeGetDbl(ArcLength, 0.0))

            If arcLen < minArcLen Then
                Return String.Format("Arc Length must be greater than {0}", minArcLen)
            End If
            If maxArcLen > 0 AndAlso arcLen > maxArcLen Then
                Return String.Format("Arc Length must be less than {0} (Reached 360 deg limit)", maxArcLen)
            End If
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' An enabled radius must be numeric and at least 0.01.
    ''' </summary>
    Private Function validateRadius() As String
        If RadiusEnabled Then
            If String.IsNullOrEmpty(Radius) OrElse Not Globals.SafeIsNumeric(Radius) Then
                Return "Radius must be a number"
            End If
            Dim min As Decimal = 0.01D
            If CDec(Globals.SafeGetDbl(Radius, 0.0)) < min Then
                Return "Radius must be greater than " & min
            End If
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' An enabled chord length must be numeric and at least 0.01.
    ''' </summary>
    Private Function validateChordLength() As String
        If ChordLengthEnabled Then
            If String.IsNullOrEmpty(ChordLength) OrElse Not Globals.SafeIsNumeric(ChordLength) Then
                Return "Chord Length must be a number"
            End If
            Dim min As Decimal = 0.01D
            If CDec(Globals.SafeGetDbl(ChordLength, 0.0)) < min Then
                Return "Chord Length must be greater than " & min
            End If
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' An enabled rise must be numeric and at least 0.01.
    ''' </summary>
    Private Function validateRise() As String
        If RiseEnabled Then
            If String.IsNullOrEmpty(Rise) OrElse Not Globals.SafeIsNumeric(Rise) Then
                Return "Rise must be a number"
            End If
            Dim min As Decimal = 0.01D
            If CDec(Globals.SafeGetDbl(Rise, 0.0)) < min Then
                Return "Rise must be greater than " & min
            End If
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' Both bounds are inclusive, so 0.01 and 360 are accepted while 0 and 360.01 are rejected.
    ''' </summary>
    Private Function validateAngle() As String
        If AngleEnabled Then
            If String.IsNullOrEmpty(Angle) OrElse Not Globals.SafeIsNumeric(Angle) Then
                Return "Angle must be a number"
            End If
            Dim min As Decimal = 0.01D
            Dim max = New Decimal(360)
            Dim ang As Decimal = CDec(Globals.SafeGetDbl(Angle, 0.0))
            If ang < min OrElse ang > max Then
                Return String.Format("Angle must be between {0} and {1}", min, max)
            End If
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' Non-numeric or empty text is returned unchanged, so the setter stores it and validation
    ''' reports it. Metric values are rounded to 2 places away from zero, so 2.345 becomes 2.35.
    ''' Imperial values go to Globals.RoundToNearestFraction with a 1/32 step.
    ''' </summary>
    Private Function FormatLength(ByVal input As String) As String
        Dim out As String = input

        If Not String.IsNullOrEmpty(input) And Globals.SafeIsNumeric(input) Then
            If IsMetric Then
                out = Math.Round(CDec(Globals.SafeGetDbl(out, 0.0)), 2, MidpointRounding.AwayFromZero).ToString()
            Else
                out = Globals.RoundToNearestFraction(CDec(Globals.SafeGetDbl(out, 0.0)), 0.03125D, 2).ToString
            End If
        End If

        Return out
    End Function

#End Region


#Region "Private Fields"
    Private _CurveSelectorTable As DataTable
    Private _IsMetric As Boolean
    Private _IsImperial As Boolean
    Private _SelectedCurveOption As Integer
    Private _ArcLength As String
    Private _Radius As String
    Private _ChordLength As String
    Private _Rise As String
    Private _Angle As String
    Private _ArcLengthEnabled As Boolean
    Private _RadiusEnabled As Boolean
    Private _ChordLengthEnabled As Boolean
    Private _RiseEnabled As Boolean
    Private _AngleEnabled As Boolean
    Private _InfoMsgText As String
    Private _InfoMsgTextVisibility As Visibility
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Raises no change notification and is set only from the constructor.
    ''' </summary>
    Public Property CurveSelectorTable As DataTable
        Get
            Return _CurveSelectorTable
        End Get
        Set(ByVal value As DataTable)
            _CurveSelectorTable = value
        End Set
    End Property
    Public Property IsMetric As Boolean
        Get
            Return _IsMetric
        End Get
        Set(ByVal value As Boolean)
            ' Keeps the two unit flags opposite. LengthSymbol is also raised because its label
            ' depends on the unit. Lengths already stored are not reformatted here.
            If value <> _IsMetric Then
                _IsMetric = value
                RaisePropertyChanged("IsMetric")
                _IsImperial = Not _IsMetric
                RaisePropertyChanged("IsImperial")
                RaisePropertyChanged("LengthSymbol")
            End If
        End Set
    End Property
    Public Property IsImperial As Boolean
        Get
            Return _IsImperial
        End Get
        Set(ByVal value As Boolean)
            If value <> _IsImperial Then
                _IsImperial = value
                RaisePropertyChanged("IsImperial")
                _IsMetric = Not _IsImperial
                RaisePropertyChanged("IsMetric")
                RaisePropertyChanged("LengthSymbol")
            End If
        End Set
    End Property
    ''' <summary>
    ''' A change re-enables the fields for the new option but does not recalculate the values.
    ''' </summary>
    Public Property SelectedCurveOption As Integer
        Get
            Return _SelectedCurveOption
        End Get
        Set(ByVal value As Integer)
            If value <> _SelectedCurveOption Then
                _SelectedCurveOption = value
                RaisePropertyChanged("SelectedCurveOption")
                CurveOption_Changed()
            End If
        End Set
    End Property
    Public Property ArcLength As String
        Get
            Return _ArcLength
        End Get
        Set(ByVal value As String)
            Dim new_value As String = FormatLength(value)
            ' The comparison uses the formatted text. Writing a value that formats to what is
            ' already stored raises nothing and does not recalculate, and that is what ends the
            ' recursion through CalculateCurveFields.
            If new_value <> _ArcLength Then
                _ArcLength = new_value
                RaisePropertyChanged("ArcLength")
                CalculateCurveFields()
            End If
        End Set
    End Property
    Public Property Radius As String
        Get
            Return _Radius
        End Get
        Set(ByVal value As String)
            Dim new_value As String = FormatLength(value)
            If new_value <> _Radius Then
                _Radius = new_value
                RaisePropertyChanged("Radius")
                CalculateCurveFields()
            End If
        End Set
    End Property
    Public Property ChordLength As String
        Get
            Return _ChordLength
        End Get
        Set(ByVal value As String)
            Dim new_value As String = FormatLength(value)
            If new_value <> _ChordLength Then
                _ChordLength = new_value
                RaisePropertyChanged("ChordLength")
                CalculateCurveFields()
            End If
        End Set
    End Property
    Public Property Rise As String
        Get
            Return _Rise
        End Get
        Set(ByVal value As String)
            Dim new_value As String = FormatLength(value)
            If new_value <> _Rise Then
                _Rise = new_value
                RaisePropertyChanged("Rise")
                CalculateCurveFields()
            End If
        End Set
    End Property
    Public Property Angle As String
        Get
            Return _Angle
        End Get
        Set(ByVal value As String)
            ' Unlike the length setters, the angle is not kept as typed text. It is converted and
            ' rounded to 2 places away from zero, so 45.125 becomes 45.13.
            Dim new_value As String = Math.Round(CDec(Globals.SafeGetDbl(value, 0.0)), 2, MidpointRounding.AwayFromZero).ToString()
            If new_value <> _Angle Then
                _Angle = new_value
                RaisePropertyChanged("Angle")
                CalculateCurveFields()
            End If
        End Set
    End Property
    Public Property ArcLengthEnabled As Boolean
        Get
            Return _ArcLengthEnabled
        End Get
        Set(ByVal value As Boolean)
            If value <> _ArcLengthEnabled Then
                _ArcLengthEnabled = value
                RaisePropertyChanged("ArcLengthEnabled")
            End If
        End Set
    End Property
    Public Property RadiusEnabled As Boolean
        Get
            Return _RadiusEnabled
        End Get
        Set(ByVal value As Boolean)
            If value <> _RadiusEnabled Then
                _RadiusEnabled = value
                RaisePropertyChanged("RadiusEnabled")
            End If
        End Set
    End Property
    Public Property ChordLengthEnabled As Boolean
        Get
            Return _ChordLengthEnabled
        End Get
        Set(ByVal value As Boolean)
            If value <> _ChordLengthEnabled Then
                _ChordLengthEnabled = value
                RaisePropertyChanged("ChordLengthEnabled")
            End If
        End Set
    End Property
    Public Property RiseEnabled As Boolean
        Get
            Return _RiseEnabled
        End Get
        Set(ByVal value As Boolean)
            If value <> _RiseEnabled Then
                _RiseEnabled = value
                RaisePropertyChanged("RiseEnabled")
            End If
        End Set
    End Property
    Public Property AngleEnabled As Boolean
        Get
            Return _AngleEnabled
        End Get
        Set(ByVal value As Boolean)
            If value <> _AngleEnabled Then
                _AngleEnabled = value
                RaisePropertyChanged("AngleEnabled")
            End If
        End Set
    End Property
    Public Property InfoMsgText As String
        Get
            Return _InfoMsgText
        End Get
        Set(ByVal value As String)
            ' Visibility follows the text: it is Collapsed when empty and Visible otherwise, so
            ' the view needs only to bind to InfoMsgTextVisibility.
            If value <> _InfoMsgText Then
                _InfoMsgText = value
                RaisePropertyChanged("InfoMsgText")
                If String.IsNullOrEmpty(_InfoMsgText) Then
                    InfoMsgTextVisibility = Visibility.Collapsed
                Else
                    InfoMsgTextVisibility = Visibility.Visible
                End If
            End If
        End Set
    End Property
    Public Property InfoMsgTextVisibility As Visibility
        Get
            Return _InfoMsgTextVisibility
        End Get
        Set(ByVal value As Visibility)
            If value <> _InfoMsgTextVisibility Then
                _InfoMsgTextVisibility = value
                RaisePropertyChanged("InfoMsgTextVisibility")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Looks the key up in the dictionary for the current unit and returns an empty string when the
    ''' key is missing.
    ''' </summary>
    Public Function GetLabel(ByVal sLabel As String) As String
        If IsMetric Then
            If Globals.MetricLabelDictionary.Keys.Contains(sLabel) Then
                Return Globals.MetricLabelDictionary(sLabel)
            End If
        Else
            If Globals.ImperialLabelDictionary.Keys.Contains(sLabel) Then
                Return Globals.ImperialLabelDictionary(sLabel)
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Computed on every read. Its change is announced by the IsMetric and IsImperial setters.
    ''' </summary>
    Public ReadOnly Property LengthSymbol() As String
        Get
            Return GetLabel("CurvedDiffuser_Length")
        End Get
    End Property
#End Region
End Class
