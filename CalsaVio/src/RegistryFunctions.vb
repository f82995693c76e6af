Imports System.Windows.Controls
Imports SpreadsheetGear


''' <summary>
''' All members are Shared, so callers use them without an instance. When rkParentKey is omitted,
''' every method works under HKEY_CURRENT_USER. Registry errors from the read and delete methods
''' reach the caller.
''' </summary>
Public Class RegistryFunctions

    ' Note: All of the functions contained within are members of the RegistryFunctions class.
    ' All of its routines are Shared, so they may be directly invoked from other classes
    ' without the need to instantiate the RegistryFunctions class.  Also, the members of this class
    ' do not inherit properties or methods from a base class.

    ' Get_Value returns a string value for the Name-Value pair subkey

    ' If the specified key doesn't exist, then the value given by sDefaultValue is returned.  If
    ' rkParentKey isn't specified, the key is assumed to be in the HKEY_CURRENT_USER section of the
    ' the registry.

    Public Shared Function GetValueString(sValueName As String, sSubKey As String, Optional rkParentKey As Microsoft.Win32.RegistryKey = Nothing,
                                      Optional sDefaultValue As String = "") As String

        Dim rkSubKeyToRead As Microsoft.Win32.RegistryKey

        Dim sNewValue As String

        ' Error handling routines have been moved up to calling function

        ' this version sets local variables and returns values

        ' get value of key and return this to the calling function
        If rkParentKey Is Nothing Then rkParentKey = Microsoft.Win32.Registry.CurrentUser

        ' The key is opened read-only, so reading works without write access and never creates the
        ' key.
        rkSubKeyToRead = rkParentKey.OpenSubKey(sSubKey, False)

        ' A missing subkey is not an error. The caller's default is returned instead.
        If rkSubKeyToRead Is Nothing Then
            sNewValue = sDefaultValue
        Else
            ' GetValue returns sDefaultValue when the value name is absent. The stored object is
            ' converted to String implicitly, and a failed conversion reaches the caller.
            sNewValue = rkSubKeyToRead.GetValue(sValueName, sDefaultValue)
            rkSubKeyToRead.Close()
        End If

        ' getvalue
        GetValueString = sNewValue

    End Function

    ' Get_Value returns a Double value for the Name-Value pair subkey

    ' If the specified key doesn't exist, then the value given by nDefaultValue is returned.  If
    ' rkParentKey isn't specified, the key is assumed to be in the HKEY_CURRENT_USER section of the
    ' the registry.

    Public Shared Function GetValueDWORD(sValueName As String, sSubKey As String, Optional rkParentKey As Microsoft.Win32.RegistryKey = Nothing,
                                      Optional nDefaultValue As Int32 = Nothing) As Double

        ' nDefaultValue defaults to Nothing, which for Int32 is 0. The result is returned as a
        ' Double.
        Dim rkSubKeyToRead As Microsoft.Win32.RegistryKey

        Dim nNewValue As Double

        ' Error handling routines have been moved up to calling function

        ' this version sets local variables and returns values

        ' get value of key and return this to the calling function
        If rkParentKey Is Nothing Then rkParentKey = Microsoft.Win32.Registry.CurrentUser

        rkSubKeyToRead = rkParentKey.OpenSubKey(sSubKey, False)

        If rkSubKeyToRead Is Nothing Then
            nNewValue = nDefaultValue
        ElseIf IsNumeric(rkSubKeyToRead.GetValue(sValueName, nDefaultValue)) = True Then
            ' The value is read a second time and converted to Double.
            nNewValue = rkSubKeyToRead.GetValue(sValueName, nDefaultValue)
        Else
            nNewValue = nDefaultValue
        End If
        If rkSubKeyToRead IsNot Nothing Then rkSubKeyToRead.Close()

        ' getvalue
        GetValueDWORD = nNewValue

    End Function


    ' Get_Value returns a Double value for the Name-Value pair subkey

    ' If the specified key doesn't exist, then the value given by dDefaultValue is returned.  If
    ' rkParentKey isn't specified, the key is assumed to be in the HKEY_CURRENT_USER section of the
    ' the registry.

    Public Shared Function GetValueDouble(sValueName As String, sSubKey As String, Optional rkParentKey As Microsoft.Win32.RegistryKey = Nothing,
                                      Optional dDefaultValue As Double = Nothing) As Double

        ' dDefaultValue defaults to Nothing, which for Double is 0.
        Dim rkSubKeyToRead As Microsoft.Win32.RegistryKey

        Dim dNewValue As Double

        ' Error handling routines have been moved up to calling function

        ' this version sets local variables and returns values

        ' get value of key and return this to the calling function
        If rkParentKey Is Nothing Then rkParentKey = Microsoft.Win32.Registry.CurrentUser

        rkSubKeyToRead = rkParentKey.OpenSubKey(sSubKey, False)

        If rkSubKeyToRead Is Nothing Then
            dNewValue = dDefaultValue
        ElseIf IsNumeric(rkSubKeyToRead.GetValue(sValueName, dDefaultValue)) = True Then
            dNewValue = rkSubKeyToRead.GetValue(sValueName, dDefaultValue)
        Else
            dNewValue = dDefaultValue
        End If
        If rkSubKeyToRead IsNot Nothing Then rkSubKeyToRead.Close()

        ' getvalue
        GetValueDouble = dNewValue

    End Function

    ' SetValue writes a value to the Name-Value pair subkey

    ' If rkParentKey isn't specified, the key is assumed to be in the HKEY_CURRENT_USER section of the
    ' the registry.

    Public Shared Function SetValue(sValueName As String, sValue As String, sSubKey As String, Optional rkParentKey As Microsoft.Win32.RegistryKey = Nothing,
                                Optional bCreateSubKey As Boolean = True) As Boolean

        ' The SetValue overloads never throw for registry failures. They return True only when the
        ' value was written.
        Dim rkSubKeyToWriteTo As Microsoft.Win32.RegistryKey

        ' Error handling routines have been moved up to calling function

        ' first try is to check for existence of key
        ' do this by trying to open it in read-write mode
        If rkParentKey Is Nothing Then rkParentKey = Microsoft.Win32.Registry.CurrentUser

        ' An open failure such as denied access is swallowed, so the code can still try to create
        ' the key or report False.
        Try
            rkSubKeyToWriteTo = rkParentKey.OpenSubKey(sSubKey, True)
        Catch ex As Exception
            rkSubKeyToWriteTo = Nothing
        End Try

        ' With bCreateSubKey False, a missing key makes the method return False without creating
        ' anything.
        If (rkSubKeyToWriteTo Is Nothing) And bCreateSubKey Then
            ' if key doesn't exist and user chooses to create key
            ' then create it
            Try
                ' CreateSubKey creates any missing intermediate keys and opens an existing key for
                ' writing.
                rkSubKeyToWriteTo = rkParentKey.CreateSubKey(sSubKey)
            Catch ex As Exception
                rkSubKeyToWriteTo = Nothing
            End Try
        End If

        If rkSubKeyToWriteTo Is Nothing Then
            ' if an error opening or creating keys, then give up
            SetValue = False
        Else
            ' if no error opening or creating key, then set value
            Try
                ' A String is stored as a string value.
                rkSubKeyToWriteTo.SetValue(sValueName, sValue)
                SetValue = True
            Catch ex As Exception
                SetValue = False
            End Try
            rkSubKeyToWriteTo.Close()
        End If


    End Function

    ' SetValue writes a value to the Name-Value pair subkey

    ' If rkParentKey isn't specified, the key is assumed to be in the HKEY_CURRENT_USER section of the
    ' the registry.

    Public Shared Function SetValue(sValueName As String, nValue As Int32, sSubKey As String, Optional rkParentKey As Microsoft.Win32.RegistryKey = Nothing,
                                Optional bCreateSubKey As Boolean = True) As Boolean

        Dim rkSubKeyToWriteTo As Microsoft.Win32.RegistryKey

        ' Error handling routines have been moved up to calling function

        ' first try is to check for existence of key
        ' do this by trying to open it in read-write mode
        If rkParentKey Is Nothing Then rkParentKey = Microsoft.Win32.Registry.CurrentUser

        Try
            rkSubKeyToWriteTo = rkParentKey.OpenSubKey(sSubKey, True)
        Catch ex As Exception
            rkSubKeyToWriteTo = Nothing
        End Try

        If (rkSubKeyToWriteTo Is Nothing) And bCreateSubKey Then
            ' if key doesn't exist and user chooses to create key
            ' then create it
            Try
                rkSubKeyToWriteTo = rkParentKey.CreateSubKey(sSubKey)
            Catch ex As Exception
                rkSubKeyToWriteTo = Nothing
            End Try
        End If

        If rkSubKeyToWriteTo Is Nothing Then
            ' if an error opening or creating keys, then give up
            SetValue = False
        Else
            ' if no error opening or creating key, then set value
            Try
                ' An Int32 is stored as a DWORD value, which GetValueDWORD reads back.
                rkSubKeyToWriteTo.SetValue(sValueName, nValue)
                SetValue = True
            Catch ex As Exception
                SetValue = False
            End Try
            rkSubKeyToWriteTo.Close()
        End If


    End Function

    ' SetValue writes a value to the Name-Value pair subkey

    ' If rkParentKey isn't specified, the key is assumed to be in the HKEY_CURRENT_USER section of the
    ' the registry.

    Public Shared Function SetValue(sValueName As String, dValue As Double, sSubKey As String, Optional rkParentKey As Microsoft.Win32.RegistryKey = Nothing,
                                Optional bCreateSubKey As Boolean = True) As Boolean

        Dim rkSubKeyToWriteTo As Microsoft.Win32.RegistryKey

        ' Error handling routines have been moved up to calling function

        ' first try is to check for existence of key
        ' do this by trying to open it in read-write mode
        If rkParentKey Is Nothing Then rkParentKey = Microsoft.Win32.Registry.CurrentUser

        Try
            rkSubKeyToWriteTo = rkParentKey.OpenSubKey(sSubKey, True)
        Catch ex As Exception
            rkSubKeyToWriteTo = Nothing
        End Try

        If (rkSubKeyToWriteTo Is Nothing) And bCreateSubKey Then
            ' if key doesn't exist and user chooses to create key
            ' then create it
            Try
                rkSubKeyToWriteTo = rkParentKey.CreateSubKey(sSubKey)
            Catch ex As Exception
                rkSubKeyToWriteTo = Nothing
            End Try
        End If

        If rkSubKeyToWriteTo Is Nothing Then
            ' if an error opening or creating keys, then give up
            SetValue = False
        Else
            ' if no error opening or creating key, then set value
            Try
                ' The registry API has no Double kind, so the value is stored as its string text.
                ' GetValueDouble reads it back through the numeric check.
                rkSubKeyToWriteTo.SetValue(sValueName, dValue)
                SetValue = True
            Catch ex As Exception
                SetValue = False
            End Try
            rkSubKeyToWriteTo.Close()
        End If


    End Function

    Public Shared Sub DeleteSubKey(ByVal sSubKey As String, Optional rkParentKey As Microsoft.Win32.RegistryKey = Nothing)

        ' Error handling routines have been moved up to calling function

        If rkParentKey Is Nothing Then rkParentKey = Microsoft.Win32.Registry.CurrentUser

        ' False means a missing subkey is ignored. A subkey that has child keys still throws, and
        ' that exception reaches the caller.
        rkParentKey.DeleteSubKey(sSubKey, False)

    End Sub

    Public Shared Sub DeleteValue(ByVal sValueName As String, ByVal sSubKey As String, Optional rkParentKey As Microsoft.Win32.RegistryKey = Nothing)

        Dim rkSubKeyToDeleteFrom As Microsoft.Win32.RegistryKey

        ' Error handling routines have been moved up to calling function

        ' first try is to check for existence of key
        ' do this by trying to open it in read-write mode

        If rkParentKey Is Nothing Then rkParentKey = Microsoft.Win32.Registry.CurrentUser

        Try
            ' If the subkey is missing or cannot be opened, nothing is deleted and no error is
            ' raised.
            rkSubKeyToDeleteFrom = rkParentKey.OpenSubKey(sSubKey, True)
        Catch ex As Exception
            rkSubKeyToDeleteFrom = Nothing
        End Try

        ' if no error opening key, then delete value
        If Not rkSubKeyToDeleteFrom Is Nothing Then
            Try
                ' False means an absent value is ignored. Any other failure is also swallowed
                ' here.
                rkSubKeyToDeleteFrom.DeleteValue(sValueName, False)
            Catch ex As Exception
                ' you may receive an error 
                ' if the value you are attempting to delete is not present
            End Try
            rkSubKeyToDeleteFrom.Close()
        End If

    End Sub

    ''' <summary>
    ''' Call this routine to create the application's key in the registry
    ''' if it doesn't exist yet.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub SetDefaultRegistryKeys()

        ' Creates the application's own subkey under HKEY_CURRENT_USER only when it does not
        ' already exist. Exceptions go to Globals.HandleException instead of the caller.
        Dim rk As Microsoft.Win32.RegistryKey
        Dim sSubKey As String

        Try

            ' specify a key
            sSubKey = "Software\DaldavanTechnology\Specifier\WelveVia"

            ' the following statement tries to open the key for read-write access
            ' if the specified key does not exist (OpenSubKey returns Nothing), then 
            ' we create it

            rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(sSubKey, True)
            ' The key is created only when it is missing, so existing settings are never replaced.
            If rk Is Nothing Then
                ' make sure you publish the msi/setup program with developer
                ' permissions so the user can create new registry keys
                rk = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(sSubKey)
            End If
            If rk IsNot Nothing Then rk.Close()


        Catch ex As Exception
            Globals.HandleException(ex, False, True, "")
        End Try

    End Sub


End Class
