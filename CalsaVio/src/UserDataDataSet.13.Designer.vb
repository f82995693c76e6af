Option Strict Off
Option Explicit On

Partial Public Class UserDataDataSet
    
    Partial Public Class AttenuationProfilesRow
        Inherits Global.System.Data.DataRow
        
        Private tableAttenuationProfiles As AttenuationProfilesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAttenuationProfiles = CType(Me.Table,AttenuationProfilesDataTable)
        End Sub
    End Class
    
    Partial Public Class ProjectsRow
        Inherits Global.System.Data.DataRow
        
        Private tableProjects As ProjectsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableProjects = CType(Me.Table,ProjectsDataTable)
        End Sub
    End Class
    
    Partial Public Class ProjectsDefaultRow
        Inherits Global.System.Data.DataRow
        
        Private tableProjectsDefault As ProjectsDefaultDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableProjectsDefault = CType(Me.Table,ProjectsDefaultDataTable)
        End Sub
    End Class
    
    Partial Public Class TUMasterScheduleRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTUMasterSchedule = CType(Me.Table,TUMasterScheduleDataTable)
        End Sub
    End Class
    
    Partial Public Class GRDMasterScheduleRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGRDMasterSchedule = CType(Me.Table,GRDMasterScheduleDataTable)
        End Sub
    End Class
    
    Partial Public Class SLMasterScheduleRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSLMasterSchedule = CType(Me.Table,SLMasterScheduleDataTable)
        End Sub
    End Class
    
    Partial Public Class UserDefinedSchedulesRow
        Inherits Global.System.Data.DataRow
        
        Private tableUserDefinedSchedules As UserDefinedSchedulesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableUserDefinedSchedules = CType(Me.Table,UserDefinedSchedulesDataTable)
        End Sub
    End Class
    
End Class
