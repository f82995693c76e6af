Imports System
Imports System.Linq
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Input

Public Partial Class CoilPopupWindow
    Inherits Window

    ''' <summary>
    ''' Starts as "NONE" and becomes "OK" only when the OK button closes the window; callers read it
    ''' after closing.
    ''' </summary>
    Public Property MyDialogResult As String

    Protected WithEvents MyCoilPopupViewModel As CoilPopupViewModel

    Sub SetResourceVariables()

        ' Fallback used only when no view model is set yet: takes the instance declared as a XAML
        ' resource.
        MyCoilPopupViewModel = DirectCast(FindResource("CoilPopupViewModel"), CoilPopupViewModel)

    End Sub

    Private Sub UserControl_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Me.Loaded

        ' Skipped in the designer so design surfaces never call LoadResults.
        If Not System.ComponentModel.DesignerProperties.GetIsInDesignMode(Me) Then
            If MyCoilPopupViewModel Is Nothing Then
                SetResourceVariables()
            End If
            MyCoilPopupViewModel.LoadResults()
        End If

    End Sub

    Public Sub New(ByVal content As CoilPopupViewModel, ByVal bOKButtonVisible As Boolean)
        MyDialogResult = "NONE"

        InitializeComponent()

        MyCoilPopupViewModel = content
        DataContext = content
        If bOKButtonVisible = True Then
            btnOK.Visibility = Windows.Visibility.Visible
            btnOK.IsEnabled = True
        Else
            btnOK.Visibility = Windows.Visibility.Hidden
            btnOK.IsEnabled = False
        End If

    End Sub

    Private Sub btnOK_Click(sender As Object, e As RoutedEventArgs)
        ' If selection is unfinished, the window stays open and MyDialogResult keeps its value.
        If MyCoilPopupViewModel.FinishedSelectingResults = True Then
            MyDialogResult = "OK"
            Me.Close()
        End If

    End Sub

    Private Sub Window_ContentRendered(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ContentRendered

        If Not Me.DataContext Is Nothing Then
            Dim DC = Me.DataContext
            ' DataContext is read late-bound, so ResultsDict resolves at run time: one key gives
            ' height 300, two give 500, and any other count keeps the XAML height.
            If DC.ResultsDict.Keys.Count = 1 Then
                Me.Height = 300
            ElseIf DC.ResultsDict.Keys.Count = 2 Then
                Me.Height = 500
            End If
        End If

    End Sub


    Private Sub ConvertColumnValues(e As DataGridAutoGeneratingColumnEventArgs)
        Dim VM = MyCoilPopupViewModel
        Dim sField As String = String.Empty
        ' Columns whose header has no FieldConverter entry get no converter at all.
        If Not VM.FieldConverter Is Nothing AndAlso VM.FieldConverter.ContainsKey(e.Column.Header.ToString) Then
            sField = VM.FieldConverter(e.Column.Header.ToString)
        End If

        If Not sField = String.Empty Then
            ' Reloads the shared ScheduleMetadata for this field, which the following lines read.
            VM.ScheduleMetadata.GetMetaData(sField, "TU")
            ' Metric display needs a metric project and an imperial unit name; otherwise the
            ' converter gets no formula or format.
            If gCurrentProject.Defaults.IsMetric = True AndAlso Not MyCoilPopupViewModel.ScheduleMetadata.UoMIMperial = "" Then
                Dim MyBinding = DirectCast(CType(e.Column, DataGridTextColumn).Binding, Binding)

                ' ScheduleMetadata is reloaded for every column, so each converter is handed the
                ' DeepCopy result rather than the shared object.
                MyBinding.Converter = New UnitConverter(VM.ScheduleMetadata.DeepCopy)
                MyBinding.ConverterParameter = VM.ScheduleMetadata.ImperialToMetricFormula
                MyBinding.StringFormat = VM.ScheduleMetadata.StringFormatMetric

                ' Only the fluid flow column takes its unit name as header.
                If e.Column.Header.ToString.ToUpper = "FLUIDFLOW" Then
                    e.Column.Header = VM.ScheduleMetadata.UoMMetric
                End If
            Else
                Dim MyBinding = DirectCast(CType(e.Column, DataGridTextColumn).Binding, Binding)

                MyBinding.Converter = New UnitConverter(VM.ScheduleMetadata.DeepCopy)

                If e.Column.Header.ToString.ToUpper = "FLUIDFLOW" Then
                    e.Column.Header = VM.ScheduleMetadata.UoMIMperial
                End If
            End If

        End If
    End Sub

    Public Sub HWResults_AutoGeneratingColumn(ByVal sender As Object, ByVal e As DataGridAutoGeneratingColumnEventArgs) Handles HWCoilDataGrid.AutoGeneratingColumn, CCoilDataGrid.AutoGeneratingColumn
        Dim bReadOnly As Boolean
        Dim HiddenValues As String() = New String() {"NBRCIRCUITS", "AIRFACEVELOCITY", "FLUIDTUBEVELOCITY"}
        For Each Col In HiddenValues
            If e.Column.Header.ToUpper.ToString = Col Then e.Column.Visibility = Visibility.Hidden
        Next

        bReadOnly = True

        If e.Column.Header.ToUpper.ToString = "CALCTIME" Then
            e.Column.Header = "Calc Time(s)"
        End If

        ' Contains rather than equality, so any header holding this text is renamed.
        If e.Column.Header.ToUpper.ToString.Contains("COILROWS") Then
            e.Column.Header = "# Coil Rows"
        End If

        If e.Column.Header.ToUpper.ToString.Contains("FLUIDCONN") Then
            e.Column.Header = "Fluid Conn Diam"
        End If

        ' The selection column gets a blank header and is the only editable one.
        If e.Column.Header.ToUpper.ToString.Contains("SELECTED") Then
            e.Column.Header = ""
            bReadOnly = False
        End If


        e.Column.IsReadOnly = bReadOnly

        ' Runs after the renames, so renamed columns are looked up in FieldConverter by their new
        ' header.
        ConvertColumnValues(e)

    End Sub

    Private Sub HWGrid_Cell_DoubleClick(ByVal sender As Object, ByVal e As MouseButtonEventArgs)

        ' The grid argument tells the view model which grid the double-clicked cell came from.
        MyCoilPopupViewModel.SetSelectedCell(sender, HWCoilDataGrid)

    End Sub

    Private Sub CCGrid_Cell_DoubleClick(ByVal sender As Object, ByVal e As MouseButtonEventArgs)

        MyCoilPopupViewModel.SetSelectedCell(sender, CCoilDataGrid)

    End Sub

End Class
