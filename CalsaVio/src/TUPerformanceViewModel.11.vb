' Handles the auto selection mode of the performance view model and writes text edits back to the
' user data store. RefreshAutoSelection decides from the model type whether auto selection is
' allowed, then always runs AutoSelection_Changed. That toggles the auto settings panel, resets
' its limits and calls ShowInputsBasedOnAutoSettings to hide or show the size, fan and airflow
' inputs. UpdateTextColumnValues updates one row through OleDb, and GetLabel picks metric or
' imperial label text from the project setting.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Command
Partial Public Class TUPerformanceViewModel
    Inherits ViewModelBase
    Implements IDataErrorInfo
    Implements IScheduleItem
    Implements ITerminalItem
    Implements IMessageReceiver

#Region "Variables"

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Builds one UPDATE with a positional ? per column and adds values in the same order, since
    ''' OleDb binds by position. Example: table "Items", columns {"A","B"}, lineID 7 gives UPDATE
    ''' [Items] SET [A] = ?, [B] = ? WHERE [ID] =7. newValues needs at least as many entries as
    ''' columns, and a lineID of zero or less skips the write.
    ''' </summary>
    Private Sub UpdateTextColumnValues(table As String, columns As String(), newValues As String(), lineID As Integer)
        If lineID > 0 Then
            'update the line item in the temptable
            Try
                Using AccessConnection As New OleDbConnection(My.Settings.UserDataConnectionString)
                    Dim accessUpdate As String = "UPDATE [" + table + "] SET "
                    Dim setParts As New List(Of String)

                    For i = 0 To columns.Length - 1
                        setParts.Add($"[{columns(i)}] = ?")
                    Next

                    accessUpdate += String.Join(", ", setParts)
                    accessUpdate += " WHERE [ID] =" & lineID

                    Dim command As New OleDbCommand(accessUpdate, AccessConnection)

                    For i = 0 To columns.Length - 1
                        ' A Nothing value is stored as an empty string.
                        command.Parameters.AddWithValue("?", If(newValues(i), ""))
                    Next

                    command.Connection.Open()

                    ' Failures opening or executing are swallowed, so the caller gets no signal
                    ' that the row was not updated.
                    command.ExecuteNonQuery()
                End Using
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' An unknown key yields an empty string in either unit system rather than an error.
    ''' </summary>
    Public Function GetLabel(sLabel As String) As String
        If Globals.gCurrentProject.Defaults.IsMetric Then
            If Globals.MetricLabelDictionary.Keys.Contains(sLabel) Then
                Return Globals.MetricLabelDictionary(sLabel)
            End If
            Return ""
        Else
            If Globals.ImperialLabelDictionary.Keys.Contains(sLabel) Then
                Return Globals.ImperialLabelDictionary(sLabel)
            End If
            Return ""
        End If
    End Function

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Disables the Autoselect radio button when the model does not support it.
    ''' </summary>
    Public Sub RefreshAutoSelection()

        Dim terminal = Globals.SafeGet(ModelType, "")
        ' A dual duct terminal or a model type containing DOAS forces auto selection off;
        ' otherwise only the auto control is enabled and AutoSelectionEnabled keeps its value.
        Dim IsDualDuctTerminal = Me.IsDualDuctTerminal OrElse terminal.Contains("DOAS")

        If IsDualDuctTerminal Then
            AutoSelectionEnabled = False
            AutoControlEnabled = False
        Else
            AutoControlEnabled = True
        End If

        ' Runs even when nothing changed, so the panel and inputs always match the current
        ' setting.
        AutoSelection_Changed()
    End Sub

    Public Sub AutoSelection_Changed()
        ' Enabling builds a new settings control and resets the five limits to fixed defaults,
        ' discarding earlier edits on every call.
        If _AutoSelectionEnabled Then
            AutoPanelVisibility = Windows.Visibility.Visible
            ContentControlAutoContent = New ucTUAutoSettings
            RadiatedNCMax = 35
            DischargeNCMax = 35
            OperatingPsMax = 0.25
            SignalMinDPLimit = 0.025
            SignalMaxDPLimit = 1

        Else
            AutoPanelVisibility = Windows.Visibility.Collapsed
            ContentControlAutoContent = Nothing

        End If


        ShowInputsBasedOnAutoSettings()

        RaisePropertyChanged("ContentControlAutoContent")
        RaisePropertyChanged("MinDPS_Enabled")
        RaisePropertyChanged("AutoCoilMethod")
        RaisePropertyChanged("SelectedHWMethod")

        RefreshProperties()
    End Sub

    ''' <summary>
    ''' Joins every logged calculator message into one modal warning, 300 high for up to ten
    ''' messages and 550 for more.
    ''' </summary>
    Private Sub ShowAutoCalculationErrorSummary()
        Dim sErrorMsgs As String = String.Join(vbNewLine, MyCalculator.EventLogger)
        Dim sFinalMsg As String = "Auto Calculation failed for some iterations." & vbNewLine

        sFinalMsg &= "See errors below: " & vbNewLine
        sFinalMsg &= sErrorMsgs

        Dim warn As New FlexibleWarningWindow("Warning", sFinalMsg, False)
        If MyCalculator.EventLogger.Count <= 10 Then
            warn.Height = 300
        Else
            warn.Height = 550
        End If

        warn.ShowDialog()
    End Sub

    Private Sub ShowInputsBasedOnAutoSettings()
        Dim terminal = Globals.SafeGet(ModelType, "")

        'We need to modify the viewmodel to show the correct inputs in the auto selection scenario vs non auto selection
        If AutoSelectionEnabled Then
            ' Substring checks run in the order SINGLEDUCT, SERIES, PARALLEL, and the first match
            ' wins. Single duct hides only inlet size, series adds unit size and fan HP, and
            ' parallel adds casing size. The dual duct branch changes nothing, but both airflow
            ' ranges are still toggled for every model.
            If terminal.Contains("SINGLEDUCT") Then
                InletSizeVisibility = Windows.Visibility.Collapsed
            ElseIf terminal.Contains("SERIES") Then
                InletSizeVisibility = Windows.Visibility.Collapsed
                UnitSizeVisibility = Windows.Visibility.Collapsed
                FanHPVisibility = Windows.Visibility.Collapsed

            ElseIf terminal.Contains("PARALLEL") Then
                InletSizeVisibility = Windows.Visibility.Collapsed
                UnitSizeVisibility = Windows.Visibility.Collapsed
                CasingSizeVisibility = Windows.Visibility.Collapsed
                FanHPVisibility = Windows.Visibility.Collapsed
            ElseIf IsDualDuctTerminal Then
            End If

            AirflowRangeVisibility = Windows.Visibility.Collapsed
            ReheatAirflowRangeVisibility = Windows.Visibility.Collapsed
        Else
            ' Manual mode shows the same inputs that each branch hides in auto mode, so switching
            ' back and forth restores the layout.
            If terminal.Contains("SINGLEDUCT") Then
                InletSizeVisibility = Windows.Visibility.Visible
            ElseIf terminal.Contains("SERIES") Then
                InletSizeVisibility = Windows.Visibility.Visible

                UnitSizeVisibility = Windows.Visibility.Visible
                FanHPVisibility = Windows.Visibility.Visible
            ElseIf terminal.Contains("PARALLEL") Then
                InletSizeVisibility = Windows.Visibility.Visible
                UnitSizeVisibility = Windows.Visibility.Visible
                CasingSizeVisibility = Windows.Visibility.Visible
                FanHPVisibility = Windows.Visibility.Visible
            ElseIf IsDualDuctTerminal Then
            End If

            AirflowRangeVisibility = Windows.Visibility.Visible
            ReheatAirflowRangeVisibility = Windows.Visibility.Visible
        End If
    End Sub

#End Region

End Class
