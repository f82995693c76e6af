' Reads and writes an object's instance properties by name at run time, matching names without
' regard to case. Each helper swallows exceptions: the readers return an empty string or Nothing,
' and the setter returns False. GetPropertyValue and SetPropertyValue look only at public
' properties. GetPropertyObject and GetPropertyType look only at non-public ones, so a given name
' may resolve in one pair and not in the other.
Imports System.Reflection
Imports System.Linq.Expressions

Public Class ReflectionFunctions

    Public Shared Function GetPropertyValue(source As Object, ByVal sPropName As String) As String
        Dim sVal As String = ""
        Try
            Dim bf As BindingFlags = BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public
            ' A null source throws inside the Try and yields an empty string, as does a property
            ' that is not found; a found value is passed through Globals.SafeGet with an empty
            ' default.
            Dim pi As System.Reflection.PropertyInfo = source.[GetType]().GetProperty(sPropName, bf)
            If Not pi Is Nothing Then
                sVal = Globals.SafeGet(pi.GetValue(source, Nothing), "")
            End If
        Catch ex As Exception
            ' eat it
        End Try
        Return sVal
    End Function

    Public Shared Function GetPropertyObject(source As Object, sPropname As String) As Object
        Dim ob As Object = Nothing
        Try
            ' Without the Public flag only non-public properties are found, so a public property
            ' yields Nothing here.
            Dim bf As BindingFlags = BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.NonPublic
            Dim pi As System.Reflection.PropertyInfo = source.[GetType]().GetProperty(sPropname, bf)
            If Not pi Is Nothing Then
                ob = pi.GetValue(source, Nothing)
            End If
        Catch ex As Exception
            ' eat it
        End Try
        Return ob
    End Function

    Public Shared Function SetPropertyValue(source As Object, sPropName As String, val As Object) As Boolean
        Try
            Dim bf As BindingFlags = BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public
            ' Returns True without setting anything when the property is not found or its type is
            ' not string, Int32, Double or Boolean.
            Dim pi As System.Reflection.PropertyInfo = source.[GetType]().GetProperty(sPropName, bf)
            If Not pi Is Nothing Then
                If pi.PropertyType Is GetType(System.String) Then
                    ' Each branch first normalises the value through the matching Globals helper,
                    ' passing that type's default, and then converts it to the property type.
                    pi.SetValue(source, Convert.ChangeType(Globals.SafeGet(val, ""), pi.PropertyType), Nothing)
                ElseIf pi.PropertyType Is GetType(System.Int32) Then
                    pi.SetValue(source, Convert.ChangeType(Globals.SafeGetInt(val, 0), pi.PropertyType), Nothing)
                ElseIf pi.PropertyType Is GetType(System.Double) Then
                    pi.SetValue(source, Convert.ChangeType(Globals.SafeGetDbl(val, 0.0), pi.PropertyType), Nothing)
                ElseIf pi.PropertyType Is GetType(System.Boolean) Then
                    pi.SetValue(source, Convert.ChangeType(Globals.SafeGetBln(val, False), pi.PropertyType), Nothing)
                End If
            End If
        Catch ex As Exception
            ' False comes only from an exception, for example when SetValue is called on a
            ' property that has no setter.
            Return False
        End Try
        Return True
    End Function

    Public Shared Function GetPropertyType(source As Object, sPropname As String) As Type
        Dim pType As Type = Nothing
        Try
            ' Like GetPropertyObject, this finds only non-public properties and returns Nothing
            ' otherwise.
            Dim bf As BindingFlags = BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.NonPublic
            Dim pi As System.Reflection.PropertyInfo = source.[GetType]().GetProperty(sPropname, bf)
            If Not pi Is Nothing Then
                pType = pi.PropertyType
            End If
        Catch ex As Exception
            ' eat it
        End Try
        Return pType
    End Function

End Class
