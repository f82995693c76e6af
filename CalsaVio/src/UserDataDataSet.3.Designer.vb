Partial Public Class UserDataDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ProjectsDefaultDataTable
        Inherits Global.System.Data.TypedTableBase(Of ProjectsDefaultRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnProjectID = New Global.System.Data.DataColumn("ProjectID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProjectID)
            Me.columnTemplateName = New Global.System.Data.DataColumn("TemplateName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTemplateName)
            Me.columnIsMetric = New Global.System.Data.DataColumn("IsMetric", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsMetric)
            Me.columnAHRI_SoundStd = New Global.System.Data.DataColumn("AHRI_SoundStd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAHRI_SoundStd)
            Me.columnAttenuationProfileID = New Global.System.Data.DataColumn("AttenuationProfileID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAttenuationProfileID)
            Me.columnAltitude = New Global.System.Data.DataColumn("Altitude", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAltitude)
            Me.columnSSPW = New Global.System.Data.DataColumn("SSPW", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSSPW)
            Me.columnSSPS = New Global.System.Data.DataColumn("SSPS", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSSPS)
            Me.columnHeatingLoad = New Global.System.Data.DataColumn("HeatingLoad", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeatingLoad)
            Me.columnCoolingLoad = New Global.System.Data.DataColumn("CoolingLoad", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCoolingLoad)
            Me.columnColdAirTemp = New Global.System.Data.DataColumn("ColdAirTemp", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColdAirTemp)
            Me.columnHotAirTemp = New Global.System.Data.DataColumn("HotAirTemp", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHotAirTemp)
            Me.columnReturnAirTemp = New Global.System.Data.DataColumn("ReturnAirTemp", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReturnAirTemp)
            Me.columnThrowH = New Global.System.Data.DataColumn("ThrowH", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrowH)
            Me.columnThrowM = New Global.System.Data.DataColumn("ThrowM", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrowM)
            Me.columnThrowL = New Global.System.Data.DataColumn("ThrowL", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThrowL)
            Me.columnInletStatic = New Global.System.Data.DataColumn("InletStatic", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInletStatic)
            Me.columnDownstreamStatic = New Global.System.Data.DataColumn("DownstreamStatic", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDownstreamStatic)
            Me.columnMinColdPrimary = New Global.System.Data.DataColumn("MinColdPrimary", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinColdPrimary)
            Me.columnMinHotPrimary = New Global.System.Data.DataColumn("MinHotPrimary", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMinHotPrimary)
            Me.columnColdPrimaryReheat = New Global.System.Data.DataColumn("ColdPrimaryReheat", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColdPrimaryReheat)
            Me.columnSeriesFan = New Global.System.Data.DataColumn("SeriesFan", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeriesFan)
            Me.columnParallelFan = New Global.System.Data.DataColumn("ParallelFan", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParallelFan)
            Me.columnRoomAtt2 = New Global.System.Data.DataColumn("RoomAtt2", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRoomAtt2)
            Me.columnRoomAtt3 = New Global.System.Data.DataColumn("RoomAtt3", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRoomAtt3)
            Me.columnRoomAtt4 = New Global.System.Data.DataColumn("RoomAtt4", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRoomAtt4)
            Me.columnRoomAtt5 = New Global.System.Data.DataColumn("RoomAtt5", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRoomAtt5)
            Me.columnRoomAtt6 = New Global.System.Data.DataColumn("RoomAtt6", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRoomAtt6)
            Me.columnRoomAtt7 = New Global.System.Data.DataColumn("RoomAtt7", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRoomAtt7)
            Me.columnHWCMethod = New Global.System.Data.DataColumn("HWCMethod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHWCMethod)
            Me.columnMaxFluidFlow = New Global.System.Data.DataColumn("MaxFluidFlow", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxFluidFlow)
            Me.columnMaxFluidPD = New Global.System.Data.DataColumn("MaxFluidPD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaxFluidPD)
            Me.columnEFT = New Global.System.Data.DataColumn("EFT", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEFT)
            Me.columnDefaultFluidType = New Global.System.Data.DataColumn("DefaultFluidType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDefaultFluidType)
            Me.columnPctGlycol = New Global.System.Data.DataColumn("PctGlycol", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPctGlycol)
            Me.columnRowCalcTimeLimit = New Global.System.Data.DataColumn("RowCalcTimeLimit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRowCalcTimeLimit)
            Me.columnCCMethod = New Global.System.Data.DataColumn("CCMethod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCMethod)
            Me.columnCC_MaxFluidFlow = New Global.System.Data.DataColumn("CC_MaxFluidFlow", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCC_MaxFluidFlow)
            Me.columnCC_MaxFluidPD = New Global.System.Data.DataColumn("CC_MaxFluidPD", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCC_MaxFluidPD)
            Me.columnCC_EFT = New Global.System.Data.DataColumn("CC_EFT", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCC_EFT)
            Me.columnCC_FluidType = New Global.System.Data.DataColumn("CC_FluidType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCC_FluidType)
            Me.columnCC_PctGlycol = New Global.System.Data.DataColumn("CC_PctGlycol", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCC_PctGlycol)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AutoIncrement = true
            Me.columnID.AutoIncrementSeed = -1
            Me.columnID.AutoIncrementStep = -1
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnTemplateName.MaxLength = 255
            Me.columnAHRI_SoundStd.MaxLength = 255
            Me.columnHWCMethod.MaxLength = 255
            Me.columnDefaultFluidType.MaxLength = 255
            Me.columnCCMethod.MaxLength = 255
            Me.columnCC_FluidType.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewProjectsDefaultRow() As ProjectsDefaultRow
            Return CType(Me.NewRow,ProjectsDefaultRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ProjectsDefaultRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ProjectsDefaultRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ProjectsDefaultRowChangedEvent) Is Nothing) Then
                RaiseEvent ProjectsDefaultRowChanged(Me, New ProjectsDefaultRowChangeEvent(CType(e.Row,ProjectsDefaultRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ProjectsDefaultRowChangingEvent) Is Nothing) Then
                RaiseEvent ProjectsDefaultRowChanging(Me, New ProjectsDefaultRowChangeEvent(CType(e.Row,ProjectsDefaultRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ProjectsDefaultRowDeletedEvent) Is Nothing) Then
                RaiseEvent ProjectsDefaultRowDeleted(Me, New ProjectsDefaultRowChangeEvent(CType(e.Row,ProjectsDefaultRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ProjectsDefaultRowDeletingEvent) Is Nothing) Then
                RaiseEvent ProjectsDefaultRowDeleting(Me, New ProjectsDefaultRowChangeEvent(CType(e.Row,ProjectsDefaultRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveProjectsDefaultRow(ByVal row As ProjectsDefaultRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As UserDataDataSet = New UserDataDataSet
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "ProjectsDefaultDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class TUMasterScheduleDataTable
        Inherits Global.System.Data.TypedTableBase(Of TUMasterScheduleRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnDeleteFlag As Global.System.Data.DataColumn
        
        Private columnProjectID As Global.System.Data.DataColumn
        
        Private columnProjectNumber As Global.System.Data.DataColumn
        
        Private columnConfigString As Global.System.Data.DataColumn
        
        Private columnConfigVersion As Global.System.Data.DataColumn
        
        Private columnDateAdded As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnFamilyCode As Global.System.Data.DataColumn
        
        Private columnFloModel As Global.System.Data.DataColumn
        
        Private columnImportFlag As Global.System.Data.DataColumn
        
        Private columnLineNumber As Global.System.Data.DataColumn
        
        Private columnLocation As Global.System.Data.DataColumn
        
        Private columnModelCode As Global.System.Data.DataColumn
        
        Private columnModelFamily As Global.System.Data.DataColumn
        
        Private columnProductClass As Global.System.Data.DataColumn
        
        Private columnQuantity As Global.System.Data.DataColumn
        
        Private columnTag As Global.System.Data.DataColumn
        
        Private columnAirFaceVel As Global.System.Data.DataColumn
        
        Private columnAmpsEDH As Global.System.Data.DataColumn
        
        Private columnApdWater As Global.System.Data.DataColumn
        
        Private columnAssyMinDeltaPs As Global.System.Data.DataColumn
        
        Private columnAssyTotalAmps As Global.System.Data.DataColumn
        
        Private columnCasingCode As Global.System.Data.DataColumn
        
        Private columnCasingHeight As Global.System.Data.DataColumn
        
        Private columnCasingLength As Global.System.Data.DataColumn
        
        Private columnCasingSize As Global.System.Data.DataColumn
        
        Private columnCasingWidth As Global.System.Data.DataColumn
        
        Private columnCCMethod As Global.System.Data.DataColumn
        
        Private columnCCapacity As Global.System.Data.DataColumn
        
        Private columnCCAirFaceVel As Global.System.Data.DataColumn
        
        Private columnCCAPD As Global.System.Data.DataColumn
        
        Private columnCCConnDia As Global.System.Data.DataColumn
        
        Private columnCCConnSide As Global.System.Data.DataColumn
        
        Private columnCCEATWB As Global.System.Data.DataColumn
        
        Private columnCCEFT As Global.System.Data.DataColumn
        
        Private columnCCFluidTubeVel As Global.System.Data.DataColumn
        
        Private columnCCFluidType As Global.System.Data.DataColumn
        
        Private columnCCLAT As Global.System.Data.DataColumn
        
        Private columnCCLFT As Global.System.Data.DataColumn
        
        Private columnCCNbrCircuits As Global.System.Data.DataColumn
        
        Private columnCCNbrRows As Global.System.Data.DataColumn
        
        Private columnCCPctGlycol As Global.System.Data.DataColumn
        
        Private columnCCWaterflow As Global.System.Data.DataColumn
        
        Private columnCCWPD As Global.System.Data.DataColumn
        
        Private columnCircWater As Global.System.Data.DataColumn
        
        Private columnCoilEAT As Global.System.Data.DataColumn
        
        Private columnConnDiaWater As Global.System.Data.DataColumn
        
        Private columnConnSideWater As Global.System.Data.DataColumn
        
        Private columnControlSide As Global.System.Data.DataColumn
        
        Private columnControlType As Global.System.Data.DataColumn
        
        Private columnDewpoint As Global.System.Data.DataColumn
        
        Private columnDischargeFanLpLevels As Global.System.Data.DataColumn
        
        Private columnDischargeFanLwLevels As Global.System.Data.DataColumn
        
        Private columnDischargeFanNC As Global.System.Data.DataColumn
        
        Private columnDischargeLpLevels As Global.System.Data.DataColumn
        
        Private columnDischargeLwLevels As Global.System.Data.DataColumn
        
        Private columnDischargeNC As Global.System.Data.DataColumn
        
        Private columnDischargePriLpLevels As Global.System.Data.DataColumn
        
        Private columnDischargePriLwLevels As Global.System.Data.DataColumn
        
        Private columnDischargePriNC As Global.System.Data.DataColumn
        
        Private columnDischDuctHeight As Global.System.Data.DataColumn
        
        Private columnDischDuctWidth As Global.System.Data.DataColumn
        
        Private columnDownStPress As Global.System.Data.DataColumn
        
        Private columnECMethod As Global.System.Data.DataColumn
        
        Private columnEwtWater As Global.System.Data.DataColumn
        
        Private columnFaceVelEDH As Global.System.Data.DataColumn
        
        Private columnFanAirflow As Global.System.Data.DataColumn
        
        Private columnFanMotorVolts As Global.System.Data.DataColumn
        
        Private columnFilterType As Global.System.Data.DataColumn
        
        Private columnFLA As Global.System.Data.DataColumn
        
        Private columnFluidTubeVel As Global.System.Data.DataColumn
        
        Private columnFluidTypeWater As Global.System.Data.DataColumn
        
        Private columnGenericOptions As Global.System.Data.DataColumn
        
        Private columnGlycolWater As Global.System.Data.DataColumn
        
        Private columnGpmWater As Global.System.Data.DataColumn
        
        Private columnHeaterType As Global.System.Data.DataColumn
        
        Private columnHotSideDuct As Global.System.Data.DataColumn
        
        Private columnHWCMethod As Global.System.Data.DataColumn
        
        Private columnInletSize As Global.System.Data.DataColumn
        
        Private columnInletSizeCold As Global.System.Data.DataColumn
        
        Private columnInletSizeHot As Global.System.Data.DataColumn
        
        Private columnInletStPress As Global.System.Data.DataColumn
        
        Private columnKwEDH As Global.System.Data.DataColumn
        
        Private columnLAT As Global.System.Data.DataColumn
        
        Private columnLwtWater As Global.System.Data.DataColumn
        
        Private columnMaxAirflow As Global.System.Data.DataColumn
        
        Private columnMaxAirflowHot As Global.System.Data.DataColumn
        
        Private columnMaxdpSignalCold As Global.System.Data.DataColumn
        
        Private columnMaxdpSignalHot As Global.System.Data.DataColumn
        
        Private columnMaxdpSignalTot As Global.System.Data.DataColumn
        
        Private columnMBHWater As Global.System.Data.DataColumn
        
        Private columnMCA As Global.System.Data.DataColumn
        
        Private columnMinAirflow As Global.System.Data.DataColumn
        
        Private columnMinAirflowHot As Global.System.Data.DataColumn
        
        Private columnMindpSignalCold As Global.System.Data.DataColumn
        
        Private columnMindpSignalHot As Global.System.Data.DataColumn
        
        Private columnMindpSignalTot As Global.System.Data.DataColumn
        
        Private columnMinMix As Global.System.Data.DataColumn
        
        Private columnMinOperPs As Global.System.Data.DataColumn
        
        Private columnMinOperPt As Global.System.Data.DataColumn
        
        Private columnMinOpPressCold As Global.System.Data.DataColumn
        
        Private columnMinOpPressHot As Global.System.Data.DataColumn
        
        Private columnMOP As Global.System.Data.DataColumn
        
        Private columnMotorHP As Global.System.Data.DataColumn
        
        Private columnPhaseEDH As Global.System.Data.DataColumn
        
        Private columnPrimaryEAT As Global.System.Data.DataColumn
        
        Private columnPrimaryEATHot As Global.System.Data.DataColumn
        
        Private columnRadiatedFanLpLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedFanLwLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedFanNC As Global.System.Data.DataColumn
        
        Private columnRadiatedLpLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedLwLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedNC As Global.System.Data.DataColumn
        
        Private columnRadiatedPriFanLpLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedPriFanLwLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedPriFanNC As Global.System.Data.DataColumn
        
        Private columnRadiatedPriLpLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedPriLwLevels As Global.System.Data.DataColumn
        
        Private columnRadiatedPriNC As Global.System.Data.DataColumn
        
        Private columnReheatAirflow As Global.System.Data.DataColumn
        
        Private columnRelHumidity As Global.System.Data.DataColumn
        
        Private columnReturnEAT As Global.System.Data.DataColumn
        
        Private columnRowsWater As Global.System.Data.DataColumn
        
        Private columnSelectedLining As Global.System.Data.DataColumn
        
        Private columnSensorCold As Global.System.Data.DataColumn
        
        Private columnSensorHot As Global.System.Data.DataColumn
        
        Private columnSensorTotal As Global.System.Data.DataColumn
        
        Private columnSoundProfile As Global.System.Data.DataColumn
        
        Private columnSpaceFanSoundLevels As Global.System.Data.DataColumn
        
        Private columnSpacePriSoundLevels As Global.System.Data.DataColumn
        
        Private columnSpaceSoundLevels As Global.System.Data.DataColumn
        
        Private columnStepsEDH As Global.System.Data.DataColumn
        
        Private columnUnitSize As Global.System.Data.DataColumn
        
        Private columnVoltsEDH As Global.System.Data.DataColumn
        
        Private columnWeight As Global.System.Data.DataColumn
        
        Private columnWpdWater As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "TUMasterSchedule"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DeleteFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeleteFlag
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ProjectIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProjectID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ProjectNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProjectNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ConfigStringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConfigString
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ConfigVersionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConfigVersion
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DateAddedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDateAdded
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FamilyCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFamilyCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FloModelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFloModel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ImportFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImportFlag
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property LineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLineNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property LocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ModelCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnModelCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ModelFamilyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnModelFamily
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ProductClassColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductClass
            End Get
        End Property
        
    End Class
    
End Class
