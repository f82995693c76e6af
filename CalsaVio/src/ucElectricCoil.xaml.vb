''' <summary>
''' No code-behind logic; the method and steps boxes are defined in XAML.
''' </summary>
Public Class ucElectricCoil

    'Nov 2015.  Eliminating class level private vars per MVVM.Light.  Note, MVVMLight WPF4 needed since we are manually loading into .NET .40


#Region "User Control"

#End Region

#Region "Visual Elements"

#End Region

End Class
