' Clears the fan airflow box when it gains focus, and puts the previous text back if the user
' leaves the box empty.
Imports System.Windows.Controls

Public Class ucTUFanBox
    Dim strFanCFM As String = ""

    Private Sub txtFanAirFlow_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtFanAirFlow.GotFocus

        Dim tb As TextBox = CType(sender, TextBox)
        ' Saved before clearing so LostFocus can restore it.
        strFanCFM = tb.Text

        tb.Text = String.Empty

    End Sub

    Private Sub txtFanAirFlow_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtFanAirFlow.LostFocus

        Dim tb As TextBox = CType(sender, TextBox)

        ' For example, "1200" is cleared on focus and restored if left blank, while typed "900" is
        ' kept.
        If tb.Text = String.Empty And strFanCFM <> String.Empty Then
            tb.Text = strFanCFM
        End If

    End Sub
End Class
