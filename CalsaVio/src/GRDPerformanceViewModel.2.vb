Imports System.ComponentModel
Imports GalaSoft.MvvmLight.Messaging
Imports System.Text
Imports System.Data.OleDb
Imports System.Windows.Input

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo, IScheduleItem, IMessageReceiver

#Region "Member vars"
#End Region

#Region "Public properties"
#End Region

#Region "IDataErrorInfo Interface implementation"

    ''' <summary>
    ''' Returns an empty string when Width is valid, otherwise the message to show. Min and Max from
    ''' the format row are used only when Min &gt;= 0 and Min &lt; Max. Missing values read as -1
    ''' and fail that test, which leaves no range check.
    ''' </summary>
    Private Function validateWidth() As String

        Dim s As String
        Dim dBoundLower As Decimal = 0D
        Dim dBoundUpper As Decimal = 0D
        Dim bHaveValidData As Boolean = False

        Dim drFieldFormats() As DataRow = InputFieldFormatter.GetFieldFormatRow(FieldFormats, "Width", FloModel)
        If drFieldFormats.Length > 0 Then
            'Get the Min and Max values 
            Dim MinValue As Double = Globals.SafeGetDbl(drFieldFormats(0)("Min"), -1D)
            Dim MaxValue As Double = Globals.SafeGetDbl(drFieldFormats(0)("Max"), -1D)
            If MinValue >= 0D AndAlso MinValue < MaxValue Then
                dBoundLower = CDec(MinValue)
                dBoundUpper = CDec(MaxValue)
                bHaveValidData = True
            End If
        End If

        If String.IsNullOrEmpty(Width) Then
            s = "Width must be entered before a calculation can be done"
        ElseIf Width <> "" AndAlso Not IsNumeric(Width) Then
            s = "Width must be a number"
        Else
            If FloModel = "3PD" Then
                Dim w As Integer = CInt(Math.Round(CDec(Globals.SafeGetInt(Width, 0)), 0))
                Dim h As Integer = Globals.SafeGetInt(Height, 0)

                ' if there is a facesize and it is not 2424, then have to check our range calculations here. 2424 has special case logic other places.
                If Globals.SafeGetInt(FaceSize, 0) <> 0 AndAlso FaceSize <> "2424" AndAlso dBoundUpper > 0D Then

                    ' for 3PDs, for the max width, this has to leave at least 2 inches of room for the louver to be be added on to the width of the core
                    Dim iFaceMaxDimension As Integer = GetFaceSizeDimension("max")
                    Dim iFaceMinDimension As Integer = GetFaceSizeDimension("min")
                    If iFaceMinDimension <> 0 AndAlso iFaceMaxDimension <> 0 Then
                        If h = 0 Then
                            ' Worked example: FaceSize "1224" gives min 12 and max 24. With no
                            ' height the width may reach 12 - 2 = 10; with a height entered it may
                            ' reach 24 - 2 = 22.
                            dBoundUpper = CDec(iFaceMinDimension - 2)
                        Else ' since there is a height entered, the max width follows the max faceside value
                            dBoundUpper = CDec(iFaceMaxDimension - 2)
                        End If
                    Else
                        ' FaceSize is not a four-character number here. The upper bound stays at
                        ' the format row's Max, even though the message below speaks of FaceSize -
                        ' 2.
                        Debug.Print("WARNING - validateWidth 3PD, could not find FaceSize Dimension! FaceSize:" & FaceSize)
                    End If

                    ' When the format row gives no valid range, dBoundLower is 0.
                    If w < dBoundLower Then
                        s = String.Format("Width must be greater than/equal to {0}", dBoundLower)
                        Return s
                    End If
                    If w > dBoundUpper Then
                        s = String.Format("Width must be less than/equal to FaceSize - 2 ({0})", dBoundUpper)
                        Return s
                    End If

                    'special case, if height is specified, then width must be greater than or equal height (for 3pd, this is the core)
                    If h <> 0 Then
                        ' for 3PDs, at this point, core width can be equal to height
                        If w < h Then
                            s = "Width must be greater than/equal to Height"
                            Return s
                        End If
                    End If
                    ' eo face <> 2424

                End If

            Else ' else - not 3PD
                ' Non-3PD values are range-checked only when the format row is valid; otherwise
                ' any number passes.
                Dim dVal As Decimal = Globals.SafeGetDbl(Width, 0D)
                If bHaveValidData Then
                    If dVal < dBoundLower Then
                        s = String.Format("Width must be a number between {0} and {1}", dBoundLower, dBoundUpper)
                        Return s
                    End If
                    If dVal > dBoundUpper Then
                        s = String.Format("Width must be a number between {0} and {1}", dBoundLower, dBoundUpper)
                        Return s
                    End If
                End If
            End If ' is 3PD

            ' is error-free
            s = ""
        End If

        Return s
    End Function

    ''' <summary>
    ''' For 3PD, height is checked against the format minimum and the width only, never against the
    ''' face size. The face size only decides whether those checks run.
    ''' </summary>
    Private Function validateHeight() As String

        Dim s As String
        Dim dBoundLower As Decimal = 0D
        Dim dBoundUpper As Double = 0D
        Dim bHaveValidData As Boolean = False

        Dim drFieldFormats() As DataRow = InputFieldFormatter.GetFieldFormatRow(FieldFormats, "Height", FloModel)
        If drFieldFormats.Length > 0 Then
            'Get the Min and Max values 
            Dim MinValue As Double = Globals.SafeGetDbl(drFieldFormats(0)("Min"), -1D)
            Dim MaxValue As Double = Globals.SafeGetDbl(drFieldFormats(0)("Max"), -1D)
            If MinValue >= 0D AndAlso MinValue < MaxValue Then
                dBoundLower = CDec(MinValue)
                dBoundUpper = MaxValue
                bHaveValidData = True
            End If
        End If

        If Height = "" Then
            s = "The Height must be entered before a calculation can be done"
        ElseIf Height <> "" AndAlso Not IsNumeric(Height) Then
            s = "Height must be a number"
        Else

            If FloModel = "3PD" Then
                Dim w As Integer = CInt(Math.Round(CDec(Globals.SafeGetInt(Width, 0)), 0))
                Dim h As Integer = Globals.SafeGetInt(Height, 0)
                Dim iFaceBoundUpper As Integer

                ' special case - If the face size is 2424 , it is considered to have no valid size.

                Dim iFaceMaxDimension As Integer = GetFaceSizeDimension("max")
                If iFaceMaxDimension <> 0 Then
                    ' iFaceBoundUpper stays 0 when the face size cannot be split, and that skips
                    ' the 3PD checks below. Worked example: "1224" gives 24 - 2 = 22.
                    iFaceBoundUpper = iFaceMaxDimension - 2
                End If

                ' if there is a facesize and it is not 2424, calculations are done here; 2424 has special case logic other places.
                If Globals.SafeGetInt(FaceSize, 0) <> 0 AndAlso FaceSize <> "2424" AndAlso iFaceBoundUpper > 0 Then


                    ' if there is a facesize for this 3PD, calculations are done here
                    If h <> 0 Then
                        ' A height of 0 skips the minimum check but still goes through the width
                        ' comparison.
                        If CDec(h) < dBoundLower Then
                            s = String.Format("Height must be greater than/equal to {0}", dBoundLower)
                            Return s
                        End If
                    End If

                    'Check again against Width here in case Width was changed after the first check.
                    '  Note that this heightcore for 3PDs includes one 3/4" side of the frame, so the height CAN be equal to the width
                    If h > w Then
                        s = "Height must be less than/equal to Width"
                        Return s
                    End If
                    ' eo if facesize<>"2424"

                End If

            Else ' else - not 3PD
                Dim dVal As Decimal = Globals.SafeGetDbl(Height, 0D)
                If bHaveValidData Then
                    If dVal < dBoundLower Then
                        s = String.Format("Height must be a number between {0} and {1}", dBoundLower, dBoundUpper)
                        Return s
                    End If
                    If dVal > dBoundUpper Then
                        s = String.Format("Height must be a number between {0} and {1}", dBoundLower, dBoundUpper)
                        Return s
                    End If
                End If
            End If ' is 3PD

            ' is error-free
            s = ""
        End If

        Return s
    End Function

    Private Function validateCharLength1() As String
        If ADPIEnabled Then
            Dim MinCharLength1 As Double = 1D
            ' The IsNumeric test must come first. The next comparison converts the string to a
            ' Double and would throw on non-numeric text. When ADPIEnabled is off, this always
            ' passes.
            If Not IsNumeric(CharLength1) Then
                Return "Char. Length 1 must be a number"
            ElseIf CharLength1 < MinCharLength1 Then
                Return String.Format("Char. Length 1 is less than minimum allowed ({0})", MinCharLength1)
            End If
        End If

        Return String.Empty
    End Function

    Private Function validateCharLength2() As String
        If ADPIEnabled Then
            Dim MinCharLength2 As Double = 1D
            ' IsNumeric guards the string-to-Double comparison below, as in validateCharLength1.
            If Not IsNumeric(CharLength2) Then
                Return "Char. Length 2 must be a number"
            ElseIf CharLength2 < MinCharLength2 Then
                Return String.Format("Char. Length 2 is less than minimum allowed ({0})", MinCharLength2)
            End If
        End If

        Return String.Empty
    End Function
    Private Function validateCeilingHeight() As String
        If ADPIEnabled Then
            Dim MinCeilingHeight As Double = 9D
            Dim MaxCeilingHeight As Double = 12D
            Dim dCeilingHeight = Globals.SafeGetDbl(CeilingHeight, 0D)
            ' SafeGetDbl above turns non-numeric text into 0. IsNumeric is tested first, so that 0
            ' never reaches the range checks. The allowed range is 9 to 12 inclusive.
            If Not IsNumeric(CeilingHeight) Then
                Return "Ceiling height must be a number"
            ElseIf dCeilingHeight < MinCeilingHeight Then
                Return String.Format("Ceiling height is less than minimum allowed ({0})", MinCeilingHeight)
            ElseIf dCeilingHeight > MaxCeilingHeight Then
                Return String.Format("Ceiling height is greater than maximum allowed ({0})", MaxCeilingHeight)
            End If
        End If

        Return String.Empty
    End Function
    Private Function validateCoolingLoad() As String
        If ADPIEnabled Then
            Dim MinCoolingLoad As Double = 1D
            Dim MaxCoolingLoad As Double = 20D
            Dim dCoolingLoad = Globals.SafeGetDbl(CoolingLoad, 0D)
            ' The allowed range is 1 to 20 inclusive. Non-numeric text is rejected before the
            ' parsed 0 is compared.
            If Not IsNumeric(CoolingLoad) Then
                Return "Cooling load must be a number"
            ElseIf dCoolingLoad < MinCoolingLoad Then
                Return String.Format("Cooling load is less than minimum allowed ({0})", MinCoolingLoad)
            ElseIf dCoolingLoad > MaxCoolingLoad Then
                Return String.Format("Cooling load is greater than maximum allowed ({0})", MaxCoolingLoad)
            End If
        End If

        Return String.Empty
    End Function
    Private Function validateHeatingLoad() As String
        If ADPIEnabled Then
            Dim MinHeatingLoad As Double = 10D
            Dim MaxHeatingLoad As Double = 12D
            Dim dHeatingLoad = Globals.SafeGetDbl(HeatingLoad, 0D)
            ' The allowed range is 10 to 12 inclusive. Non-numeric text is rejected before the
            ' parsed 0 is compared.
            If Not IsNumeric(HeatingLoad) Then
                Return "Heating load must be a number"
            ElseIf dHeatingLoad < MinHeatingLoad Then
                Return String.Format("Heating load is less than minimum allowed ({0})", MinHeatingLoad)
            ElseIf dHeatingLoad > MaxHeatingLoad Then
                Return String.Format("Heating load is greater than maximum allowed ({0})", MaxHeatingLoad)
            End If
        End If

        Return String.Empty
    End Function
    Private Function validateActiveLength() As String

        Dim ActiveLengthMinAsInt As Integer = 0
        Dim ActiveLengthMaxAsInt As Integer = 0
        Dim bHaveValidData As Boolean = False

        Dim iMin As Integer
        Dim iMax As Integer
        ' The table schema may have multiple definitions based on extraField2
        Dim drFieldFormats = InputFieldFormatter.GetFormatFieldsTableForModel(FieldFormats, "ActiveLength", FloModel)
        ' Should yield only 1 or 2 rows
        If drFieldFormats.Rows.Count = 1 Then
            Dim dr As DataRow
            dr = drFieldFormats.Rows(0)
            'Get the Min and Max values 
            iMin = Globals.SafeGetInt(dr("Min"), -1)
            iMax = Globals.SafeGetInt(dr("Max"), -1)

        ElseIf drFieldFormats.Rows.Count = 2 Then
            Dim drCurrent() As DataRow

            'EI33BW or PLRA44S200 or PLRA44S300, RL46S200, 3PD
            ' Puts A in extra fields 2
            If AttPlenum <> "A" Then
                drCurrent = drFieldFormats.Select("[ExtraField2] ='' OR [ExtraField2] IS NULL")
            Else
                drCurrent = drFieldFormats.Select("[ExtraField2] ='A'")
            End If
            If drCurrent.Length = 1 Then
                'Get the Min and Max values 
                iMin = Globals.SafeGetInt(drCurrent(0)("Min"), -1)
                iMax = Globals.SafeGetInt(drCurrent(0)("Max"), -1)
            End If

        End If
        If iMin >= 0 AndAlso iMin < iMax Then
            ActiveLengthMinAsInt = iMin
            ActiveLengthMaxAsInt = iMax
            bHaveValidData = True
        End If

        If String.IsNullOrEmpty(ActiveLength) Then
            Return "Active length must be entered before a calculation can be done"
        ElseIf ActiveLength <> "" AndAlso Not IsNumeric(ActiveLength) Then
            Return "Active length must be a number"
        Else
            If bHaveValidData Then
                Dim dVal As Decimal = Globals.SafeGetDbl(ActiveLength, 0D)
                If dVal < ActiveLengthMinAsInt Then
                    Return String.Format("Active length must be greater than/equal to {0}", ActiveLengthMinAsInt)
                ElseIf dVal > ActiveLengthMaxAsInt Then
                    Return String.Format("Active length must be less than/equal to {0}", ActiveLengthMaxAsInt)
                End If
            End If
            ' is error-free
            Return ""
        End If
    End Function

    Private Function validateInletDiameter() As String

        Dim dMinValue As Integer = 0
        Dim dMaxValue As Integer = 0
        Dim bHaveValidData As Boolean = False

        ' The table schema may have multiple definitions based on extraField2
        Dim drs As DataTable = InputFieldFormatter.GetFormatFieldsTableForModel(FieldFormats, "InletDiameter", FloModel)
        Dim iMin As Integer
        Dim iMax As Integer

        If drs.Rows.Count = 1 Then
            Dim dr As DataRow = drs.Rows(0)
            ' A range exists only for "EJ SERIES" with a single format row. Every other case
            ' leaves iMin and iMax at 0, and then the diameter is not checked at all, not even for
            ' being entered.
            If ModelType = "EJ SERIES" Then
                'use dMinDuctDiameter, which is set when the configuration is retrieved from the server
                iMin = CInt(Math.Max(CDbl(Globals.SafeGetInt(dr("Min"), -1)), dMinDuctDiameter))
                iMax = Globals.SafeGetInt(dr("Max"), -1)
            End If
        End If
        If iMin >= 0 AndAlso iMin < iMax Then
            dMinValue = iMin
            dMaxValue = iMax
            bHaveValidData = True
        End If

        If bHaveValidData Then
            If String.IsNullOrEmpty(InletDiameter) Then
                Return "Diameter must be entered before a calculation can be done"
            ElseIf Not IsNumeric(InletDiameter) Then
                Return "Diameter must be a number"
            Else
                Dim dVal As Decimal = Globals.SafeGetDbl(InletDiameter, 0D)
                If dVal < dMinValue Then
                    Return String.Format("Diameter must be a number between {0} and {1}", dMinValue, dMaxValue)
                ElseIf dVal > dMaxValue Then
                    Return String.Format("Diameter must be a number between {0} and {1}", dMinValue, dMaxValue)
                End If
            End If
        End If

        ' is error-free
        Return String.Empty
    End Function

    Private Function validateMountHeight() As String
        Dim dMinValue As Integer = 0
        Dim dMaxValue As Integer = 0
        Dim bHaveValidData As Boolean = False
        Dim iMin As Integer
        Dim iMax As Integer

        Dim drs As DataTable = InputFieldFormatter.GetFormatFieldsTableForModel(FieldFormats, "MountHeight", FloModel)

        ' Only a single format row gives a range. Zero or several rows leave only the entered and
        ' numeric checks.
        If drs.Rows.Count = 1 Then
            Dim dr As DataRow = drs.Rows(0)
            iMin = Globals.SafeGetInt(dr("Min"), -1)
            iMax = Globals.SafeGetInt(dr("Max"), -1)
        End If
        If iMin >= 0 AndAlso iMin < iMax Then
            dMinValue = iMin
            dMaxValue = iMax
            bHaveValidData = True
        End If

        If String.IsNullOrEmpty(MountHeight) Then
            Return "Mount Height must be entered before a calculation can be done"
        ElseIf MountHeight <> String.Empty AndAlso Not IsNumeric(MountHeight) Then
            Return "Mount Height must be a number"
        Else
            If bHaveValidData Then
                Dim dVal As Decimal = Globals.SafeGetDbl(MountHeight, 0D)
                If dVal < dMinValue Then
                    Return String.Format("Mount Height must be greater than/equal to {0}", dMinValue)
                ElseIf dVal > dMaxValue Then
                    Return String.Format("Mount Height must be less than/equal to {0}", dMaxValue)
                End If
            End If

            Return String.Empty
        End If
    End Function


    Public Sub FillFormattedFieldList()
        If Not String.IsNullOrEmpty(FloModel) Then
            ' An empty FloModel gives an empty list rather than Nothing, so CanFormatValue can
            ' still call Contains.
            FormattedFieldsList = InputFieldFormatter.GetFormattedFieldsForModel(FieldFormats, FloModel)
        Else
            FormattedFieldsList = New List(Of String)
        End If
    End Sub

    ''' <summary>
    ''' FillFormattedFieldList must run first. While FormattedFieldsList is Nothing, a non-empty
    ''' property name throws NullReferenceException.
    ''' </summary>
    Public Function CanFormatValue(sProperty As String) As Boolean
        If Not String.IsNullOrEmpty(sProperty) AndAlso FormattedFieldsList.Contains(sProperty) Then
            Return True
        End If
        Return False
    End Function

#End Region

    ''' <summary>
    ''' The input comes back unchanged when it is empty, not numeric, has no property name, or
    ''' matches no format row. With bCheckModel set to False, the row is looked up with an empty
    ''' model name instead of FloModel.
    ''' </summary>
    Public Function FormatInputValue(sValue As String, sProperty As String, Optional bCheckModel As Boolean = True) As String
        ' The flow of this logic is as such
        '   1) get the format value of the rounding default
        '       a) if a zero (0), then no rounding occurs after that
        '       b) if value to round is 0.1, then the value is rounded to the nearest that number and
        '          finally formatted to a string for display.
        '       c) only the display format is applied,  even if rounding has already occured.
        '       d) In case where the value is NOT an integer, yet rounded to zero fraction digits
        '          CDec([decimal]) results in the closest whole number.   
        If String.IsNullOrEmpty(sValue) OrElse Not IsNumeric(sValue) OrElse String.IsNullOrEmpty(sProperty) Then
            Return sValue
        End If

        Dim sSaveValue As String = sValue.Substring(0)
        Dim sRetVal As String
        Dim sLocalValue As String = sSaveValue
        sRetVal = sSaveValue
        Dim dCurrVal As Decimal = CDec(sSaveValue)
        Dim drFields As DataRow() = New DataRow() {}
        If bCheckModel Then
            drFields = InputFieldFormatter.GetFieldFormatRow(FieldFormats, sProperty, FloModel)
        Else
            drFields = InputFieldFormatter.GetFieldFormatRow(FieldFormats, sProperty, "")
        End If
        If drFields.Length > 0 Then
            Dim dr As DataRow = drFields(0)

            Dim iDecimal As Integer = 4
            Dim dRoundToNearest As Decimal = Globals.SafeGetDbl(dr("NearestFraction"), 0D)
            Dim sFmt As String = Globals.SafeGet(dr("StringFormat"), "")
            Dim sFmtString As String
            If dRoundToNearest > 0 Then
                ' Round the number to nearest value (if eg "0.1", then round to tenth of a number)

                dCurrVal = Globals.RoundToNearestFraction(dCurrVal, dRoundToNearest, iDecimal)
            End If

            If sFmt <> String.Empty Then
                sFmtString = CDec(dCurrVal).ToString(sFmt, Globals.GlobalizationProvider)
            Else
                ' Without a StringFormat, "N" adds group separators and uses the provider's
                ' default number of decimal digits.
                sFmtString = CDec(dCurrVal).ToString("N", Globals.GlobalizationProvider)

            End If
            sLocalValue = sFmtString
        End If
        If sSaveValue <> sLocalValue Then
            sRetVal = sLocalValue
        End If
        Return sRetVal
    End Function


#Region "Utility Methods"

    ''' <summary>
    ''' FaceSize is read as two 2-digit halves. Worked example: "1224" gives 12 and 24, so "max"
    ''' returns 24 and "min" returns 12, whichever half comes first. sType is matched
    ''' case-insensitively. The result is 0 when FaceSize is empty, zero, not numeric or not four
    ''' characters, or for any other sType; callers treat 0 as unknown.
    ''' </summary>
    Private Function GetFaceSizeDimension(sType As String) As Integer
        ' This function returns the requested face dimension, combing the 
        ' faceside value and the side (min vs max) values
        Dim iReturnValue As Integer
        ' A number of operations needed confirm that the 4 character string exists
        ' and convert the two characters all into secondary values. 
        If Globals.SafeGetInt(FaceSize, 0) <> 0 AndAlso FaceSize.Length = 4 Then
            Dim ID0 As Integer = CInt(FaceSize.Substring(0, 2))
            Dim ID1 As Integer = CInt(FaceSize.Substring(2, 2))

            If sType.ToUpper = "MAX" Then
                If (ID0 < ID1) Then
                    iReturnValue = ID1
                Else
                    iReturnValue = ID0
                End If
            ElseIf sType.ToUpper = "MIN" Then
                If (ID0 < ID1) Then
                    iReturnValue = ID0
                Else
                    iReturnValue = ID1
                End If
            Else
                iReturnValue = 0
            End If
        Else
            iReturnValue = 0
        End If
        Return iReturnValue
    End Function


#End Region

#Region "Save Methods"

    Public Sub DoSave() Implements IScheduleItem.DoSave

        ' Nothing is saved without a current output row. A numeric LineNumber means the item is
        ' treated as already in the schedule.
        If GRDOutputViewSource.View.CurrentItem IsNot Nothing Then
            If (LineNumber <> "" AndAlso IsNumeric(LineNumber)) Then
                DoSaveUpdate()
            Else
                DoSaveInsert()
            End If
        End If
        ' This is set even when nothing was saved or the save was refused.
        ViewSchedule = True

    End Sub

    Public Sub DoSaveInsert()

        ' Check to see if the model type and the product type for the project match
        If Globals.gCurrentProject.ModelMatchesProjectProductType(FamilyCode) = False Then
            Globals.gCurrentProject.ShowProductTypeMismatchWarningForLI()
            Exit Sub
        End If

        ' Set our mouse icon to a busy cursor. This will be reset when the save
        ' is complete.
        Mouse.OverrideCursor = Cursors.Wait
        Dim sSavedLineNumber As String = ""

        ' Each selected result becomes its own row with its own connection. A failure shows a
        ' message for that row and the loop goes on, so a save can be partial.
        For Each result As DataRow In SelectedResults
            Dim sql As New StringBuilder
            Dim sqlfields As New StringBuilder

            sqlfields.Append("( ProjectID, ProjectNumber, Description, FamilyCode, FloModel")
            sqlfields.Append(", ImportFlag, LineNumber, Location, ModelCode, ProductClass, Quantity, Tag")
            sqlfields.Append(", Airflow, CoreVelocity, DuctVelocity, NC, RC, Dba, Pv, Ps, Pt")
            sqlfields.Append(", GenericOptions, FaceSize, InletDiameter, Width, Height, DeflAngleCore, DeflAngleLvr")
            sqlfields.Append(", DrumLvrSize, DuctSize, CorePattern, CeilingType")
            sqlfields.Append(", ActiveLength, AttPlenum, JetType, SlotsDir1, SlotsDir2, SlotNumber, SlotWidth, TempDiff, PlenInletSize")


            If ADPIEnabled Then
                sqlfields.Append(", ADPICool1, ADPICool2, ADPIHeat1, ADPIHeat2, CeilHeight, CharLength1, CharLength2, CoolingLoad, HeatingLoad, InstallType, TLRatio1, TLRatio2")
            End If
            If UnitApplication = "SUPPLY" Then
                sqlfields.Append(", Throw1All, Throw1H, Throw1M, Throw1L, Throw2All, Throw2H, Throw2M, Throw2L")
            End If
            sqlfields.Append(", MeshText, MountHeight, UnitApplication, UnitSize, FLOConfig, ConfigString, ConfigVersion")
            sqlfields.Append(" )")

            sql.Append("INSERT INTO [GRDMasterSchedule] ")
            sql.Append(sqlfields.ToString())
            Dim sFields() As String = New String() {}
            ' The placeholder count comes from splitting the column list on commas, so every
            ' column name must stay free of commas. The base list has 48 columns. ADPIEnabled adds
            ' 12 and SUPPLY adds 8, so with both there are 68 "?" markers.
            sFields = sqlfields.ToString().Split(","c)

            Dim vals As String = String.Join(",", Enumerable.Repeat("?", sFields.Length))

            sql.Append(" VALUES (" & vals & ")")

            Dim myConnection As New OleDbConnection(My.Settings.UserDataConnectionString)
            Dim myCommand As New OleDbCommand(sql.ToString(), myConnection)

            ' OLE DB binds "?" markers by position. SetupSaveCommandParameters must add values in
            ' exactly this column order and under the same ADPIEnabled and SUPPLY conditions, or
            ' values land in the wrong columns or the counts disagree.
            SetupSaveCommandParameters(myCommand, result)
            Try
                myCommand.Connection.Open()
                myCommand.ExecuteNonQuery()
                myConnection.Close()
                sSavedLineNumber = Convert.ToString(myCommand.Parameters("LineNumber").Value)

                ' This is sent once per saved row, so listeners may refresh several times in one
                ' save.
                Messenger.Default.Send(Of GRDScheduleUpdateMessage)(New GRDScheduleUpdateMessage())

            Catch ex As Exception
                myConnection.Close()
                Globals.ShowTimedMsgBox("Failed to save item to schedule!", 1)
            End Try
        Next
        ' A single saved row is now that line, so the next Save updates it instead of inserting it
        ' again.
        If SelectedResults.Count = 1 AndAlso sSavedLineNumber <> "" Then LineNumber = sSavedLineNumber

        Mouse.OverrideCursor = Nothing

    End Sub


    Public Sub DoSaveUpdate()

        ' Check to see if the model type and the product type for the project match
        If Globals.gCurrentProject.ModelMatchesProjectProductType(FamilyCode) = False Then
            Globals.gCurrentProject.ShowProductTypeMismatchWarningForLI()
            Exit Sub
        End If

        ' The update runs only when exactly one result is selected. With none or several, nothing
        ' is saved and no message is shown.
        If UtilityFunctions.IsValidViewSource(GRDOutputViewSource, True) AndAlso _
            SelectedResults.Count > 0 AndAlso _
            SelectedResults.Count <= 1 Then

            Dim sql As New StringBuilder
            Dim myQuickConnection As New OleDbConnection(My.Settings.UserDataConnectionString)

            ' Check DB to see if LineNumber exists, else do INSERT
            Dim qs1 As String = "SELECT * FROM [GRDMasterSchedule] WHERE [ProjectID]=" & Globals.gCurrentProject.ProjectID & " And [LineNumber]=" & LineNumber

            ' Load data into Sched table
            Dim cmdQuick As New OleDbCommand(qs1, myQuickConnection)
            Dim adpQuick As New OleDbDataAdapter(qs1, myQuickConnection)
            Dim schedMatch As New DataSet

            ' Fill opens and closes the connection itself when it starts out closed.
            adpQuick.Fill(schedMatch)

            If schedMatch.Tables.Count > 0 AndAlso schedMatch.Tables(0).Rows.Count > 0 Then
                ' We found a record with a matching LineNumber, we have an UPDATE instead

                Dim dtrow As DataRow = schedMatch.Tables(0).Rows(0)

                sql.Append("UPDATE [GRDMasterSchedule] SET ProjectID=?, ProjectNumber=?, Description=?, FamilyCode=?, FloModel=?")
                sql.Append(", ImportFlag=?, LineNumber=?, Location=?, ModelCode=?, ProductClass=?, Quantity=?, Tag=?")
                sql.Append(", Airflow=?, CoreVelocity=?, DuctVelocity=?, NC=?, RC=?, Dba=?, Pv=?, Ps=?, Pt=?")
                sql.Append(", GenericOptions=?, FaceSize=?, InletDiameter=?, Width=?, Height=?, DeflAngleCore=?, DeflAngleLvr=?")
                sql.Append(", DrumLvrSize=?, DuctSize=?, CorePattern=?, CeilingType=?")
                sql.Append(", ActiveLength=?, AttPlenum=?, JetType=?, SlotsDir1=?, SlotsDir2=?, SlotNumber=?, SlotWidth=?, TempDiff=?, PlenInletSize=?")


                If ADPIEnabled Then
                    sql.Append(", ADPICool1=?, ADPICool2=?, ADPIHeat1=?, ADPIHeat2=?, CeilHeight=?, CharLength1=?, CharLength2=?, CoolingLoad=?, HeatingLoad=?, InstallType=?, TLRatio1=?, TLRatio2=?")
                End If

                If UnitApplication = "SUPPLY" Then
                    sql.Append(", Throw1All=?, Throw1H=?, Throw1M=?, Throw1L=?, Throw2All=?, Throw2H=?, Throw2M=?, Throw2L=?")
                End If

                sql.Append(", MeshText=?, MountHeight=?, UnitApplication=?, UnitSize=?, FLOConfig=?, ConfigString=?, ConfigVersion=?")

                sql.Append(" WHERE [ProjectID]=" & Globals.gCurrentProject.ProjectID & " And [LineNumber]=" & LineNumber)

                ' Setup the command
                cmdQuick = New OleDbCommand(sql.ToString(), myQuickConnection)

                ' This shares SetupSaveCommandParameters with the insert, so the SET list above
                ' must keep the insert's column order and optional groups. The WHERE values are
                ' concatenated rather than bound, so the marker count equals the SET count.
                SetupSaveCommandParameters(cmdQuick, SelectedResults(0))

                Try
                    cmdQuick.Connection.Open()
                    cmdQuick.ExecuteNonQuery()
                    myQuickConnection.Close()

                    Messenger.Default.Send(Of GRDScheduleUpdateMessage)(New GRDScheduleUpdateMessage())

                Catch ex As Exception
                    myQuickConnection.Close()
                    Globals.ShowTimedMsgBox("Failed to update item in schedule!", 1)
                End Try
            Else
                ' No matching LineNumber found, so do an INSERT instead
                myQuickConnection.Close()
                ' A numeric LineNumber with no matching row for this project is saved as a new
                ' row. DoSaveInsert repeats the product type check.
                DoSaveInsert()
                Return
            End If
        End If

    End Sub

#End Region

End Class
