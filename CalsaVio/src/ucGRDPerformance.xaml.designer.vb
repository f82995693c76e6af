<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucGRDPerformance
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector
    
    '''<summary>
    '''GRDPerformanceGrid name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents GRDPerformanceGrid As System.Windows.Controls.Grid
    
    '''<summary>
    '''ModelPanel name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents ModelPanel As System.Windows.Controls.StackPanel
    
    '''<summary>
    '''btnCalculate name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents btnCalculate As System.Windows.Controls.Button
    
    '''<summary>
    '''btnSave name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents btnSave As System.Windows.Controls.Button
    
    '''<summary>
    '''UnitConfigSP name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents UnitConfigSP As System.Windows.Controls.ContentControl
    
    '''<summary>
    '''txtMinCFM name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtMinCFM As System.Windows.Controls.TextBox
    
    '''<summary>
    '''txtMaxCFM name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents txtMaxCFM As System.Windows.Controls.TextBox
    
    '''<summary>
    '''cboCFMIncrement name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents cboCFMIncrement As System.Windows.Controls.ComboBox
    
    '''<summary>
    '''cboADPIInstallation name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents cboADPIInstallation As System.Windows.Controls.ComboBox
    
    '''<summary>
    '''GRDOutputDataGrid name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents GRDOutputDataGrid As System.Windows.Controls.DataGrid
    
    '''<summary>
    '''AirflowColumn name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents AirflowColumn As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''NeckVelocityColumn name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents NeckVelocityColumn As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''CoreVelocityColumn name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents CoreVelocityColumn As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''PvColumn name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents PvColumn As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''PsColumn name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents PsColumn As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''PtColumn name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents PtColumn As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw1AllCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw1AllCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw1HCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw1HCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw1MCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw1MCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw1LCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw1LCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw2AllCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw2AllCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw2HCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw2HCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw2MCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw2MCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw2LCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw2LCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw3HCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw3HCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw3MCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw3MCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw3LCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw3LCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw4HCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw4HCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw4MCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw4MCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''Throw4LCol name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents Throw4LCol As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''NCColumn name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents NCColumn As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''ADPICool1Display name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents ADPICool1Display As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''ADPIHeat1Display name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents ADPIHeat1Display As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''TLRatio1 name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents TLRatio1 As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''ADPICool2Display name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents ADPICool2Display As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''ADPIHeat2Display name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents ADPIHeat2Display As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''TLRatio2 name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents TLRatio2 As System.Windows.Controls.DataGridTextColumn
    
    '''<summary>
    '''btnChartPopup name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents btnChartPopup As System.Windows.Controls.Button
    
    '''<summary>
    '''ChartPopup name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents ChartPopup As System.Windows.Controls.Primitives.Popup
    
    '''<summary>
    '''chkOpenScheduleMenu name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents chkOpenScheduleMenu As System.Windows.Controls.CheckBox
    
    '''<summary>
    '''ScheduleContentControl name field.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Friend WithEvents ScheduleContentControl As System.Windows.Controls.ContentControl
    
    Private _contentLoaded As Boolean
    
    '''<summary>
    '''InitializeComponent
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")>  _
    Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = true
        Dim resourceLocater As System.Uri = New System.Uri("/WelveVia;component/view/ucgrdperformance.xaml", System.UriKind.Relative)
        System.Windows.Application.LoadComponent(Me, resourceLocater)
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")>  _
    Friend Function _CreateDelegate(ByVal delegateType As System.Type, ByVal handler As String) As System.Delegate
        Return System.Delegate.CreateDelegate(delegateType, Me, handler)
    End Function
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never),  _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Design", "CA1033:InterfaceMethodsShouldBeCallableByChildTypes"),  _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Maintainability", "CA1502:AvoidExcessiveComplexity"),  _
     System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1800:DoNotCastUnnecessarily")>  _
    Sub System_Windows_Markup_IComponentConnector_Connect(ByVal connectionId As Integer, ByVal target As Object) Implements System.Windows.Markup.IComponentConnector.Connect
        If (connectionId = 1) Then
            Me.GRDPerformanceGrid = CType(target,System.Windows.Controls.Grid)
            Return
        End If
        If (connectionId = 2) Then
            Me.ModelPanel = CType(target,System.Windows.Controls.StackPanel)
            Return
        End If
        If (connectionId = 3) Then
            Me.btnCalculate = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 4) Then
            Me.btnSave = CType(target,System.Windows.Controls.Button)
            Return
        End If
        If (connectionId = 5) Then
            Me.UnitConfigSP = CType(target,System.Windows.Controls.ContentControl)
            Return
        End If
        If (connectionId = 6) Then
            Me.txtMinCFM = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 7) Then
            Me.txtMaxCFM = CType(target,System.Windows.Controls.TextBox)
            Return
        End If
        If (connectionId = 8) Then
            Me.cboCFMIncrement = CType(target,System.Windows.Controls.ComboBox)
            Return
        End If
        If (connectionId = 9) Then
            Me.cboADPIInstallation = CType(target,System.Windows.Controls.ComboBox)
            Return
        End If
        If (connectionId = 10) Then
            Me.GRDOutputDataGrid = CType(target,System.Windows.Controls.DataGrid)
            AddHandler Me.GRDOutputDataGrid.SelectionChanged, New System.Windows.Controls.SelectionChangedEventHandler(AddressOf Me.GRDOutputDataGrid_SelectionChanged)
            Return
        End If
        If (connectionId = 11) Then
            Me.AirflowColumn = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 12) Then
            Me.NeckVelocityColumn = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 13) Then
            Me.CoreVelocityColumn = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 14) Then
            Me.PvColumn = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 15) Then
            Me.PsColumn = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 16) Then
            Me.PtColumn = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 17) Then
            Me.Throw1AllCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 18) Then
            Me.Throw1HCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 19) Then
            Me.Throw1MCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 20) Then
            Me.Throw1LCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 21) Then
            Me.Throw2AllCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 22) Then
            Me.Throw2HCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 23) Then
            Me.Throw2MCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 24) Then
            Me.Throw2LCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 25) Then
            Me.Throw3HCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 26) Then
            Me.Throw3MCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 27) Then
            Me.Throw3LCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 28) Then
            Me.Throw4HCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 29) Then
            Me.Throw4MCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 30) Then
            Me.Throw4LCol = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 31) Then
            Me.NCColumn = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 32) Then
            Me.ADPICool1Display = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 33) Then
            Me.ADPIHeat1Display = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 34) Then
            Me.TLRatio1 = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 35) Then
            Me.ADPICool2Display = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 36) Then
            Me.ADPIHeat2Display = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 37) Then
            Me.TLRatio2 = CType(target,System.Windows.Controls.DataGridTextColumn)
            Return
        End If
        If (connectionId = 38) Then
            Me.btnChartPopup = CType(target,System.Windows.Controls.Button)
            AddHandler Me.btnChartPopup.Click, New System.Windows.RoutedEventHandler(AddressOf Me.btnChartPopup_Click)
            Return
        End If
        If (connectionId = 39) Then
            Me.ChartPopup = CType(target,System.Windows.Controls.Primitives.Popup)
            Return
        End If
        If (connectionId = 40) Then
            CType(target,System.Windows.Controls.Button).AddHandler(System.Windows.Controls.Button.ClickEvent, New System.Windows.RoutedEventHandler(AddressOf Me.btnCloseChart))
            Return
        End If
        If (connectionId = 41) Then
            Me.chkOpenScheduleMenu = CType(target,System.Windows.Controls.CheckBox)
            Return
        End If
        If (connectionId = 42) Then
            Me.ScheduleContentControl = CType(target,System.Windows.Controls.ContentControl)
            Return
        End If
        Me._contentLoaded = true
    End Sub
End Class
