' Hosts a panel of attenuation element controls (tee, distribution duct, elbow, flex duct) and
' keeps it in step with the AttenuationCalculatorViewModel held in the window's resources. Picking
' a type in the combo box creates a control and hands that control's own view model to the
' calculator. Removal and clearing arrive as MvvmLight messenger messages, which are registered
' once the window loads. Changing the profile calls DoCheckModified(True), loads the new profile
' using the maximum CFM given at construction, and rebuilds every control from the loaded list.
' Unloading, or HandleAppClosing, calls DoCheckModified(False).
Imports GalaSoft.MvvmLight.Messaging
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Public Class AttenuationCalculatorWindow
    Protected _AttenuationElementsToDelete As New ArrayList
    ''' <summary>
    ''' Set once by the constructor and passed to LoadProfileFromDatabase on every profile switch.
    ''' </summary>
    Private MaxPrimaryCFM As Integer
    Public Sub New(MaxCFM As Integer)

        ' This call is required by the designer.
        InitializeComponent()
        MaxPrimaryCFM = MaxCFM

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' In the designer no messages are registered, so only a running window reacts to them.
        If Not System.ComponentModel.DesignerProperties.GetIsInDesignMode(Me) Then

            Messenger.Default.Register(Of RemoveAttenuationElementMessage)(Me, AddressOf RemoveAttenuationElement)
            Messenger.Default.Register(Of ClearAttenuationElementsMessage)(Me, AddressOf ClearAttenuationElements)
        End If
    End Sub

    ''' <summary>
    ''' Selecting all text on focus lets a typed value replace the old one instead of appending to
    ''' it.
    ''' </summary>
    Private Sub TextBox_GotKeyboardFocus(sender As Object, e As KeyboardFocusChangedEventArgs)
        DirectCast(sender, System.Windows.Controls.TextBox).SelectAll()
    End Sub

    Private Sub Button_Click(sender As Object, e As RoutedEventArgs)

        Me.Close()
    End Sub

    Private Sub Window_Unloaded(sender As Object, e As RoutedEventArgs) Handles Me.Unloaded
        Dim CalcVm As AttenuationCalculatorViewModel = DirectCast(Resources("AttenuationCalculatorViewModel"), AttenuationCalculatorViewModel)
        CalcVm.DoCheckModified(False)

    End Sub

    ''' <summary>
    ''' Makes the same DoCheckModified(False) call as Window_Unloaded, for callers outside the
    ''' window.
    ''' </summary>
    Public Sub HandleAppClosing()
        Dim CalcVm As AttenuationCalculatorViewModel = DirectCast(Resources("AttenuationCalculatorViewModel"), AttenuationCalculatorViewModel)
        CalcVm.DoCheckModified(False)

    End Sub

    Private Sub cboAttElement_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cboAttElement.SelectionChanged
        ' Selection changes raised while the window is not visible add nothing.
        If Me.Visibility = Windows.Visibility.Visible Then
            If Not cboAttElement.SelectedValue Is Nothing Then
                AddAttenuationElement(cboAttElement.SelectedValue.ToString)
                ' Cleared so that the same element type can be added again.
                cboAttElement.SelectedIndex = -1
            End If

        End If
    End Sub

    ''' <summary>
    ''' Matches the combo's display text, such as "Distribution Duct" with a space, unlike the type
    ''' names without spaces used when a profile loads; unrecognised text adds no control.
    ''' </summary>
    Private Sub AddAttenuationElement(strSelection As Object)
        Dim newElementViewModel As AttenuationElementBase = Nothing
        If strSelection = "Tee" Then
            Dim newTee As New ucTee
            ' The calculator receives the control's own resource instance, so edits made in the
            ' control reach the same object the calculator holds.
            newElementViewModel = DirectCast(newTee.GetViewModel, AttenuationElementBase)
            spAttenuationElements.Children.Add(newTee)
        ElseIf strSelection = "Distribution Duct" Then
            Dim newDuct As New ucDistributionDuct
            newElementViewModel = DirectCast(newDuct.GetViewModel, AttenuationElementBase)
            spAttenuationElements.Children.Add(newDuct)
        ElseIf strSelection = "Elbow" Then
            Dim newElbow As New ucElbow
            newElementViewModel = DirectCast(newElbow.GetViewModel, AttenuationElementBase)
            spAttenuationElements.Children.Add(newElbow)
        ElseIf strSelection = "Flex Duct" Then
            Dim newFlex As New ucFlexDuct
            newElementViewModel = DirectCast(newFlex.GetViewModel, AttenuationElementBase)
            spAttenuationElements.Children.Add(newFlex)
        End If

        ' Only a recognised selection reaches the calculator, so the panel and the element list
        ' grow together.
        If newElementViewModel IsNot Nothing Then
            Dim CalcVm As AttenuationCalculatorViewModel = DirectCast(Resources("AttenuationCalculatorViewModel"), AttenuationCalculatorViewModel)
            CalcVm.AddNewAttenuationElement(newElementViewModel)
        End If
    End Sub

    ''' <summary>
    ''' Sequence is 1-based: with three children, Sequence 1 removes index 0 and 3 removes index 2,
    ''' while 0 or 4 is ignored.
    ''' </summary>
    Public Sub RemoveAttenuationElement(o As RemoveAttenuationElementMessage)

        Dim removeIndex As Integer = o.Sequence
        If spAttenuationElements.Children.Count > 0 AndAlso removeIndex >= 1 AndAlso removeIndex < spAttenuationElements.Children.Count + 1 Then
            spAttenuationElements.Children.RemoveAt(removeIndex - 1)
        End If

    End Sub

    ''' <summary>
    ''' Only the controls are removed here; the view model's element list is not touched.
    ''' </summary>
    Public Sub ClearAttenuationElements(o As ClearAttenuationElementsMessage)
        spAttenuationElements.Children.Clear()
    End Sub


    Private Sub ProfileCombobox_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        ' The panel can be Nothing if this event fires before the panel is created.
        If spAttenuationElements IsNot Nothing Then
            Dim CalcVm As AttenuationCalculatorViewModel = DirectCast(Resources("AttenuationCalculatorViewModel"), AttenuationCalculatorViewModel)
            ' The new selection's ID is taken first, so the outgoing profile's ID is kept in
            ' PreviousSelectedProfile for the save below. It is read before the load and written
            ' back afterwards, so the selection survives the reload.
            CalcVm.ProfileChangedCommand.Execute(Nothing)
            Dim CurrProfileID As Integer = CalcVm.SelectedProfile
            ' With no current profile, both the element list and the panel are emptied so no
            ' controls from the old profile remain.
            If CalcVm.AttenuationProfilesViewSource.View.CurrentItem Is Nothing Then
                CalcVm.AttenuationElements = New ArrayList
                ClearAttenuationElements(New ClearAttenuationElementsMessage)
                Return
            End If
            If Not CalcVm.isDeleting Then
                ' ChangedProfile is True only for the length of the DoCheckModified(True) call.
                CalcVm.ChangedProfile = True
                CalcVm.DoCheckModified(True)
                CalcVm.ChangedProfile = False
                CalcVm.LoadProfileFromDatabase(CurrProfileID, MaxPrimaryCFM)
                CalcVm.SelectedProfile = CurrProfileID
                ' The old controls are dropped and new ones are built in the order of the loaded
                ' list.
                spAttenuationElements.Children.Clear()
                For Each attenElement As AttenuationElementBase In CalcVm.AttenuationElements
                    Select Case attenElement.AttenuationElementType
                        Case "DistributionDuct"
                            Dim newDuct As New ucDistributionDuct
                            ' Each control goes into the panel first, and then SetViewModel
                            ' replaces its own resource view model with the loaded element.
                            spAttenuationElements.Children.Add(newDuct)
                            newDuct.SetViewModel(DirectCast(attenElement, DistributionDuctViewModel))
                        Case "Elbow"
                            Dim newElbow As New ucElbow
                            spAttenuationElements.Children.Add(newElbow)
                            newElbow.SetViewModel(DirectCast(attenElement, ElbowViewModel))
                        Case "FlexDuct"
                            Dim newFlex As New ucFlexDuct
                            spAttenuationElements.Children.Add(newFlex)
                            newFlex.SetViewModel(DirectCast(attenElement, FlexDuctViewModel))
                        Case "Tee"
                            Dim newTee As New ucTee
                            spAttenuationElements.Children.Add(newTee)
                            newTee.SetViewModel(DirectCast(attenElement, TeeViewModel))
                    End Select
                Next
            End If
        End If
    End Sub

    Private Sub StandardLinkButton_Click(sender As Object, e As RoutedEventArgs) Handles StandardLinkButton.Click
        Globals.OpenStandardDocument()
    End Sub
End Class
