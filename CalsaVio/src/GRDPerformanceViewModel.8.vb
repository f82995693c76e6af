' Maps configuration values, given as property-name and value pairs, onto the view model's
' properties. SetPropertiesFromFLOConfig splits a slash-delimited definition and a slash-delimited
' code and passes each name and value pair, in order, to SetProperty. SetProperty assigns the
' property and, for some names, also pushes the value into a bound combo box or text box when that
' control exists. SetBoundProperty works from a similar name list without touching any controls,
' and it stores any unrecognised name in GenericOptions.
Option Explicit On

Partial Public Class GRDPerformanceViewModel
    Inherits ViewModelBase

#Region "Data Fields"

#Region "UI Fields"

#End Region

#End Region

    'NOTE - Not all properties that are stored in the Database are listed below. Those products MAY need a specific property listed here. This method is just a catch all
    Protected Sub SetBoundProperty(ByVal sPropertyName As String, ByVal sPropertyValue As String)
        ' A null or empty name does nothing at all, while the value itself may be anything,
        ' including null.
        If Not String.IsNullOrEmpty(sPropertyName) Then

            ' Upper-casing the name makes matching case-insensitive, so "width", "Width" and
            ' "WIDTH" all reach the WIDTH case.
            Select Case sPropertyName.ToUpper
                Case "ACTIVELENGTH" : ActiveLength = sPropertyValue
                Case "ATTPLENUM" : AttPlenum = sPropertyValue
                Case "COREPATTERN" : CorePattern = sPropertyValue
                Case "CEILINGTYPE" : CeilingType = sPropertyValue
                Case "DEFLANGLECORE" : DeflAngleCore = sPropertyValue
                Case "DEFLANGLELVR" : DeflAngleLvr = sPropertyValue
                Case "DEFLTYPE" : DeflType = sPropertyValue
                Case "DRUMLVRSIZE" : DrumLvrSize = sPropertyValue
                Case "DUCTSIZE" : DuctSize = sPropertyValue
                Case "EXTRAINPUTPARAM1" : ExtraInputParam1 = sPropertyValue
                Case "FACEPATTERN" : FacePattern = sPropertyValue
                Case "FACESIZE" : FaceSize = sPropertyValue
                ' CBool accepts text such as "True", "False" or numbers, where "0" gives False.
                ' Any other text throws InvalidCastException, and because this method has no Try
                ' block, the exception goes back to the caller.
                Case "HASOBDAMPER" : HasOBDamper = CBool(sPropertyValue)
                Case "HASTRV" : HasTRV = CBool(sPropertyValue)
                Case "HASPRDEFLECTOR" : HasPrDeflector = CBool(sPropertyValue)
                Case "HEIGHT" : Height = sPropertyValue
                Case "INLETDIAMETER" : InletDiameter = sPropertyValue
                Case "JETTYPE" : JetType = sPropertyValue
                Case "LOADEDAPPLICATION" : LoadedApplication = sPropertyValue
                Case "LVRSPACING" : LvrSpacing = sPropertyValue
                Case "MESH" : Mesh = sPropertyValue
                Case "MOUNTHEIGHT" : MountHeight = sPropertyValue
                Case "OUTLETTYPE" : OutletType = sPropertyValue
                Case "PLENINLETSIZE" : PlenInletSize = sPropertyValue
                Case "SLOTWIDTH" : SlotWidth = sPropertyValue
                Case "SLOTNUMBER" : SlotNumber = sPropertyValue
                Case "SLOTSDIR1" : SlotsDir1 = sPropertyValue
                Case "SLOTSDIR2" : SlotsDir2 = sPropertyValue
                Case "TEMPDIFF" : TempDiff = sPropertyValue
                Case "WIDTH" : Width = sPropertyValue
                Case "UNITSIZE" : UnitSize = sPropertyValue
                Case Else

                    ' An unrecognised name is kept under the name exactly as passed, not
                    ' upper-cased. Only the first value for a name is stored, and later values for
                    ' the same key are ignored.
                    If Not GenericOptions.ContainsKey(sPropertyName) Then
                        GenericOptions.Add(sPropertyName, sPropertyValue)
                    End If

            End Select


        End If
    End Sub
    Public Sub SetPropertiesFromFLOConfig(ByVal sFLOConfigDefinition As String, ByVal sFLOConfig As String, ByVal dr As DataRow)
        'Different products must call it's VIEW independently -- Basically where all of thi
        'Split the Model Code by / character and the Model Definition. Should be same
        Dim EasySplit As String() = sFLOConfig.Split("/"c)
        ' The definition holds the property names and the code holds their values, position by
        ' position. For example, definition "FLOMODEL/WIDTH/HEIGHT" with code "X/24/12" sets
        ' FloModel to "X", Width to "24" and Height to "12".
        Dim EasySplitDef As String() = sFLOConfigDefinition.Split("/"c)

        ' If the two strings split into different numbers of segments, no property is set at all.
        If EasySplit.Length > 0 AndAlso EasySplit.Length = EasySplitDef.Length Then
            Dim iLenModelCode As Integer = EasySplit.Length - 1
            For i As Integer = 0 To iLenModelCode
                SetProperty(EasySplitDef(i), EasySplit(i))
            Next
        End If

    End Sub
    'If in any of the VIEW managers, we don't set the comboboxes and rather set it in the VM via the UI where there is no Selected Binding, you can set the combobox in the set method.
    Public Sub SetProperty(ByVal sProperty As String, ByVal sCode As String)

        If Not String.IsNullOrEmpty(sProperty) Then
            ' Any exception inside the Select, whether from CBool or from setting a control, is
            ' swallowed here. For example, HASTRV with the code "yes" leaves HasTRV unchanged and
            ' reports no error, and the remaining segments from SetPropertiesFromFLOConfig are
            ' still processed.
            Try

                Select Case sProperty.ToUpper
                    ' FLOMODEL is recognised only here and not in SetBoundProperty, where it would
                    ' fall into GenericOptions instead.
                    Case "FLOMODEL" : FloModel = sCode

                    Case "ACTIVELENGTH" : ActiveLength = sCode
                    Case "ATTPLENUM" : AttPlenum = sCode

                    Case "COREPATTERN" : CorePattern = sCode
                        ' The property is assigned before the control, so the view model holds the
                        ' value even when no combo box has been created yet.
                        If cboCorePattern IsNot Nothing Then
                            cboCorePattern.SelectedValue = sCode
                        End If

                    Case "CEILINGTYPE" : CeilingType = sCode
                        If cboCeilingType IsNot Nothing Then
                            cboCeilingType.SelectedValue = sCode
                        End If

                    Case "DEFLANGLECORE" : DeflAngleCore = sCode
                        If cboDeflAngleCore IsNot Nothing Then
                            cboDeflAngleCore.SelectedValue = sCode
                        End If

                    Case "DEFLANGLELVR" : DeflAngleLvr = sCode
                        If cboDeflAngleLvr IsNot Nothing Then
                            cboDeflAngleLvr.SelectedValue = sCode
                        End If

                    Case "DEFLTYPE" : DeflType = sCode

                    Case "DRUMLVRSIZE" : DrumLvrSize = sCode
                        If cboDrumLvrSize IsNot Nothing Then
                            cboDrumLvrSize.SelectedValue = sCode
                        End If

                    Case "DUCTSIZE" : DuctSize = sCode
                        If cboDuctSize IsNot Nothing Then
                            cboDuctSize.SelectedValue = sCode
                        End If

                    Case "EXTRAINPUTPARAM1" : ExtraInputParam1 = sCode
                    Case "FACEPATTERN" : FacePattern = sCode
                    Case "FACESIZE" : FaceSize = sCode

                    Case "HASPRDEFLECTOR" : HasPrDeflector = CBool(sCode)

                    ' An empty code leaves HasOBDamper as it was, instead of letting CBool("")
                    ' throw.
                    Case "HASOBDAMPER" : If Not String.IsNullOrEmpty(sCode) Then HasOBDamper = CBool(sCode)

                    Case "HASTRV" : HasTRV = CBool(sCode)

                    ' Height, InletDiameter, PlenInletSize and Width select their combo option
                    ' through SelectComboOptionByCode rather than by setting SelectedValue
                    ' directly.
                    Case "HEIGHT" : Height = sCode : SelectComboOptionByCode(cboHeight, sCode)

                    Case "INLETDIAMETER" : InletDiameter = sCode : SelectComboOptionByCode(cboInletDiameter, sCode)

                    Case "JETTYPE" : JetType = sCode

                    Case "LOADEDAPPLICATION" : LoadedApplication = sCode
                    Case "LVRSPACING" : LvrSpacing = sCode
                    Case "MESH" : Mesh = sCode

                    Case "MOUNTHEIGHT" : MountHeight = sCode

                    Case "OUTLETTYPE" : OutletType = sCode

                    Case "PLENINLETSIZE" : PlenInletSize = sCode : SelectComboOptionByCode(cboPlenumInletSize, sCode)

                    Case "SLOTWIDTH" : SlotWidth = sCode

                    Case "SLOTNUMBER" : SlotNumber = sCode
                        If cboSlotNumber IsNot Nothing Then
                            cboSlotNumber.SelectedValue = sCode
                        End If

                    Case "SLOTSDIR1" : SlotsDir1 = sCode
                        If cboSlotsDir1 IsNot Nothing Then
                            cboSlotsDir1.SelectedValue = sCode
                        End If

                    Case "SLOTSDIR2" : SlotsDir2 = sCode
                        ' SlotsDir2 is shown in a text box, so the code is written to its Text
                        ' instead of being selected in a combo box.
                        If txtSlotsDir2 IsNot Nothing Then
                            txtSlotsDir2.Text = (sCode)
                        End If

                    Case "TEMPDIFF" : TempDiff = sCode
                        If cboTempDifference IsNot Nothing Then
                            cboTempDifference.SelectedValue = sCode
                        End If

                    Case "WIDTH" : Width = sCode : SelectComboOptionByCode(cboWidth, sCode)

                    ' Like several other names here, UnitSize only sets the property, with no
                    ' control update.
                    Case "UNITSIZE" : UnitSize = sCode

                End Select
            Catch ex As Exception

            End Try

        End If
    End Sub
End Class
