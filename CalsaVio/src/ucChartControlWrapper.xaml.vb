Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Controls

Partial Public Class ucChartControlWrapper


    'this permits applying of styles to the windows forms host - when it was not visible there was no possibility 
    'to change the background, etc, and graph would appear as a bordered box with no background
    'use control in XAML as follows: <WinFormsControls:ucChartControlWrapper x:Name="CurveChartHolder" filled="True" Background="CornFlowerBlue" />
    Public Property MyWinFormsHost() As Forms.Integration.WindowsFormsHost
        Get
            Return Me.windowsFormsHost1
        End Get
        Set(value As Forms.Integration.WindowsFormsHost)
            Me.windowsFormsHost1 = value
        End Set
    End Property

    'addition of dependency property formally bound to this control (it's value can be specified in XAML using a binding to a
    'control there)
    Public Shared ReadOnly ChartObjectProperty As DependencyProperty = DependencyProperty.Register("ChartObject", GetType(Forms.DataVisualization.Charting.Chart), GetType(ucChartControlWrapper), New UIPropertyMetadata(Nothing, AddressOf OnChartPropertyChanged))

    ''' <summary>
    ''' Bindings and XAML call SetValue directly and skip this setter. Side effects therefore belong
    ''' in OnChartPropertyChanged.
    ''' </summary>
    Public Property ChartObject As Forms.DataVisualization.Charting.Chart
        Get
            Return CType(Me.GetValue(ChartObjectProperty), Forms.DataVisualization.Charting.Chart)
        End Get
        Set(value As Forms.DataVisualization.Charting.Chart)
            Me.SetValue(ChartObjectProperty, value)
        End Set
    End Property

    Private Shared Sub OnChartPropertyChanged(sender As DependencyObject, e As DependencyPropertyChangedEventArgs)

        Dim chartWrapper As ucChartControlWrapper = CType(sender, ucChartControlWrapper)

        ' A Chart is a Windows Forms control, so it is hosted directly. A null chart empties the
        ' host.
        chartWrapper.MyWinFormsHost.Child = CType(e.NewValue, Forms.Control)

    End Sub


    Public Sub New()
        ' In design mode InitializeComponent is skipped and windowsFormsHost1 stays Nothing.
        ' Setting ChartObject there would fail in OnChartPropertyChanged.
        If Not DesignerProperties.GetIsInDesignMode(DirectCast(Me, DependencyObject)) Then
            Me.InitializeComponent()
            ' The host starts empty until ChartObject is set.
            MyWinFormsHost.Child = Nothing
        End If
    End Sub

End Class
