Namespace UserDataDataSetTableAdapters
    
    Partial Public Class SLMasterScheduleTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overridable Overloads Function Insert( _
                    ByVal DeleteFlag As Boolean,  _
                    ByVal ProjectID As Global.System.Nullable(Of Integer),  _
                    ByVal ProjectNumber As String,  _
                    ByVal ConfigString As String,  _
                    ByVal ConfigVersion As Global.System.Nullable(Of Double),  _
                    ByVal DateAdded As Global.System.Nullable(Of Date),  _
                    ByVal DateChanged As Global.System.Nullable(Of Date),  _
                    ByVal Description As String,  _
                    ByVal FamilyCode As String,  _
                    ByVal FloModel As String,  _
                    ByVal ImportFlag As Boolean,  _
                    ByVal LineNumber As Global.System.Nullable(Of Integer),  _
                    ByVal Location As String,  _
                    ByVal ModelCode As String,  _
                    ByVal ModelFamily As String,  _
                    ByVal ProductClass As String,  _
                    ByVal Quantity As Global.System.Nullable(Of Integer),  _
                    ByVal Tag As String,  _
                    ByVal Airflow As String,  _
                    ByVal AirPattern As String,  _
                    ByVal Capacity As String,  _
                    ByVal CeilingType As String,  _
                    ByVal CorePattern As String,  _
                    ByVal CoreVelocity As String,  _
                    ByVal Dba As String,  _
                    ByVal DeflAngleCore As String,  _
                    ByVal DeflAngleLvr As String,  _
                    ByVal DuctSize As String,  _
                    ByVal DuctVelocity As String,  _
                    ByVal FaceSize As String,  _
                    ByVal FLOConfig As String,  _
                    ByVal FlowDirection As String,  _
                    ByVal GenericOptions As String,  _
                    ByVal Height As String,  _
                    ByVal ILossOB1 As String,  _
                    ByVal ILossOB2 As String,  _
                    ByVal ILossOB3 As String,  _
                    ByVal ILossOB4 As String,  _
                    ByVal ILossOB5 As String,  _
                    ByVal ILossOB6 As String,  _
                    ByVal ILossOB7 As String,  _
                    ByVal ILossOB8 As String,  _
                    ByVal ILossAll As String,  _
                    ByVal InletDiameter As String,  _
                    ByVal Length1 As String,  _
                    ByVal Length2 As String,  _
                    ByVal ModelType As String,  _
                    ByVal MountHeight As String,  _
                    ByVal PlenInletSize As String,  _
                    ByVal Ps As String,  _
                    ByVal Pt As String,  _
                    ByVal Pv As String,  _
                    ByVal SelfNoiseOB1 As String,  _
                    ByVal SelfNoiseOB2 As String,  _
                    ByVal SelfNoiseOB3 As String,  _
                    ByVal SelfNoiseOB4 As String,  _
                    ByVal SelfNoiseOB5 As String,  _
                    ByVal SelfNoiseOB6 As String,  _
                    ByVal SelfNoiseOB7 As String,  _
                    ByVal SelfNoiseOB8 As String,  _
                    ByVal SelfNoiseAll As String,  _
                    ByVal UnitApplication As String,  _
                    ByVal UnitQty As String,  _
                    ByVal Weight As Global.System.Nullable(Of Integer),  _
                    ByVal Width As String) As Integer
            Me.Adapter.InsertCommand.Parameters(0).Value = CType(DeleteFlag,Boolean)
            If (ProjectID.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(1).Value = CType(ProjectID.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(1).Value = Global.System.DBNull.Value
            End If
            If (ProjectNumber Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(ProjectNumber,String)
            End If
            If (ConfigString Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(ConfigString,String)
            End If
            If (ConfigVersion.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(ConfigVersion.Value,Double)
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
            End If
            If (DateAdded.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(DateAdded.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            End If
            If (DateChanged.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(DateChanged.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            End If
            If (Description Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(Description,String)
            End If
            If (FamilyCode Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(FamilyCode,String)
            End If
            If (FloModel Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(9).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(9).Value = CType(FloModel,String)
            End If
            Me.Adapter.InsertCommand.Parameters(10).Value = CType(ImportFlag,Boolean)
            If (LineNumber.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(11).Value = CType(LineNumber.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(11).Value = Global.System.DBNull.Value
            End If
            If (Location Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(12).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(12).Value = CType(Location,String)
            End If
            If (ModelCode Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(ModelCode,String)
            End If
            If (ModelFamily Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(ModelFamily,String)
            End If
            If (ProductClass Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(ProductClass,String)
            End If
            If (Quantity.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(Quantity.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            End If
            If (Tag Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(Tag,String)
            End If
            If (Airflow Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(Airflow,String)
            End If
            If (AirPattern Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(AirPattern,String)
            End If
            If (Capacity Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(Capacity,String)
            End If
            If (CeilingType Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(CeilingType,String)
            End If
            If (CorePattern Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(CorePattern,String)
            End If
            If (CoreVelocity Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(CoreVelocity,String)
            End If
            If (Dba Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(Dba,String)
            End If
            If (DeflAngleCore Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(DeflAngleCore,String)
            End If
            If (DeflAngleLvr Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(DeflAngleLvr,String)
            End If
            If (DuctSize Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(DuctSize,String)
            End If
            If (DuctVelocity Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(DuctVelocity,String)
            End If
            If (FaceSize Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(FaceSize,String)
            End If
            If (FLOConfig Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(FLOConfig,String)
            End If
            If (FlowDirection Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(FlowDirection,String)
            End If
            If (GenericOptions Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(GenericOptions,String)
            End If
            If (Height Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(Height,String)
            End If
            If (ILossOB1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(ILossOB1,String)
            End If
            If (ILossOB2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(ILossOB2,String)
            End If
            If (ILossOB3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(ILossOB3,String)
            End If
            If (ILossOB4 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(ILossOB4,String)
            End If
            If (ILossOB5 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(ILossOB5,String)
            End If
            If (ILossOB6 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(ILossOB6,String)
            End If
            If (ILossOB7 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(ILossOB7,String)
            End If
            If (ILossOB8 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(ILossOB8,String)
            End If
            If (ILossAll Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(ILossAll,String)
            End If
            If (InletDiameter Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(InletDiameter,String)
            End If
            If (Length1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(Length1,String)
            End If
            If (Length2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(Length2,String)
            End If
            If (ModelType Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(ModelType,String)
            End If
            If (MountHeight Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(47).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(MountHeight,String)
            End If
            If (PlenInletSize Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(48).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(48).Value = CType(PlenInletSize,String)
            End If
            If (Ps Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(49).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(49).Value = CType(Ps,String)
            End If
            If (Pt Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(50).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(50).Value = CType(Pt,String)
            End If
            If (Pv Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(51).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(51).Value = CType(Pv,String)
            End If
            If (SelfNoiseOB1 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(52).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(52).Value = CType(SelfNoiseOB1,String)
            End If
            If (SelfNoiseOB2 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(53).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(53).Value = CType(SelfNoiseOB2,String)
            End If
            If (SelfNoiseOB3 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(54).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(54).Value = CType(SelfNoiseOB3,String)
            End If
            If (SelfNoiseOB4 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(55).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(55).Value = CType(SelfNoiseOB4,String)
            End If
            If (SelfNoiseOB5 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(56).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(56).Value = CType(SelfNoiseOB5,String)
            End If
            If (SelfNoiseOB6 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(57).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(57).Value = CType(SelfNoiseOB6,String)
            End If
            If (SelfNoiseOB7 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(58).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(58).Value = CType(SelfNoiseOB7,String)
            End If
            If (SelfNoiseOB8 Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(59).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(59).Value = CType(SelfNoiseOB8,String)
            End If
            If (SelfNoiseAll Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(60).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(60).Value = CType(SelfNoiseAll,String)
            End If
            If (UnitApplication Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(61).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(61).Value = CType(UnitApplication,String)
            End If
            If (UnitQty Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(62).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(62).Value = CType(UnitQty,String)
            End If
            If (Weight.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(63).Value = CType(Weight.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(63).Value = Global.System.DBNull.Value
            End If
            If (Width Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(64).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(64).Value = CType(Width,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
            If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.InsertCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.InsertCommand.Connection.Close
                End If
            End Try
        End Function
    End Class
    
End Namespace
