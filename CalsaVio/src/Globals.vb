' Shared application state and helpers for the whole program: version values, folder paths, the
' current project, unit and label lookup tables, and the single manager objects other code reaches
' through this module. It also holds null-tolerant converters that turn DataRow and Object values
' into strings, numbers, dates or booleans, falling back to a default instead of throwing. The
' error path runs from HandleException, which appends to Error.log under gDataDirectory, to
' ShowMessageBoxOnTop, which moves the message box onto the UI thread when needed. The timed
' message box pairs ShowTimedMsgBox with CloseTimedMsgbox on a background thread that presses
' Enter unless the box closes first.
Imports System.Globalization
Imports System.IO
Module Globals
    Public IsBetaVersion As Boolean = False
    Public ProductVersion As String = "1.57"
    Public Const SpecifierRegKey As String = "Software\DaldavanTechnology\Specifier\WelveVia"
    Public CurrentUpdateVersion As Double = 1.51
    Public BuildDate As String = "02/26/2025" 'mm/dd/yyyy
    ''' <summary>
    ''' Filled in by GetVersionText each time it runs, so it stays empty until that function is
    ''' called.
    ''' </summary>
    Public VersionText As String = ""

    Public bAppJustStarted As Boolean = False
    Public bScheduleMenuSelected As Boolean = False

    Public Const dcCPA As Decimal = 0.24D
    Public SupportEmailAddress As String = "techsupport@vendor.example"

    Public UpdateDownloadPath As String = "https://updates.vendor.example/updates/"
    Public UpdateDownloadPath_Debug As String = "" 'update to vOld (with the v) to test update without having to run twice


    Public Property gUserLogoPath As String = ""

    Public Property gSelectedScheduleTab As Integer = -1 '-1 implies none

    ''' <summary>
    ''' Fixed en-US culture, so parsing and formatting that pass this provider do not depend on the
    ''' machine's regional settings.
    ''' </summary>
    Public GlobalizationProvider As CultureInfo = New System.Globalization.CultureInfo("en-US")

    'File paths used across the app
    Public Property gProgramDirectory As String
    Public Property gDataDirectory As String '------ This folder should have all writable files
    Public Property gProductImagesDirectory As String
    Public Property gDocumentsDirectory As String


    Public Property gCurrentProject As Project


    Public Property CurrentFloModels As Integer() 'stores the Flo.GlobalId of each newly created model (those currently in Project.Floes). We compare this in SaveProject to this.Project.Floes

    'Catalog Globals
    Public Property gUserPreferences As UserPreferences 'the current user's preferences
    Public UnitConversionDictionary As New Dictionary(Of String, String)
    Public ImperialLabelDictionary As New Dictionary(Of String, String)
    Public MetricLabelDictionary As New Dictionary(Of String, String)
    Public StandardLinkDictionary As New Dictionary(Of String, String)

    Public MyModelManager As New ModelManager
    Public Property MyFormatterAndConverter As FormatterAndConverter

    Public MyExportManager As FloIEManager
    Public MyPartNumberValidator As PartNumberValidator
    Public MyLIProcessor As New LineItemProcessor 'used for creating, validating, adjusting Line Items

    ''' <summary>
    ''' Win32 virtual-key code for Enter and the keybd_event flags: 0 sends a key press and 2 sends
    ''' its release, so CloseTimedMsgbox sends both.
    ''' </summary>
    Public MyConfigMaker As ConfigStringMaker

    Private Const VK_RETURN As Byte = &HD
    Private Const KEYEVENTF_KEYDOWN As Byte = &H0
    Private Const KEYEVENTF_KEYUP As Byte = &H2

    ''' <summary>
    ''' BaseDirectory normally ends with a separator already, which OpenStandardDocument relies on
    ''' when it appends "Docs\" directly.
    ''' </summary>
    Public Function GetFullPath(ByVal sRelativePath As String) As String
        Return System.AppDomain.CurrentDomain.BaseDirectory & "\" & sRelativePath
    End Function

    Public Function GetDataPath(ByVal sRelativePath As String) As String
        ' One leading backslash is dropped so the joined path does not get a double separator:
        ' "\Error.log" ends as "...\WelveVia\Error.log". A lone "\" is kept.
        If Not String.IsNullOrEmpty(sRelativePath) Then
            If sRelativePath.Length > 1 Then
                If sRelativePath.Chars(0) = "\" Then
                    sRelativePath = sRelativePath.Substring(1)
                End If
            End If
        End If
        ' The base is the all-users application data folder, not the install folder, so writable
        ' files live here.
        Return System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) & "\Dravatra\WelveVia\" & sRelativePath
    End Function

    Public Function GetVersionText() As String
        ' The result is stored in VersionText and also returned: "v" & ProductVersion & " " &
        ' BuildDate, with " BETA " in place of the single space when IsBetaVersion is set.
        If IsBetaVersion Then
            VersionText = "v" & ProductVersion & " BETA " & BuildDate
        Else
            VersionText = "v" & ProductVersion & " " & BuildDate
        End If
        Return VersionText
    End Function

    Public Function SafeIsNumeric(ByVal s As String) As Boolean
        SafeIsNumeric = False
        ' Trim of Nothing gives "", so a null or all-blank string returns False; IsNumeric on its
        ' own would accept some of these.
        If Trim(s) = "" Then Exit Function 'do not want spaces to be considered numeric
        If IsNumeric(s) Then
            SafeIsNumeric = True
        End If
    End Function

    Public Function SafeGet(ByRef dr As DataRow, ByRef fld As String) As String
        'prevents exceptions when looking for a field in a datarow by returning a blank
        If dr.Table.Columns.Contains(fld) Then
            If IsDBNull(dr(fld)) Then
                Return ""
            Else
                Return CStr(dr(fld))
            End If
        Else
            Return ""
        End If
    End Function

    Public Function SafeGet(ByVal o As Object, Optional ByVal def As String = "") As String
        ' DBNull and Nothing both return def; any other object returns its ToString text.
        If IsDBNull(o) Then
            Return def
        End If
        If IsNothing(o) Then
            Return def
        End If
        Return o.ToString
    End Function

    Public Function SafeGetInt(ByVal o As Object, Optional ByVal def As Integer = 0) As Integer
        If IsNothing(o) Then
            Return def
        End If
        If IsDBNull(o) Then
            Return def
        End If
        ' IsNumeric runs first so CInt is reached only with numeric text; CInt then rounds to
        ' even, so "2.5" gives 2 and "3.5" gives 4.
        If Not IsNumeric(o) Then
            Return def
        End If
        Return CInt(o.ToString)
    End Function

    Public Function SafeGetDbl(ByVal o As Object, Optional ByVal def As Double = 0.0) As Double
        If IsNothing(o) Then
            Return def
        End If
        If IsDBNull(o) Then
            Return def
        End If
        If Not IsNumeric(o) Then
            Return def
        End If
        Return CDbl(o)
    End Function

    ''' <summary>
    ''' The default #12:00:00 AM# is midnight of Date.MinValue, which callers can compare against to
    ''' detect "no date".
    ''' </summary>
    Public Function SafeGetDate(ByVal o As Object, Optional ByVal def As Date = #12:00:00 AM#) As Date
        Dim d As Date = def
        If IsDBNull(o) Then
            Return def
        End If
        If IsNothing(o) Then
            Return def
        End If
        ' TryParse uses the current culture here, not GlobalizationProvider, so day/month order
        ' follows the machine settings.
        If Date.TryParse(CStr(o), d) Then Return d
        Return def
    End Function

    Public Function SafeGetBln(ByVal o As Object, ByVal def As Boolean) As Boolean
        If IsDBNull(o) Then
            Return def
        End If
        If IsNothing(o) Then
            Return def
        End If
        ' A blank string returns def because CBool("") would throw; text such as "True" or
        ' "False", or a number, goes to CBool, where 0 is False and any other number is True.
        If CStr(o) = "" Then
            Return def
        End If
        Return CBool(o)
    End Function

    Public Function SafeGet(ByVal sFilter As String, ByVal dt As DataTable, ByVal sField As String, Optional ByVal def As Integer = 0) As String
        ' Only the first matching row is used. No match gives an empty array (UBound -1), and that
        ' case and a DBNull field return def as text, so def 0 gives "0".
        Dim drs() As DataRow = dt.Select(sFilter)
        If IsNothing(drs) Then Return CStr(def)
        If UBound(drs) = -1 Then Return CStr(def)
        Dim dr As DataRow = drs(0)
        If IsDBNull(dr(sField)) Then
            Return CStr(def)
        End If
        Return CStr(dr(sField))
    End Function

    Public Function RoundToNearestFraction(ByVal dNum As Decimal, ByVal dNearestFraction As Decimal, _
            ByVal nDecimalPlaces As Integer) As Decimal
        'rounds a number to the nearest frational part where dNearestFraction must be .25, .5, .75 or any decimal fraction of 1
        'then returns it by also rounding to nDecimalPlaces
        'example dNum=.125, dNearestFraction=.25, nDecimalPlaces=4 -->.25
        If dNearestFraction > 0 And dNearestFraction <= 1 Then
            ' Floor keeps the whole part, so only the fraction is snapped. Example: dNum 3.37 with
            ' .25 gives 3 + .37; .37/.25 = 1.48 rounds to 1, 1/4 = .25, result 3.25. For a
            ' negative number, -1.1 gives -2 + .9, which snaps to 1, result -1.
            Dim Num1 As Decimal = Math.Floor(dNum)
            Dim dFrac As Decimal = dNum - Num1
            ' Dividing by 1/dNearestFraction is the same as multiplying by dNearestFraction; a
            ' midpoint such as .125/.25 = .5 rounds away from zero to 1.
            dFrac = Math.Round(dFrac / dNearestFraction, MidpointRounding.AwayFromZero) / (1D / dNearestFraction)
            RoundToNearestFraction = Math.Round(Num1 + dFrac, nDecimalPlaces, MidpointRounding.AwayFromZero)
        Else
            ' A fraction of zero, a negative fraction or one above 1 returns the input unchanged,
            ' with no rounding to nDecimalPlaces.
            RoundToNearestFraction = dNum
        End If
    End Function

    Public Function ReturnEmptyIfZero(ByVal dValue As Double) As String
        If dValue = 0.0 Then
            Return String.Empty
        Else
            ' ToString uses the current culture, so the decimal separator can differ between
            ' machines.
            Return dValue.ToString
        End If
    End Function

    Public Function FillAndShowCoilPopupWindow(ByVal objContent As Object, ByVal strCaption As String, ByVal bShowModal As Boolean) As String
        ' CType throws InvalidCastException if objContent is not a CoilPopupViewModel.
        Dim cpw As New CoilPopupWindow(CType(objContent, CoilPopupViewModel), bShowModal)
        cpw.Topmost = True
        cpw.WindowStartupLocation = Windows.WindowStartupLocation.CenterOwner
        cpw.Title = strCaption
        If bShowModal Then
            cpw.ShowDialog()
            ' A modal window blocks until closed and returns its MyDialogResult; a modeless window
            ' returns "NONE" at once because no result exists yet.
            FillAndShowCoilPopupWindow = cpw.MyDialogResult
        Else
            cpw.Show()
            FillAndShowCoilPopupWindow = "NONE"
        End If
    End Function

    Public Function EmptyToSpace(ByVal str As String) As String
        If str Is Nothing OrElse str.Length = 0 Then
            Return " "
        Else
            Return str
        End If
    End Function

    Public Function FilterAndCopyToTable(ByVal dtSource As DataTable, ByVal strColName As String, ByVal strFilterExpr As String, _
            ByVal strSortExpr As String, ByVal bRemoveDuplicates As Boolean) As DataTable
        ' The filter and sort are set on dtSource.DefaultView itself, so they are still in place
        ' on that view after this function returns.
        Dim dv As DataView = dtSource.DefaultView
        ' The clone has the source schema and no rows; it is what gets returned if an exception is
        ' raised before ToTable runs.
        Dim dt As DataTable = dtSource.Clone 'just in case...
        Try
            If strFilterExpr IsNot Nothing AndAlso strFilterExpr <> "" Then
                dv.RowFilter = strFilterExpr
            End If
            If strSortExpr IsNot Nothing AndAlso strSortExpr <> "" Then
                dv.Sort = strSortExpr
            End If
            If bRemoveDuplicates Then
                If (Not String.IsNullOrEmpty(strColName)) AndAlso strColName.Contains(",") Then
                    ' Several columns are passed as a comma list: "Name, Size" becomes
                    ' {"Name","Size"} after spaces are removed. The new table holds only those
                    ' columns, one row per distinct combination.
                    Dim cols() As String = strColName.Replace(" ", String.Empty).Split(New Char() {","c})
                    dt = dv.ToTable(bRemoveDuplicates, cols)
                Else
                    dt = dv.ToTable(bRemoveDuplicates, strColName)
                End If
            Else
                ' Without duplicate removal, strColName is ignored and all columns of the
                ' filtered, sorted rows are copied.
                dt = dv.ToTable
            End If

        Catch ex As Exception
            HandleException(ex, False, True, "Globals RemoveDuplicates")
        End Try
        Return dt
    End Function

    Public Sub ShowTimedMsgBox(ByVal strMsg As String, Optional ByVal iNbrSeconds As Integer = 1)
        Dim oDone As New System.Threading.ManualResetEvent(False)
        ' The closer thread starts before MsgBox because MsgBox blocks this thread until the box
        ' closes.
        Dim oThread As New System.Threading.Thread(Sub() CloseTimedMsgbox(iNbrSeconds, oDone))
        oThread.Start()
        MsgBox(strMsg)
        ' Setting the event wakes the waiting thread early so it exits without sending Enter.
        oDone.Set()
    End Sub

    ''' <summary>
    ''' The Enter keystroke goes to whichever window has focus when the delay ends, unless the box
    ''' was closed first (oDone set).
    ''' </summary>
    Public Sub CloseTimedMsgbox(ByVal delay As Object, ByVal oDone As System.Threading.ManualResetEvent)
        ' WaitOne returns True when oDone is set before the timeout (seconds times 1000 ms),
        ' meaning the box is already closed.
        If oDone.WaitOne(CInt(delay) * 1000) Then Exit Sub
        'This keybd_event method (keybd in winUser.h) synthesizes a keystroke.
        'More information can be found at: http://msdn2.microsoft.com/en-us/library/ms646304(VS.85).aspx
        keybd_event(VK_RETURN, 0, KEYEVENTF_KEYDOWN, 0)
        keybd_event(VK_RETURN, 0, KEYEVENTF_KEYUP, 0)
    End Sub

    ''' <summary>
    ''' Win32 keybd_event from user32; the parameters are declared as Byte here.
    ''' </summary>
    Public Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Byte, ByVal dwExtraInfo As Byte)
    'This method is in the user32.dll.  

    Public Sub HandleException(ByVal e As System.Exception, Optional ByVal bNotifyUser As Boolean = True, Optional ByVal bLogException As Boolean = True, Optional ByVal sExtraInfo As String = "")
        ' The log is appended, with a divider line, the time and sExtraInfo before the exception
        ' text.
        If bLogException Then
            Try
                Dim sDirectory = ""
                sDirectory = Globals.gDataDirectory
                ' Any failure while writing the log, including a missing or read-only data folder,
                ' is swallowed so error handling itself never throws from logging.
                Dim sw As New System.IO.StreamWriter(sDirectory & "\Error.log", True)
                sw.WriteLine("------------------------------------------------------------")
                sw.WriteLine(DateAndTime.Now)
                sw.WriteLine("*****" & sExtraInfo)
                If Not e Is Nothing Then
                    sw.WriteLine(e.Message)
                    sw.WriteLine(e.ToString)
                End If
                sw.Close()
            Catch ex2 As Exception
                'Do nothing
            End Try
        End If
        ' The user is shown a message only when an exception object is given, even if bNotifyUser
        ' is True.
        If bNotifyUser AndAlso (Not e Is Nothing) Then
            ShowMessageBoxOnTop(sExtraInfo & vbCrLf & e.Message & vbCrLf & e.ToString & vbCrLf)
        End If
    End Sub

    ''' <summary>
    ''' Same as the exception overload but logs a plain message; an empty msg still writes the
    ''' header lines and shows no message box.
    ''' </summary>
    Public Sub HandleException(ByVal msg As String, Optional ByVal bNotifyUser As Boolean = True, Optional ByVal bLogException As Boolean = True, Optional ByVal sExtraInfo As String = "")
        If bLogException Then
            Try
                Dim sDirectory = ""
                sDirectory = Globals.gDataDirectory
                Using sw As New System.IO.StreamWriter(sDirectory & "\Error.log", True)
                    sw.WriteLine("------------------------------------------------------------")
                    sw.WriteLine(DateAndTime.Now)
                    sw.WriteLine("*****" & sExtraInfo)
                    If Not String.IsNullOrEmpty(msg) Then
                        sw.WriteLine(msg)
                    End If
                End Using
            Catch ex2 As Exception
                'Do nothing
            End Try
        End If
        If bNotifyUser AndAlso (Not String.IsNullOrEmpty(msg)) Then
            ShowMessageBoxOnTop(sExtraInfo & vbCrLf & msg & vbCrLf)
        End If
    End Sub

    Public Sub ShowMessageBoxOnTop(ByVal sMessage As String)
        ' CheckAccess is True only on the UI thread; from any other thread the call is sent to the
        ' UI dispatcher, which runs this same sub again and takes the first branch.
        If System.Windows.Application.Current.Dispatcher.CheckAccess() Then
            ' DefaultDesktopOnly shows the box on the active desktop with no owner window, so it
            ' stays visible over the application.
            System.Windows.MessageBox.Show(sMessage, "Warning", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk, System.Windows.MessageBoxResult.OK, System.Windows.MessageBoxOptions.DefaultDesktopOnly)
        Else
            Dim delgShowMessageBoxOnTop As HandleShowMessage = AddressOf ShowMessageBoxOnTop
            System.Windows.Application.Current.Dispatcher.Invoke(delgShowMessageBoxOnTop, sMessage)
        End If
    End Sub

    Delegate Sub HandleShowMessage(sMsg As String)

    Public Function GetExportFolderPath() As String
        'set up the directory that was used so user can find it later from C:\Users\<UserName>\AppData\Local\Daldavan\Exports
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Daldavan\Exports\")
    End Function

    Public Sub OpenStandardDocument()
        Try
            ' The document opens with the shell's default viewer; a missing file or no registered
            ' viewer is ignored without any message.
            Process.Start(AppDomain.CurrentDomain.BaseDirectory & "Docs\" & "AHRI_Standard_885.pdf")
        Catch ex As Exception

        End Try
    End Sub

End Module
