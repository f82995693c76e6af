Imports System.Text.RegularExpressions
Imports System.Text
Imports CalsaVio.ConfigstringDataSetTableAdapters
''' <summary>
''' Loads the reference tables once in the constructor. Every Make call depends on InitializedOK and
''' returns an empty ConfigString when loading failed.
''' </summary>
Public Class ConfigStringMaker

#Region " Constructor "
    Public Sub New()
        ' Initialize sets this True only when every reference table came back with rows.
        InitializedOK = False
        Initialize()
    End Sub
#End Region

#Region " Initialize "
    Public Sub Initialize()
        Me.OptionKeywordCol = "OptionKeyword"
        Me.ImportedKeywordCol = "ImportedKeyword"

        rgxWhiteSpace = New Regex("\s+")
        ConfigDataSet = New ConfigstringDataSet
        ModelListTable = New ModelsDataset.ModelListDataTable

        Try
            'Load tables from the sql server
            Dim ta As Object = New ModelsDatasetTableAdapters.ModelListTableAdapter
            ' The adapters are held As Object, so these Fill calls are late-bound and need Option
            ' Strict Off.
            ta.FillZenrodorModelJoin(ModelListTable)

            Dim taOptions As Object = New ConfigstringDataSetTableAdapters.FloConfigOptionsTableAdapter
            taOptions.Fill(ConfigDataSet.FloConfigOptions)

            Dim taValues As Object = New ConfigstringDataSetTableAdapters.FloConfigValuesTableAdapter
            taValues.Fill(ConfigDataSet.FloConfigValues)

            Dim taProductToOption As Object = New ConfigstringDataSetTableAdapters.FloConfigMapTableAdapter
            taProductToOption.Fill(ConfigDataSet.FloConfigMap)

            If FilledInReferenceTables() Then
                InitializedOK = True
            End If

        Catch ex As Exception
            ' Any load failure clears the dataset and leaves InitializedOK False, so every later
            ' Make call returns an empty ConfigString instead of throwing.
            ConfigDataSet.Clear()
        End Try

    End Sub

    Public Function FilledInReferenceTables() As Boolean
        Dim nCount As Integer = 0
        ' 4 means the three config tables filled above plus ModelListTable. Every table in
        ' ConfigDataSet is counted, so an empty reference table or an extra table with rows makes
        ' this False.
        Dim nExpected As Integer = 4
        For Each oTable As DataTable In ConfigDataSet.Tables
            If oTable.Rows.Count > 0 Then nCount += 1
        Next
        If ModelListTable.Rows.Count > 0 Then nCount += 1

        If nCount = nExpected Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Properties"
    Public Property ConfigDataSet() As ConfigstringDataSet

    Public Property ModelListTable() As ModelsDataset.ModelListDataTable

    ''' <summary>
    ''' Every Make call overwrites CurrentConfig, and the map lookups read it, so one instance works
    ''' on one config at a time.
    ''' </summary>
    Public CurrentConfig As ConfigString
    Public Property InitializedOK() As Boolean
#End Region

#Region " Variables ... "
    Private rgxWhiteSpace As Regex

    Private OptionKeywordCol As String
    Private ImportedKeywordCol As String

    Private product As ProductInformation
#End Region

#Region " Methods ... "

#Region " Create a ConfigString object and populate it with options "

    Public Function MakeConfigFromScreen(ByVal screen As Object, ByVal sModelCode As String, ByVal bImported As Boolean, Optional ByVal sConfigOrig As String = "") As ConfigString
        ' CurrentConfig is replaced first, so a failed call never leaves the previous config in
        ' place and the result is never Nothing.
        CurrentConfig = New ConfigString
        If (Me.InitializedOK) AndAlso sModelCode <> String.Empty Then
            CurrentConfig = MakeDefaultConfig(sModelCode, bImported, sConfigOrig)
            ' CurrentConfig must already hold the default config here, because
            ' GetConfigOptionColumn reads CurrentConfig.ProductInfo.ProductClass during the
            ' update.
            If CurrentConfig.FilledDefault Then
                'Update the options from the CurrentConfig
                CurrentConfig = UpdateConfigFromScreen(screen, CurrentConfig)
            End If
        End If
        Return CurrentConfig
    End Function

    Public Function MakeConfigFromDataTable(ByVal drLI As DataRow, ByVal dtOptions As DataTable, ByVal sModelCode As String, ByVal bImported As Boolean, Optional ByVal sConfigOrig As String = "") As ConfigString
        CurrentConfig = New ConfigString
        If (Me.InitializedOK) AndAlso sModelCode <> String.Empty Then
            CurrentConfig = MakeDefaultConfig(sModelCode, bImported, sConfigOrig)
            If CurrentConfig.FilledDefault Then
                'Update the options from the CurrentConfig
                CurrentConfig = UpdateConfigFromDataTable(drLI, dtOptions, CurrentConfig)
            End If
        End If
        Return CurrentConfig
    End Function

    Public Function MakeDefaultConfig(ByVal sModelCode As String, ByVal bImported As Boolean, ByVal sConfigOrig As String) As ConfigString
        Dim retConfig As New ConfigString
        Dim sModelFamily As String = GetModelFamilyFromModelCode(sModelCode)

        retConfig.Imported = bImported
        ' ProductInfo is set before the family check, so it is present even when no options are
        ' found.
        retConfig.ProductInfo = MyModelManager.FindProductByZenrodorModelCode(sModelCode)

        If (Me.InitializedOK) AndAlso sModelFamily <> String.Empty Then
            Try
                'Select all the rows for the produc model
                Dim sSelect As String = String.Format("[ModelFamily]='{0}' AND [ModelCode] ='{1}'", sModelFamily, sModelCode)
                ' Rows are passed in ConfigPosition order, so the defaults are laid out by
                ' position.
                Dim rows() As DataRow = ConfigDataSet.FloConfigOptions.Select(sSelect, "[ConfigPosition] ASC")

                'Get the imported config and parse if needed
                If retConfig.Imported AndAlso (Not String.IsNullOrEmpty(sConfigOrig)) Then
                    retConfig.SetDefaultFromImport(rows, sModelCode, sConfigOrig)
                Else
                    retConfig.SetDefaultFromTable(rows, sModelCode)
                End If
                ' Any failure in this block is swallowed and the partly filled config is returned.
                ' Both Make methods go by FilledDefault before applying values.
                retConfig.UpdateValue()

            Catch ex As Exception

            End Try
        End If
        Return retConfig

    End Function

#End Region

#Region " Update Config from Screen "

    Private Function GetChangedFields(ByVal sModelFamily As String, ByVal sModelCode As String, ByVal bImported As Boolean) As DataRow()
        Dim rowsOptions As DataRow() = Nothing
        Dim sSelect As String = ""
        If (sModelCode <> String.Empty) AndAlso (sModelFamily <> String.Empty) Then
            Try
                Dim sKeywordCol As String = ""
                If bImported Then
                    sKeywordCol = Me.ImportedKeywordCol
                Else
                    sKeywordCol = Me.OptionKeywordCol
                End If
                'Select any attached options for the current model
                'AND not already contained in the options hashtable
                sSelect = String.Format("[ModelFamily]='{0}' AND [ModelCode] ='{1}'", sModelFamily, sModelCode)
                ' The keyword column follows bImported, so imported configs match on
                ' ImportedKeyword. Only rows with Change set are returned, so fixed positions keep
                ' their defaults.
                sSelect += String.Format(" AND ([{0}] <> '' OR [{0}] IS NOT NULL) AND [Change]", sKeywordCol)
                rowsOptions = Me.ConfigDataSet.FloConfigOptions.Select(sSelect)
            Catch ex As Exception

            End Try
        End If
        ' Nothing is returned when the model code or family is empty or Select throws. Callers
        ' then skip the updates and only rebuild the value.
        Return rowsOptions
    End Function

    Private Function UpdateConfigFromScreen(ByVal screen As Object, ByVal oConfig As ConfigString) As ConfigString
        ' The model code is segment 0 of DefaultValue, so the default config must put it first.
        ' The family is looked up again from it.
        Dim sModelCode As String = GetCode(oConfig.DefaultValue, 0)
        Dim sModelfamily As String = Me.GetModelFamilyFromModelCode(sModelCode)

        'Get the rows of the config options table that are user-changeable
        'for the given model

        Dim rowsOptions As DataRow() = GetChangedFields(sModelfamily, sModelCode, oConfig.Imported)
        If rowsOptions IsNot Nothing Then
            Dim sconfigkey As String
            Dim sconfigoption As String
            Dim sDefaultValue As String
            Dim sKeyword As String
            Dim nConfigPos As Integer = -1
            Dim bConverted As Boolean = False
            Dim sDataType As String
            Dim sFormat As String
            Dim sValSource As String = String.Empty

            For Each row As DataRow In rowsOptions
                If oConfig.Imported Then
                    sKeyword = CStr(SafeGet(row.Item(ImportedKeywordCol), "")).ToUpper
                Else
                    sKeyword = CStr(SafeGet(row.Item(OptionKeywordCol), "")).ToUpper
                End If
                sconfigkey = GetConfigOptionColumn(sKeyword, "FloProperty").ToUpper
                sconfigoption = CStr(SafeGet(row.Item("ConfigOption"), ""))
                sDefaultValue = CStr(SafeGet(row.Item("DefaultValue"), ""))
                nConfigPos = SafeGetInt(row.Item("ConfigPosition"), -1)
                bConverted = SafeGetBln(row.Item("Convert"), False)
                sDataType = CStr(SafeGet(row.Item("DataType"), "")).ToUpper
                sFormat = CStr(SafeGet(row.Item("Format"), ""))
                sValSource = String.Empty

                ' An option with no FloProperty mapping for this product class is skipped and
                ' keeps the code set by MakeDefaultConfig.
                If (sconfigkey <> String.Empty) Then
                    If bConverted Then
                        If sKeyword = "MULTIPLE" Then
                            sValSource = GetZenrodorCodeFromMultipleProps_Screen(screen, sModelCode, sconfigoption)
                        Else
                            Dim sPropVal As String = ReflectionFunctions.GetPropertyValue(screen, sconfigkey)
                            sValSource = GetZenrodorCodeUsingTable(sModelCode, sKeyword, sPropVal)
                            If sValSource = String.Empty Then
                                sValSource = GetZenrodorCodeFromOtherMethods(sconfigoption, sPropVal)
                            End If
                        End If
                    Else
                        sValSource = ReflectionFunctions.GetPropertyValue(screen, sconfigkey)
                    End If

                    If sValSource <> String.Empty Then
                        If sDataType = "NUMBER" Then
                            sValSource = ConvertNumberValue(sValSource, sFormat)
                            sValSource = ChangeCodeForSpecificModel(oConfig, sModelCode, sconfigkey, sValSource, -1)
                            oConfig.Codes(nConfigPos) = sValSource.Substring(0)
                        ElseIf sDataType = "BOOLEAN" Then
                            Dim bVal As Boolean
                            ' Only "true" or "false" text in any case parses. Other text such as
                            ' "1" or "Yes" clears the position. A true value writes the row's
                            ' DefaultValue as the code.
                            If Boolean.TryParse(sValSource, bVal) AndAlso bVal Then
                                sValSource = sDefaultValue
                                oConfig.Codes(nConfigPos) = sValSource.Substring(0)
                            Else
                                oConfig.Codes(nConfigPos) = String.Empty
                            End If
                        ElseIf sDataType = "STRING" Then
                            sValSource = ChangeCodeForSpecificModel(oConfig, sModelCode, sconfigkey, sValSource, -1)
                            oConfig.Codes(nConfigPos) = sValSource.Substring(0)
                        End If
                    Else
                        ' An empty value restores the row's default. Data types other than NUMBER,
                        ' BOOLEAN and STRING leave the position untouched even when a value was
                        ' found.
                        oConfig.Codes(nConfigPos) = sDefaultValue
                    End If
                End If
            Next
        End If

        oConfig.UpdateValue()
        Return oConfig
    End Function

    Private Function UpdateConfigFromDataTable(ByVal drLI As DataRow, ByVal dtOptions As DataTable, ByVal oConfig As ConfigString) As ConfigString
        Dim sModelCode As String = GetCode(oConfig.DefaultValue, 0)
        Dim sModelfamily As String = GetModelFamilyFromModelCode(sModelCode)

        'Get the rows of the config options table that are user-changeable
        'for the given model

        Dim rowsOptions As DataRow() = GetChangedFields(sModelfamily, sModelCode, oConfig.Imported)
        If rowsOptions IsNot Nothing Then
            Dim sconfigkey As String
            Dim sconfigoption As String
            Dim sDefaultValue As String
            Dim sKeyword As String
            Dim nConfigPos As Integer = -1
            Dim bConverted As Boolean
            Dim bAttached As Boolean
            Dim sDataType As String
            Dim sFormat As String
            Dim sValSource As String = String.Empty

            For Each row As DataRow In rowsOptions
                If oConfig.Imported Then
                    sKeyword = CStr(SafeGet(row.Item(ImportedKeywordCol), "")).ToUpper
                Else
                    sKeyword = CStr(SafeGet(row.Item(OptionKeywordCol), "")).ToUpper
                End If

                sconfigkey = String.Empty
                Dim rowOption As DataRow = GetConfigOptionRow(sKeyword)
                If rowOption IsNot Nothing Then
                    sconfigkey = CStr(SafeGet(rowOption.Item("ScheduleColumn"), "")).ToUpper
                    bAttached = SafeGetBln(rowOption.Item("AttachedOption"), False)
                End If

                sconfigoption = CStr(SafeGet(row.Item("ConfigOption"), ""))
                sDefaultValue = CStr(SafeGet(row.Item("DefaultValue"), ""))
                nConfigPos = SafeGetInt(row.Item("ConfigPosition"), -1)
                bConverted = SafeGetBln(row.Item("Convert"), False)
                sDataType = CStr(SafeGet(row.Item("DataType"), "")).ToUpper
                sFormat = CStr(SafeGet(row.Item("Format"), ""))
                sValSource = String.Empty

                ' sconfigkey is non-empty only when rowOption was found, which is also the only
                ' place bAttached is set. bAttached therefore never carries over from an earlier
                ' row when it is read below.
                If (sconfigkey <> String.Empty) Then
                    If bConverted Then
                        If sKeyword = "MULTIPLE" Then
                            sValSource = GetZenrodorCodeFromMultipleProps_Datarow(drLI, dtOptions, sModelCode, sconfigoption)
                        Else
                            Dim sPropVal As String = ExtractScheduleRowValue(drLI, dtOptions, sKeyword, sconfigkey, bAttached)
                            sValSource = GetZenrodorCodeUsingTable(sModelCode, sKeyword, sPropVal)
                            If sValSource = String.Empty Then
                                sValSource = GetZenrodorCodeFromOtherMethods(sconfigoption, sPropVal)
                            End If
                        End If
                    Else
                        sValSource = ExtractScheduleRowValue(drLI, dtOptions, sKeyword, sconfigkey, bAttached)
                    End If

                    If sValSource <> String.Empty Then
                        If sDataType = "NUMBER" Then
                            ' The number is formatted before ChangeCodeForSpecificModel, so the
                            ' 3PD height rule sees the formatted text, not the raw value.
                            sValSource = ConvertNumberValue(sValSource, sFormat)
                            sValSource = ChangeCodeForSpecificModel(oConfig, sModelCode, sconfigkey, sValSource, -1)
                            oConfig.Codes(nConfigPos) = sValSource.Substring(0)
                        ElseIf sDataType = "BOOLEAN" Then
                            Dim bVal As Boolean
                            If Boolean.TryParse(sValSource, bVal) AndAlso bVal Then
                                sValSource = sDefaultValue
                                oConfig.Codes(nConfigPos) = sValSource.Substring(0)
                            Else
                                oConfig.Codes(nConfigPos) = String.Empty
                            End If
                        ElseIf sDataType = "STRING" Then
                            sValSource = ChangeCodeForSpecificModel(oConfig, sModelCode, sconfigkey, sValSource, -1)
                            oConfig.Codes(nConfigPos) = sValSource.Substring(0)
                        End If
                    Else
                        oConfig.Codes(nConfigPos) = sDefaultValue
                    End If
                End If
            Next
        End If

        oConfig.UpdateValue()
        Return oConfig
    End Function

    Private Shared Function ExtractScheduleRowValue(ByVal dr As DataRow, ByVal dtOptions As DataTable, ByVal sOptionKeyword As String, _
                                                    ByVal sScheduleColumn As String, ByVal bAttached As Boolean) As String
        Dim sValue As String = String.Empty
        If bAttached Then
            ' Attached options are matched on OptionName equal to the uppercased keyword. An
            ' option absent from the schedule gives "".
            Dim drRow As DataRow = SafeGetRow(dtOptions, "[OptionName]='" & sOptionKeyword & "'")
            If drRow IsNot Nothing Then
                sValue = SafeGet(drRow.Item("OptionValue"), "")
            Else
                'Option wasn't included on schedule
            End If
        Else
            ' A column missing from the row throws here and gives "".
            Try
                sValue = CStr(SafeGet(dr(sScheduleColumn), ""))
            Catch ex As Exception

            End Try
        End If
        Return sValue
    End Function

    Public Function GetConfigOptionColumn(ByVal strOptionKey As String, ByVal strOutputColumn As String) As String
        Dim retValue As String = String.Empty

        ' Requires CurrentConfig and its ProductInfo to be set; otherwise this throws, uncaught.
        ' No matching map row gives "".
        Dim filterOption As String = String.Format("[ProductClass] ='{0}' AND [OptionKeyword] ='{1}'", _
                                                   CurrentConfig.ProductInfo.ProductClass, strOptionKey)
        Dim dr As DataRow = SafeGetRow(Me.ConfigDataSet.FloConfigMap, filterOption)
        If dr IsNot Nothing Then
            retValue = SafeGet(dr.Item(strOutputColumn), "")
        End If

        Return retValue
    End Function

    Public Function GetConfigOptionRow(ByVal strOptionKey As String) As DataRow
        Dim strOutputColumn As String = String.Empty
        Dim filterOption As String = String.Format("[ProductClass] ='{0}' AND [OptionKeyword] ='{1}'", _
                                                   CurrentConfig.ProductInfo.ProductClass, strOptionKey)
        Return SafeGetRow(Me.ConfigDataSet.FloConfigMap, filterOption)
    End Function

    Public Shared Function GetCode(ByVal inputString As String, ByVal codePos As Integer, Optional ByVal delimiter As String = "/") As String
        Dim retValue As String = ""

        If inputString <> "" Then
            ' CChar takes only the first character, so a longer delimiter splits on its first
            ' character. Worked: "M1/A//C" at position 2 gives "". A position out of range or an
            ' empty or Nothing input also gives "".
            Dim aCodes() As String = inputString.Split(CChar(delimiter))
            If (codePos >= 0) AndAlso (codePos < aCodes.Length) Then
                retValue = aCodes(codePos)
            End If
        End If

        Return retValue
    End Function

    Private Function GetModelFamilyFromModelCode(ByVal sModelCode As String) As String
        Dim retValue As String = ""

        If (Me.InitializedOK) AndAlso sModelCode <> String.Empty Then
            Try
                Dim qt As String = ""
                ' qt is empty, so the filter is [ZenrodorModel] = 'code', and the first matching
                ' row's family is used.
                Dim sFilter As String = String.Format("[ZenrodorModel] = '{0}{1}{0}'", qt, sModelCode)
                Dim rows() As DataRow = ModelListTable.Select(sFilter)
                If (rows.Length > 0) Then
                    retValue = SafeGet(rows(0).Item("ModelFamily"), "").Trim
                    Return retValue
                End If
            Catch ex As Exception

            End Try
        End If
        Return retValue
    End Function
#End Region

    ''' <summary>
    ''' Assumes FieldNames(i) names segment i of sConfig, with segment 0 being the model code.
    ''' Worked: "M1/A//C" with "Width" at indices 1 and 2 returns only "A", because segment 2 is
    ''' empty.
    ''' </summary>
    Public Function GetCodesByPropertyName(ByVal sConfig As String, ByVal sProperty As String, ByVal bImported As Boolean, ByVal sConfigOrig As String) As List(Of String)
        Dim retList As New List(Of String)
        Dim sModelCode As String = GetCode(sConfig, 0)

        If sModelCode <> "" AndAlso sConfig <> "" AndAlso sProperty <> "" Then
            Dim newConfig As ConfigString = MakeDefaultConfig(sModelCode, bImported, sConfigOrig)
            Dim sPropUC As String = sProperty.ToUpper
            Dim lstIndeces As New List(Of Integer)

            Dim aCodes() As String = sConfig.Split(CChar("/"))

            ' At least one "/" is needed; a bare model code returns an empty list.
            If aCodes.Count > 1 Then
                For i As Integer = 0 To newConfig.FieldNames.Count - 1
                    If newConfig.FieldNames(i).ToUpper = sPropUC Then
                        lstIndeces.Add(i)
                    End If
                Next

                For Each nIndex As Integer In lstIndeces
                    ' Field indices beyond the segments in sConfig are ignored.
                    If nIndex < aCodes.Count Then
                        If aCodes(nIndex).Length > 0 Then
                            retList.Add(aCodes(nIndex))
                        End If
                    End If
                Next
            End If
        End If

        Return retList
    End Function


    Private Function GetZenrodorCodeUsingTable(ByVal ZenrodorModelCode As String, ByVal sOption As String, ByVal sValueIn As String) As String
        Dim sZenrodorSource As String = String.Empty

        ' An empty model code or value returns "" without a lookup, and any Select error also
        ' gives "".
        If ZenrodorModelCode <> String.Empty AndAlso sValueIn <> String.Empty Then
            Try
                Dim sRetColumn As String = "ZenrodorCode"
                Dim sDefModelCode As String = String.Empty  'The default model code is designated by having a fully empty field in the model code column

                Dim rows() As DataRow   'The list of rows that match the selection criteria
                Dim sbFirstStatement As New StringBuilder
                Dim sbSecondStatement As New StringBuilder

                ' Rows for this exact model are tried first; rows with a blank ModelCode act as
                ' the generic fallback. In each case the first matching row wins.
                sbFirstStatement.Append("([ModelCode] IS NULL OR [ModelCode] ='')")
                sbFirstStatement.Append(String.Format(" AND [OptionKeyword] ='{0}' AND [OptionValue] ='{1}'", _
                                                      sOption, sValueIn))

                sbSecondStatement.Append(String.Format("([ModelCode] = '{0}')", ZenrodorModelCode))
                sbSecondStatement.Append(String.Format(" AND [OptionKeyword] ='{0}' AND [OptionValue] ='{1}'", _
                                                       sOption, sValueIn))

                'First try to match again all records with the specific model code
                rows = Me.ConfigDataSet.FloConfigValues.Select(sbSecondStatement.ToString)

                If rows.Length > 0 Then
                    sZenrodorSource = SafeGet(rows(0).Item(sRetColumn), "").Trim
                Else
                    'If the row wasn't found try to find a matching value for the default model code
                    rows = Me.ConfigDataSet.FloConfigValues.Select(sbFirstStatement.ToString)
                    If rows.Length > 0 Then
                        sZenrodorSource = SafeGet(rows(0).Item(sRetColumn), "").Trim
                    End If
                End If

            Catch ex As Exception
            End Try
        End If

        Return sZenrodorSource
    End Function

    ''' <summary>
    ''' Derives the Zenrodor Code using handle-coded methods in this Class (ThermaFlo only).  Generally used in 
    '''     conjunction with GetZenrodorCodeUsingTable which uses lookup values to derive an Zenrodor code
    ''' </summary>
    ''' <param name="sOption">The configkey of the given Zenrodor option</param>
    ''' <param name="sValueIn">the value returned by UserControls</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' If more than one Zenrodor field is being used to generate a single Thermaflo Code, then new
    '''     case should be writtent to get that value.  Then the GetZenrodorCodeFromMultipleProps function
    '''     previously developed for multi-zenrodor fields -> single thermaflo code should be used. Do not
    '''     create a case insensitive string compare on the GetZenrodorCodeFromMultipleProps function, as
    '''     the option must match the value used in FindZenrodorCodeFromMultiple_Screen exactly. 
    ''' </remarks>
    Public Function GetZenrodorCodeFromOtherMethods(ByVal sOption As String, ByVal sValueIn As String) As String
        Dim sZenrodorSource As String = String.Empty

        If sValueIn <> String.Empty AndAlso sOption <> String.Empty Then
            Dim sUpperOption As String = sOption.ToUpper
            Dim dbl As Double = 0

            ' Only ELECTRICCOILKW is handled; every other option returns "".
            Select Case sUpperOption
                Case "ELECTRICCOILKW"
                    'Minimum elec heater kW is 0.5; max kW 36
                    Dim minkw As Double = 0.5
                    Dim maxkw As Double = 36

                    ' Values are clamped to 0.5 to 36, in-range values go through
                    ' RoundToNearestFraction with step 0.5, and the result is times 10 padded to 3
                    ' digits. Worked: 0.2 gives "005" and 50 gives "360". Non-numeric input gives
                    ' "".
                    If Double.TryParse(sValueIn, dbl) Then
                        If dbl < minkw Then
                            dbl = minkw
                        ElseIf dbl > maxkw Then
                            dbl = maxkw
                        Else
                            dbl = CDbl(RoundToNearestFraction(CDec(dbl), 0.5D, 1))
                        End If

                        dbl = dbl * 10
                        sZenrodorSource = Convert.ToString(dbl).PadLeft(3, "0"c)
                    Else
                        'not a number, unable to derive zenrodor code
                    End If
            End Select
        End If

        Return sZenrodorSource
    End Function

    Public Function GetZenrodorCodeFromMultipleProps_Screen(ByVal screen As Object, ByVal sModelCode As String, ByVal sOption As String) As String
        Dim sZenrodorSource As String = String.Empty

        If (sOption) <> String.Empty Then
            Dim sZenrodorProps() As String = New String() {}
            Dim sUpperOption As String = sOption.ToUpper

            Select Case sUpperOption
                Case "COOLINGCOIL"
                    sZenrodorProps = New String() {"CCNbrRows", "CCConnSide"}
                    sZenrodorSource = FindZenrodorCodeFromMultiple_Screen(screen, sModelCode, sZenrodorProps)

                Case "ELECTRICCOILVOLTS"
                    sZenrodorProps = New String() {"VoltsEDH", "PhaseEDH", "StepsEDH"}
                    sZenrodorSource = FindZenrodorCodeFromMultiple_Screen(screen, sModelCode, sZenrodorProps)

                Case "FANMOTORVOLTS"
                    sZenrodorProps = New String() {"ECMChecked", "FanMotorVolts"}
                    sZenrodorSource = FindZenrodorCodeFromMultiple_Screen(screen, sModelCode, sZenrodorProps)

                Case "HEATINGCOIL"
                    Dim coilType As String = ReflectionFunctions.GetPropertyValue(screen, "SelectedCoil").ToUpper
                    ' "ELECTRIC" is tested first, so a type containing both words is treated as
                    ' electric. Anything else gives "".
                    If coilType.Contains("ELECTRIC") Then
                        'Electric Heater
                        ' : ConnSideWater -> ControlSide Zenrodor
                        Dim dictElectric As New Dictionary(Of String, String)
                        sZenrodorProps = New String() {"ConnSideWater", "HeaterType"}
                        ' The ControlSide value is stored under the ConnSideWater key and
                        ' SelectedCoil under HeaterType, bypassing the FloProperty mapping.
                        dictElectric.Add("ConnSideWater", ReflectionFunctions.GetPropertyValue(screen, "ControlSide"))
                        dictElectric.Add("HeaterType", ReflectionFunctions.GetPropertyValue(screen, "SelectedCoil"))
                        sZenrodorSource = FindZenrodorCodeFromMultiple_Screen(screen, sModelCode, sZenrodorProps, dictElectric)
                    ElseIf coilType.Contains("WATER") Then
                        ' Water Heater
                        sZenrodorProps = New String() {"RowsWater", "HeaterType", "ConnSideWater"}
                        sZenrodorSource = FindZenrodorCodeFromMultiple_Screen(screen, sModelCode, sZenrodorProps)
                    End If
            End Select
        End If

        Return sZenrodorSource

    End Function

    Public Function GetZenrodorCodeFromMultipleProps_Datarow(ByVal drLI As DataRow, ByVal dtOptions As DataTable, ByVal sModelCode As String, ByVal sOption As String) As String
        Dim sZenrodorSource As String = String.Empty

        If (sOption) <> String.Empty Then
            Dim sZenrodorProps() As String = New String() {}
            Dim sUpperOption As String = sOption.ToUpper

            Select Case sUpperOption
                Case "COOLINGCOIL"
                    sZenrodorProps = New String() {"CCNbrRows", "CCConnSide"}
                    sZenrodorSource = FindZenrodorCodeFromMultiple_Datarow(drLI, dtOptions, sModelCode, sZenrodorProps)

                Case "ELECTRICCOILVOLTS"
                    sZenrodorProps = New String() {"VoltsEDH", "PhaseEDH", "StepsEDH"}
                    sZenrodorSource = FindZenrodorCodeFromMultiple_Datarow(drLI, dtOptions, sModelCode, sZenrodorProps)

                Case "FANMOTORVOLTS"
                    sZenrodorProps = New String() {"ECMChecked", "FanMotorVolts"}
                    sZenrodorSource = FindZenrodorCodeFromMultiple_Datarow(drLI, dtOptions, sModelCode, sZenrodorProps)

                Case "HEATINGCOIL"
                    ' HeaterType and ControlSide are read as plain schedule columns, never as
                    ' attached options. HeaterType goes into the lookup uppercased, while the
                    ' screen variant passes SelectedCoil as read.
                    Dim coilType As String = ExtractScheduleRowValue(drLI, dtOptions, "HeaterType", "HeaterType", False).ToUpper
                    If coilType.Contains("ELECTRIC") Then
                        'Electric Heater
                        ' : ConnSideWater -> ControlSide Zenrodor
                        Dim dictElectric As New Dictionary(Of String, String)
                        sZenrodorProps = New String() {"ConnSideWater", "HeaterType"}
                        Dim sConnSide As String = ExtractScheduleRowValue(drLI, dtOptions, "ControlSide", "ControlSide", False)
                        dictElectric.Add("ConnSideWater", sConnSide)
                        dictElectric.Add("HeaterType", coilType)
                        sZenrodorSource = FindZenrodorCodeFromMultiple_Datarow(drLI, dtOptions, sModelCode, sZenrodorProps, dictElectric)
                    ElseIf coilType.Contains("WATER") Then
                        ' Water Heater
                        sZenrodorProps = New String() {"RowsWater", "HeaterType", "ConnSideWater"}
                        sZenrodorSource = FindZenrodorCodeFromMultiple_Datarow(drLI, dtOptions, sModelCode, sZenrodorProps)
                    End If
            End Select
        End If

        Return sZenrodorSource

    End Function

    Public Function FindZenrodorCodeFromMultiple_Screen(ByVal screen As Object, ByVal sModelCode As String, _
                                               ByVal aProperties() As String, _
                                               Optional ByVal dictValues As Dictionary(Of String, String) = Nothing) As String
        Dim sReturnValue As String = String.Empty
        Dim dictIndividual As Dictionary(Of String, String)

        'First build a dictionary containing the Zenrodor Property, Property Value for each Zenrodor property needed
        'Ideally dictValues should be nothing
        'dictValues are used for derived values, like the ControlSide -> ConnSideWater in Electric Heaters
        'dictIndividual is used to get the Zenrodor values from All Codes Lookup

        'Each Zenrodor code will be searched in the All Codes Lookup
        '   This will find a list of possible Zenrodor Options for each Zenrodor field (lists of Zenrodor Codes)

        'The first (shortest list) is then taken, and all values in that list are searched for in 
        '   the other lists.  If the code exists in ALL of the lists, then it is the most likely code to 
        '   be indicated on the screen

        'Ex. Cooling Coil, Fin Height = 11
        '   CCNbrRows => 1, 2, 3
        '   CCConnSide => 2, 3
        '   FHeight => 2

        '   Shortest is FHeight, value 2
        '   Then is 2 in CCNbrRows => 1, 2, 3? Yes
        '   Then is 2 in CCConnSide => 2, 3? Yes
        '   Therefore the Zenrodor Code is 2 for contact 1, coil is y, and Fin Height 2
        '       Coil Code = 22

        'Can also handle getting values that require manipulation as well, if a lookup table is constructed

        'Build dictIndividual, fill with properties and values
        If dictValues Is Nothing Then
            dictIndividual = New Dictionary(Of String, String)
            ' Every listed property is added even when its screen value is empty, so one empty or
            ' unmatched value makes the whole result empty. aProperties must not repeat a name,
            ' since Dictionary.Add throws on a duplicate key.
            For Each sProp As String In aProperties

                Dim sPropVal As String = GetConfigOptionColumn(sProp, "FloProperty")
                Dim sFromScreen As String = ReflectionFunctions.GetPropertyValue(screen, sPropVal)
                dictIndividual.Add(sProp, sFromScreen)
            Next
        Else
            'Assign the passed dictionary values to the individual dicitionary
            dictIndividual = dictValues
        End If

        'Find the definitive source value
        'Use the ZenrodorSourceLookup to Get zenrodor codes for each passed value
        Dim dictCodes As New Dictionary(Of String, List(Of String))
        Dim listCurrent As List(Of String)

        Dim nMinCount As Integer = 1000
        Dim sLeastProperty As String = String.Empty

        For Each sKey As String In dictIndividual.Keys
            ' GetZenrodorCodeUsingTable can return several codes joined by "/". Outer slashes are
            ' trimmed first, so "/2/3/" gives 2 and 3. Split never returns an empty array, so a
            ' property with no lookup match gives the single entry "". That entry has length 1,
            ' becomes the shortest list, and empties the result, because FindZenrodorCodeInDict
            ' rejects an empty code.
            Dim sSplitCodes As String() = GetZenrodorCodeUsingTable(sModelCode, sKey, dictIndividual(sKey)).Trim(CChar("/")).Split(CChar("/"))

            If sSplitCodes.Length > 0 Then
                ' Strict less-than keeps the earlier key on a tie. Starting at 1000 means a list
                ' of 1000 or more codes is never chosen, and the result is then empty.
                If sSplitCodes.Length < nMinCount Then
                    nMinCount = sSplitCodes.Length
                    sLeastProperty = sKey
                End If
                listCurrent = New List(Of String)(sSplitCodes)
                listCurrent.Sort()
                dictCodes.Add(sKey, listCurrent)
            End If
        Next

        'Now have a dictionary of Zenrodor proprerty and list of possible codes
        'Find the Zenrodor code for the property with the shortest possible codes that appears on 
        '    every other property's list of possible codes

        If sLeastProperty <> String.Empty Then
            ' The lists were sorted, so when several codes appear in every list the first in sort
            ' order wins. Worked: CCNbrRows gives 1/2/3 and CCConnSide gives 2/3. CCConnSide is
            ' shortest, 2 is in both lists, and the result is "2".
            listCurrent = dictCodes(sLeastProperty)

            For Each sCode As String In listCurrent
                If FindZenrodorCodeInDict(dictCodes, sCode) Then
                    sReturnValue = sCode
                    Exit For
                End If
            Next
        End If

        Return sReturnValue

    End Function

    Public Function FindZenrodorCodeFromMultiple_Datarow(ByVal drLI As DataRow, ByVal dtOptions As DataTable, ByVal sModelCode As String, _
                                                ByVal aProperties() As String, _
                                                Optional ByVal dictValues As Dictionary(Of String, String) = Nothing) As String
        Dim sReturnValue As String = String.Empty
        Dim dictIndividual As Dictionary(Of String, String)

        'First build a dictionary containing the Zenrodor Property, Property Value for each Zenrodor property needed
        'Ideally dictValues should be nothing
        'dictValues are used for derived values, like the ControlSide -> ConnSideWater in Electric Heaters
        'dictIndividual is used to get the Zenrodor values from All Codes Lookup

        'Each Zenrodor code will be searched in the All Codes Lookup
        '   This will find a list of possible Zenrodor Options for each Zenrodor field (lists of Zenrodor Codes)

        'The first (shortest list) is then taken, and all values in that list are searched for in 
        '   the other lists.  If the code exists in ALL of the lists, then it is the most likely code to 
        '   be indicated on the screen

        'Ex. Cooling Coil, Fin Height = 11
        '   CCNbrRows => 1, 2, 3
        '   CCConnSide => 2, 3
        '   FHeight => 2

        '   Shortest is FHeight, value 2
        '   Then is 2 in CCNbrRows => 1, 2, 3? Yes
        '   Then is 2 in CCConnSide => 2, 3? Yes
        '   Therefore the Zenrodor Code is 2 for contact 1, coil is y, and Fin Height 2
        '       Coil Code = 22

        'Can also handle getting valuese that require manipulation as well, if a lookup table is constructed

        'Build dictIndividual, fill with properties and values
        If dictValues Is Nothing Then
            dictIndividual = New Dictionary(Of String, String)
            For Each sProp As String In aProperties

                Dim drOption As DataRow = GetConfigOptionRow(sProp)
                If drOption IsNot Nothing Then
                    Dim sPropVal As String = SafeGet(drOption.Item("ScheduleColumn"), "")
                    Dim bAttached As String = CStr(SafeGetBln(drOption.Item("AttachedOption"), False))

                    Dim sFromSchedule As String = ExtractScheduleRowValue(drLI, dtOptions, sProp, sPropVal, CBool(bAttached))
                    ' Unlike the screen variant, empty schedule values are left out here. A blank
                    ' column therefore does not block the intersection; only properties that have
                    ' a value take part.
                    If Not String.IsNullOrEmpty(sFromSchedule) Then
                        dictIndividual.Add(sProp, sFromSchedule)
                    End If

                End If
            Next
        Else
            'Assign the passed dictionary values to the individual dicitionary
            dictIndividual = dictValues
        End If

        'Find the definitive source value
        'Use the ZenrodorSourceLookup to Get zenrodor codes for each passed value
        Dim dictCodes As New Dictionary(Of String, List(Of String))
        Dim listCurrent As List(Of String)

        Dim nMinCount As Integer = 1000
        Dim sLeastProperty As String = String.Empty

        For Each sKey As String In dictIndividual.Keys
            Dim sSplitCodes As String() = GetZenrodorCodeUsingTable(sModelCode, sKey, dictIndividual(sKey)).Trim(CChar("/")).Split(CChar("/"))

            If sSplitCodes.Length > 0 Then
                If sSplitCodes.Length < nMinCount Then
                    nMinCount = sSplitCodes.Length
                    sLeastProperty = sKey
                End If
                listCurrent = New List(Of String)(sSplitCodes)
                listCurrent.Sort()
                dictCodes.Add(sKey, listCurrent)
            End If
        Next

        'Now have a dictionary of Zenrodor proprerty and list of possible codes
        'Find the Zenrodor code for the property with the shortest possible codes that appears on 
        '    every other property's list of possible codes

        If sLeastProperty <> String.Empty Then
            ' The same intersection rule as the screen variant: the first code of the shortest
            ' list that every list contains.
            listCurrent = dictCodes(sLeastProperty)

            For Each sCode As String In listCurrent
                If FindZenrodorCodeInDict(dictCodes, sCode) Then
                    sReturnValue = sCode
                    Exit For
                End If
            Next
        End If

        Return sReturnValue

    End Function

    Public Function FindZenrodorCodeInDict(ByVal dictInput As Dictionary(Of String, List(Of String)), ByVal sKey As String) As Boolean
        Dim bReturn As Boolean
        Dim nTotal As Integer = dictInput.Keys.Count
        Dim nMatch As Integer = 0

        If sKey <> String.Empty Then
            For Each sItem As String In dictInput.Keys
                ' The match ignores case. The result is True only when the code is in every list;
                ' an empty dictionary or empty code gives False.
                If dictInput(sItem).Contains(sKey, StringComparer.OrdinalIgnoreCase) Then
                    nMatch += 1
                End If
            Next
        End If

        If nTotal > 0 AndAlso nTotal = nMatch Then
            bReturn = True
        Else
            bReturn = False
        End If

        Return bReturn

    End Function

#End Region

#Region " Allow to attach An individual code for a specific model since the code can be used in various diffrent ways and so the "
#Region " conversion is not simple enough"
#Region "Change code For specific model "
    Public Shared Function ChangeCodeForSpecificModel(ByVal config As ConfigString, ByVal sModel As String, ByVal sFProperty As String, _
                                               ByVal sInput As String, Optional ByVal nConfigPos As Integer = -1) As String

        Dim sReturn As String = sInput

        '//3PD Non PaPd height configured as zero gives "-"
        Dim nValue As Integer
        ' Worked: format "I4" turns 0 into "0000", which Integer.TryParse reads as 0, so it
        ' becomes "-". Format "I2.F1" gives "00.0", which fails Integer.TryParse and is kept. The
        ' model must be exactly "3PD". On the schedule path sFProperty is the ScheduleColumn name,
        ' so the rule applies only if that column is named HEIGHT.
        If config.FilledDefault AndAlso sModel = "3PD" AndAlso sFProperty.ToUpper = ("HEIGHT") AndAlso Integer.TryParse(sInput, nValue) AndAlso nValue = 0 Then
            sReturn = "-"
        End If

        Return sReturn
    End Function

    ''' <summary>
    ''' Format the numerical value to the Zenrodor string
    ''' </summary>
    ''' <param name="sInput">The value of the number to convert to the proper string-integer
    ''' </param>
    ''' <param name="sFormat">Ex. "I4" = Integer with 4 digits 
    ''' </param>
    ''' <returns></returns>
    ''' <remarks>Ex. 20.25 width passed in -> 0020, The send back.  I4 is only for integer and F-2 not only for Fractional</remarks>
    Public Function ConvertNumberValue(ByVal sInput As String, ByVal sFormat As String) As String

        Dim sReturn As String = sInput
        Dim dInput As Double

        ' Worked: "I4.F2" turns 20.25 into "0020.25", "I4" gives "0020" and rounds 20.6 to "0021",
        ' and "F2" gives "20.25". Non-numeric input or an empty format returns the input
        ' unchanged. The decimal separator follows the current culture.
        If Double.TryParse(sInput, dInput) AndAlso sInput <> "" AndAlso sFormat <> "" Then
            Dim aFormat() As String = sFormat.Split(CChar("."))
            Dim nCount As Integer
            Dim sIntFormat As String = "0"
            Dim sFracFormat As String = "0"

            If aFormat.Length = 2 Then

                For Each sFormatItem As String In aFormat
                    If sFormatItem.StartsWith("I") Then
                        sFormatItem = sFormatItem.Replace("I", "")
                        If Integer.TryParse(sFormatItem, nCount) Then
                            sIntFormat = (New String("0"c, nCount))
                        End If
                    ElseIf sFormatItem.StartsWith("F") Then
                        sFormatItem = sFormatItem.Replace("F", "")
                        If Integer.TryParse(sFormatItem, nCount) Then
                            sFracFormat = (New String("0"c, nCount))
                        End If
                    End If
                Next

                sReturn = String.Format("{0:" & sIntFormat & "." & sFracFormat & "}", dInput)
            ElseIf aFormat.Length = 1 Then
                If sFormat.StartsWith("F") Then
                    sReturn = dInput.ToString(sFormat)
                ElseIf sFormat.StartsWith("I") Then
                    'Remove  Integer Format 
                    sFormat = sFormat.Replace("I", "")
                    'String to Integer
                    If Integer.TryParse(sFormat, nCount) Then
                        'Number of digits +Digits Allowed  sIntFormat 
                        sIntFormat = (New String("0"c, nCount))
                        'Integer zeros format 
                        sReturn = String.Format("{0:" & sIntFormat & "}", dInput)
                    End If
                End If
            End If
        End If

        Return sReturn
    End Function
#End Region
#End Region
#End Region
End Class
