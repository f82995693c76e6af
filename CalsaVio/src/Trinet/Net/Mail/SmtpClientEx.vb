' Extends SmtpClient so the local machine name it holds becomes the host name joined to the domain
' name. Each constructor runs Initialize after the base constructor, and Initialize writes through
' Local_HostName. That property reaches the base class's private localHostName field by
' reflection; the field is looked up once and shared by all instances.
Imports System.Net.Mail
Imports System.Net.NetworkInformation

Namespace Trinet.Net.Mail
Public Class SmtpClientEx
    Inherits SmtpClient

    Private Shared localHostName As System.Reflection.FieldInfo = GetLocalHostNameField()

    Public Sub New(ByVal host As String, ByVal port As Integer)
        MyBase.New(host, port)

        Initialize()
    End Sub

    Public Sub New(ByVal host As String)
        MyBase.New(host)

        Initialize()
    End Sub

    Public Sub New()
        Initialize()
    End Sub

    Public Property Local_HostName() As String
        Get
            ' Returns Nothing when the private field was not found, instead of failing.
            Return If((localHostName Is Nothing), Nothing, CStr(localHostName.GetValue(Me)))
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then
                Throw New ArgumentNullException("value")
            End If

            If Not (localHostName Is Nothing) Then
                localHostName.SetValue(Me, value)
            End If
        End Set
    End Property

    Private Shared Function GetLocalHostNameField() As System.Reflection.FieldInfo
        Dim _bindingFlags As System.Reflection.BindingFlags = System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic

        Return GetType(SmtpClient).GetField("localHostName", _bindingFlags)
    End Function

    Private Sub Initialize()
        Dim globalProperties As IPGlobalProperties = IPGlobalProperties.GetIPGlobalProperties

        ' A name is set only when both parts are present, so a machine without a domain keeps the
        ' base class's own value.
        If Not String.IsNullOrEmpty(globalProperties.HostName) AndAlso Not String.IsNullOrEmpty(globalProperties.DomainName) Then
            Me.Local_HostName = globalProperties.HostName & "." & globalProperties.DomainName
        End If
    End Sub
End Class
End Namespace
