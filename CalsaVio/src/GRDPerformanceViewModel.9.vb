' Produces and maintains the slash-separated FLOConfig string that holds a model's property
' values, plus a comma-separated form of the generic options. GetFLOConfigString walks a
' slash-separated list of property names through GetProperty, so each output position matches the
' same position in the definition. The upgrade routine uses the same layout, read from the model's
' FLOConfigDefinition in ModelsTable through the two lookup helpers, to rewrite a stored row's
' FLOConfig from an older config version. It then writes the results to both the GRDMasterSchedule
' table and the in-memory DataRow. Generic options are flattened into key,value pairs and restored
' from them.
Imports System.Windows
Imports GalaSoft.MvvmLight.Ioc
Imports Microsoft.VisualBasic.CompilerServices
Imports SpreadsheetGear

Imports CalsaVio.RelayCommand
Imports System.Windows.Forms
Imports NCalc

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase

#Region "Functions"

    Public Function GetProperty(sProperty As String) As String
        'Written to be used by export schedules that can have property names in
        'ImportWizardHelper
        If String.IsNullOrEmpty(sProperty) Then Return String.Empty
        ' Matching uses the upper-cased name, so "faceSize" and "FACESIZE" both match; an unknown
        ' name gives an empty string, not an error.
        Select Case sProperty.ToUpper
            Case "FLOMODEL"
                Return FloModel
            Case "ACTIVELENGTH"
                Return ActiveLength
            Case "ATTPLENUM"
                Return AttPlenum
            Case "CEILINGTYPE"
                Return CeilingType
            Case "COREPATTERN"
                Return CorePattern
            Case "DEFLANGLECORE"
                Return DeflAngleCore
            Case "DEFLANGLELVR"
                Return DeflAngleLvr
            Case "DEFLTYPE"
                Return DeflType
            Case "DRUMLVRSIZE"
                Return DrumLvrSize
            Case "DUCTSIZE"
                Return DuctSize
            Case "EXTRAINPUTPARAM1"
                Return ExtraInputParam1
            Case "FACEPATTERN"
                Return FacePattern
            Case "FACESIZE"
                Return FaceSize
            Case "HASPRDEFLECTOR"
                ' The Boolean flags come back as the text CStr produces, "True" or "False".
                Return CStr(HasPrDeflector)
            Case "HASOBDAMPER"
                Return CStr(HasOBDamper)
            Case "HASTRV"
                Return CStr(HasTRV)
            Case "HEIGHT"
                Return Height
            Case "INLETDIAMETER"
                Return InletDiameter
            Case "JETTYPE"
                Return JetType
            Case "LOADEDAPPLICATION"
                Return LoadedApplication
            Case "LVRSPACING"
                Return LvrSpacing
            Case "MESH"
                Return Mesh
            Case "MOUNTHEIGHT"
                Return MountHeight
            Case "OUTLETTYPE"
                Return OutletType
            Case "PLENINLETSIZE"
                Return PlenInletSize
            Case "SLOTWIDTH"
                Return SlotWidth
            Case "SLOTNUMBER"
                Return SlotNumber
            Case "SLOTSDIR1"
                Return SlotsDir1
            Case "SLOTSDIR2"
                Return SlotsDir2
            Case "TEMPDIFF"
                Return TempDiff
            Case "WIDTH"
                Return Width
            Case "UNITSIZE"
                Return UnitSize
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Unknown names still add an empty segment, so positions stay aligned with the definition; for
    ''' example "FloModel/Bogus/FaceSize" gives "&lt;model&gt;//&lt;face size&gt;".
    ''' </summary>
    Public Function GetFLOConfigString(sFLOConfigDefinition As String) As String
        Dim sFLOConfig As String = ""
        Dim aConfigProperties As String()
        aConfigProperties = sFLOConfigDefinition.Split("/"c)
        Dim bFirstPass As Boolean = True
        For i = 0 To aConfigProperties.Length - 1
            ' The separator goes before every element except the first, so the output has as many
            ' segments as the definition.
            If Not bFirstPass Then
                sFLOConfig &= "/"
            End If
            bFirstPass = False
            sFLOConfig &= GetProperty(aConfigProperties(i))
        Next
        Return sFLOConfig
    End Function


#Region "Config Update"

    ''' <summary>
    ''' Changes are written only when the saved version is older than the current one;
    ''' model-specific rewrites apply only to the step from 1.0 to 1.1.
    ''' </summary>
    Private Sub UpdateFloConfigToCurrentVersion(dr As DataRow, dCurrentConfig As Double, dSavedConfig As Double)
        ' changed decimal to double - this would have a negative result 
        '   when comparing 2 versions of doubles - ie 1.2 < 1.1
        ' modified, added "all lower versions" rules using the Select Case
        Dim bChanged As Boolean = False
        Dim bCV As Boolean = False
        Dim sSplitToken As String = "/" ' Copied from ExportInterplate ExtractFloConfigString
        ' A missing FLOConfig becomes an empty string, which Split turns into a one-element array.
        Dim saFLOConfig() As String = Globals.SafeGet(dr.Item("FLOConfig"), "").Split(CChar(sSplitToken))
        Dim iID As Integer = Globals.SafeGetInt(dr.Item("ID"), 0)
        If saFLOConfig Is Nothing OrElse saFLOConfig.Length = 0 Then Exit Sub
        If dSavedConfig < dCurrentConfig Then
            ' added for lower versions of FloConfig
            If dSavedConfig = 1.0 And dCurrentConfig = 1.1 Then
                ' The first segment holds the model name, and that name decides which rewrite
                ' applies.
                Select Case saFLOConfig(0)
                    ' These model families are renamed through the model manager, which also
                    ' receives the row's UnitApplication.
                    Case "AL", "AL-C", "AL-S"
                        ' change Models
                        saFLOConfig(0) = Globals.MyModelManager.GetFloModelFromZenrodorModel(saFLOConfig(0), Globals.SafeGet(dr.Item("UnitApplication"), ""))
                        bChanged = True
                    Case "TL", "TL-C", "TL-S"
                        ' change Models
                        saFLOConfig(0) = Globals.MyModelManager.GetFloModelFromZenrodorModel(saFLOConfig(0), Globals.SafeGet(dr.Item("UnitApplication"), ""))
                        bChanged = True
                    Case "SV432"
                        ' change Models
                        saFLOConfig(0) = Globals.MyModelManager.GetFloModelFromZenrodorModel(saFLOConfig(0), Globals.SafeGet(dr.Item("UnitApplication"), ""))
                        bChanged = True
                    Case "HD30", "HD35"
                        ' change Core angle 45 to 40
                        Dim iCore As Integer = GetFloConfigIndex(saFLOConfig(0), "DeflAngleCore")
                        If iCore > -1 AndAlso saFLOConfig(iCore) = "45" Then
                            saFLOConfig(iCore) = "40"
                            bChanged = True
                        End If
                    Case "DJ1", "DJ2", "DJ3", "DJ4", "DJC"
                        Dim iCorePattern As Integer = GetFloConfigIndex(saFLOConfig(0), "CorePattern")
                        ' The definition's segment count sets the size of the new array, so a
                        ' config saved with fewer segments is extended.
                        Dim iLen As Integer = GetFloConfigstringLength(saFLOConfig(0))
                        If iLen > 0 Then
                            ' Slots past the old length stay Nothing, and String.Join writes them
                            ' as empty segments; for example, 5 old values and a 6-segment
                            ' definition give 6 slots with "JT" at the CorePattern index.
                            Dim saNewFLOConfig(iLen - 1) As String
                            For iOld As Integer = 0 To saFLOConfig.Length - 1
                                saNewFLOConfig(iOld) = saFLOConfig(iOld)
                            Next
                            saNewFLOConfig(iCorePattern) = "JT"
                            saFLOConfig = saNewFLOConfig
                            bChanged = True
                        End If
                End Select
            End If

            ' The version is stamped whenever the saved version is older, even if no segment was
            ' rewritten.
            bCV = True
        End If
        If bCV Then
            ' The version is kept in the table row with this ID, in the DataRow and in
            ' SavedConfigVersion.
            UpdateDblColumnValue("GRDMasterSchedule", "ConfigVersion", ConfigVersion, iID)
            dr.Item("ConfigVersion") = dCurrentConfig
            ' set schedule global from dr? Bug Fix
            SavedConfigVersion = dCurrentConfig
        End If
        If bChanged Then
            ' Rejoining with the same "/" keeps the segment layout that Split read.
            Dim sFloconfig As String = String.Join(sSplitToken, saFLOConfig)
            UpdateTextColumnValue("GRDMasterSchedule", "FLOConfig", sFloconfig, iID)
            dr.Item("FLOConfig") = sFloconfig
        End If
    End Sub

    Private Function GetFloConfigIndex(FloModel As String, FloProperty As String) As Integer
        ' find the index of a FloProperty in the FLOConfig for the given FloModel, if not found returns -1
        Dim i As Integer = -1
        ' retrieve FLOConfigDefinition for FloModel, 
        Dim sFilter As String = String.Format("[FloModel] = '{0}'", FloModel)
        ' The model name goes straight into the filter expression, so the lookup returns only a
        ' row whose FloModel matches exactly.
        Dim drFound As DataRow = UtilityFunctions.SafeGetRow(ModelsTable, sFilter)
        If drFound IsNot Nothing AndAlso Not String.IsNullOrEmpty(FloProperty) Then
            Dim s As String()
            ' Both the definition and the property are upper-cased, so the match ignores case; for
            ' example, "DeflAngleCore" in "FloModel/FaceSize/DeflAngleCore" gives 2.
            s = Globals.SafeGet(drFound.Item("FLOConfigDefinition"), "").ToUpper.Split("/"c)
            Dim sProp As String = FloProperty.ToUpper
            For sub_i = 0 To s.Length - 1
                ' The first match wins if a name appears twice.
                If s(sub_i) = sProp Then
                    i = sub_i
                    Exit For
                End If
            Next
        End If
        Return i
    End Function


    ''' <summary>
    ''' Returns -1 when the model has no row; an empty definition still counts as 1 segment because
    ''' Split returns one element.
    ''' </summary>
    Private Function GetFloConfigstringLength(FloModel As Object) As Integer
        Dim iLen As Integer = -1
        Dim sFilter As String = String.Format("[FloModel] = '{0}'", FloModel)
        Dim drFound As DataRow = UtilityFunctions.SafeGetRow(ModelsTable, sFilter)
        If drFound IsNot Nothing Then
            Dim s As String()
            s = Globals.SafeGet(drFound.Item("FLOConfigDefinition"), "").ToUpper.Split("/"c)
            If s IsNot Nothing Then
                iLen = s.Length
            End If
        End If
        Return iLen
    End Function


#End Region

#End Region

    Private Function GetSelectedGenericOptions() As String

        ' The function name serves as the accumulator; an empty dictionary returns "".
        GetSelectedGenericOptions = ""
        For Each sOption In GenericOptions.Keys
            If GetSelectedGenericOptions <> "" Then GetSelectedGenericOptions += ","
            ' Each entry adds a key and its value, so keys A=1 and B=2 give "A,1,B,2"; keys and
            ' values must contain no commas for SetSelectedGenericOptions to read the pairs back.
            GetSelectedGenericOptions = GetSelectedGenericOptions & sOption & "," & GenericOptions(sOption)
        Next

    End Function

    Private Sub SetSelectedGenericOptions(sSelectedOptions As String)

        Dim sOptions = sSelectedOptions.Split(","c)
        ' Keys sit at even indices and values follow them; keys not already in GenericOptions are
        ' skipped, and nothing new is added.
        For i = 0 To UBound(sOptions) Step 2
            If GenericOptions.ContainsKey(sOptions(i)) Then
                ' A trailing key with no value is ignored; for example, "A,1,B" sets A to 1 and
                ' leaves B unchanged.
                If i + 1 <= UBound(sOptions) Then
                    GenericOptions(sOptions(i)) = sOptions(i + 1)
                End If
            End If
            ' The change notification is raised once per pair, not once per call.
            RaisePropertyChanged("GenericOptions")
        Next

    End Sub

End Class 'GRDPerformanceViewModel
