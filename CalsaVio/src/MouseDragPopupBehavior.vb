' Lets the user drag a Popup with the left mouse button by shifting its offsets as the pointer
' moves. Button-down records the pointer's screen position and captures the mouse. Each move adds
' the screen-space change since the last event to HorizontalOffset and VerticalOffset, and
' button-up ends the drag. The mouseDown flag and the last position carry state between these
' handlers.
Imports System.Windows
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Interactivity

Public Class MouseDragPopupBehavior
    Inherits Behavior(Of Popup)

    Private mouseDown As Boolean
    Private oldMousePosition As Point

    Protected Overrides Sub OnAttached()
        AddHandler AssociatedObject.MouseLeftButtonDown, New MouseButtonEventHandler(AddressOf HandleMouseLeftButtonDown)
        AddHandler AssociatedObject.MouseMove, New MouseEventHandler(AddressOf HandleMouseMove)
        AddHandler AssociatedObject.MouseLeftButtonUp, New MouseButtonEventHandler(AddressOf HandleMouseLeftButtonUp)
    End Sub

    Public Sub HandleMouseLeftButtonDown(sender As Object, e As MouseEventArgs)
        mouseDown = True

        ' Screen coordinates are used because positions relative to the popup would shift as the
        ' popup itself moves.
        oldMousePosition = AssociatedObject.PointToScreen(e.GetPosition(AssociatedObject))

        ' Capturing on the child keeps move and up events arriving when a fast drag leaves the
        ' popup.
        AssociatedObject.Child.CaptureMouse()
    End Sub

    Public Sub HandleMouseMove(sender As Object, e As MouseEventArgs)
        If mouseDown Then
            Dim newMousePosition As Point = AssociatedObject.PointToScreen(e.GetPosition(AssociatedObject))
            Dim mouseVector As Vector = newMousePosition - oldMousePosition

            ' Storing the new position makes each move apply only the change since the previous
            ' event.
            oldMousePosition = newMousePosition


            AssociatedObject.HorizontalOffset += mouseVector.X
            AssociatedObject.VerticalOffset += mouseVector.Y
        End If
    End Sub

    Public Sub HandleMouseLeftButtonUp(sender As Object, e As MouseEventArgs)
        mouseDown = False
        AssociatedObject.Child.ReleaseMouseCapture()
    End Sub
End Class
