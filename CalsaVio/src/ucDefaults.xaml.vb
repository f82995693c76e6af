Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports GalaSoft.MvvmLight.Command

Partial Public Class ucDefaults

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If DesignerProperties.GetIsInDesignMode(Me) Then
            Return
        Else
        End If


    End Sub

    ''' <summary>
    ''' Call on application close. gCurrentProject is dereferenced without a check, so it must be
    ''' set by then.
    ''' </summary>
    Public Sub HandleAppClosing()
        gCurrentProject.Defaults.DoCheckModified()
    End Sub

End Class
