' Starts the WPF application and holds its startup and shutdown handlers. The constructor installs
' the UI-thread exception handler, and then the Startup handler runs in order. It quits if another
' copy of the same executable is running, after restoring and focusing that copy's window. It then
' sets the directory globals, starts tracing, upgrades user data, loads preferences and then the
' project, and fills the unit conversion and label dictionaries. Win32Helper exposes the two
' user32 window calls used for restoring that window.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Management
Imports System.Windows

Public Class Application

    Public Sub New()
        ' The constructor runs before Startup, so exceptions raised on the dispatcher during
        ' startup already reach HandleException.
        SetupUnhandledExceptionHandling()
    End Sub

    Private Sub Application_Startup(sender As Object, e As StartupEventArgs) Handles Me.Startup
        bAppJustStarted = True  '  false when file loaded or created.

        ' RunningInstances returns 1 only when it found another process of this same executable,
        ' and it has already brought that window forward.
        If RunningInstances() > 0 Then
            Environment.Exit(0)
            End
        End If

        gProgramDirectory = AppDomain.CurrentDomain.BaseDirectory
        gDocumentsDirectory = GetExportFolderPath()
        gDataDirectory = GetDataPath("")
        ' Connection strings that use |DataDirectory| resolve to this folder, so this must run
        ' before the data upgrade and the preference and project loading below.
        AppDomain.CurrentDomain.SetData("DataDirectory", gDataDirectory)
        ' The path is built by plain concatenation, so it relies on gDataDirectory ending in a
        ' separator.
        gProductImagesDirectory = gDataDirectory & "ProductImages" & "\"

        Try
            ' Start tracing. If the trace file gets too large, delete it and start a new one.
            DeleteTraceIfLarge()
            ProgramTracer.BeginTrace()
        Catch ex As Exception
            ' A tracing failure is reported, but startup still continues.
            HandleException(ex, True, True, "ProgramTracer.BeginTrace()")
        End Try

        StartSection()
        TraceOut("Application_Startup:  gDataDirectory=" & gDataDirectory & "; gProgramDirectory=" & gProgramDirectory)

        ' Check if the program has been updated and must upgrade the database
        CheckAndPerformUserDataUpgrade()

        ' Preferences load before the project because the project ID to open comes from the
        ' LastOpenProjectID preference.
        LoadUserPreferencesAndProject()

        ' Dictionary.Add throws on a duplicate key, so this fill must happen only once per run.
        FillUnitConversionDictionaries()
        MyFormatterAndConverter = New FormatterAndConverter()
        ' Integer(2) gives three elements, indices 0 to 2, all zero.
        CurrentFloModels = New Integer(2) {}
    End Sub

    Private Sub Application_Exit(sender As Object, e As ExitEventArgs) Handles Me.Exit
        EndTrace()
    End Sub

    Private Sub SetupUnhandledExceptionHandling()
        ' Catch exceptions from the main UI dispatcher thread.
        ' VB.Net example: http://www.experts-exchange.com/Programming/Languages/.NET/Visual_Basic/WPF/Q_25913889.html
        AddHandler DispatcherUnhandledException,
                                New System.Windows.Threading.DispatcherUnhandledExceptionEventHandler _
                                   (Sub(sender, args)
                                        ' Each unhandled dispatcher exception is passed to
                                        ' HandleException with a label naming its source.
                                        HandleException(args.Exception, True, True, "Dispatcher.UnhandledException")
                                    End Sub)
    End Sub

    ''' <summary>
    ''' Counts other processes with this process name whose main module is this assembly's file, and
    ''' stops at the first match, so the result is only ever 0 or 1. Any exception, such as one from
    ''' reading another process's MainModule, gives 0.
    ''' </summary>
    Public Function RunningInstances() As Integer

        Try
            Dim Instances As Integer = 0
            Dim ThisInstance As Process = Process.GetCurrentProcess
            ' The "." machine name means the local computer.
            For Each OtherInstance As Process In Process.GetProcessesByName(ThisInstance.ProcessName, ".")
                If OtherInstance.Id <> ThisInstance.Id AndAlso
                    System.Reflection.Assembly.GetExecutingAssembly().Location.Replace("/", "\") = OtherInstance.MainModule.FileName Then
                    Instances += 1
                    ' get hWnd from instance you wish to focus
                    Dim hWnd As IntPtr = OtherInstance.MainWindowHandle
                    ' The handle is zero when the other process has no main window, and then
                    ' nothing is restored.
                    If Not IntPtr.Zero.Equals(hWnd) Then
                        ' restore instance and focus
                        Win32Helper.ShowWindow(hWnd, SW_RESTORE)
                        Win32Helper.SetForegroundWindow(hWnd)
                    End If
                    Return (Instances)
                End If
            Next
            Instances = 0
            Return (Instances)
        Catch ex As Exception
        End Try
        Return (0)
    End Function

    ''' <summary>
    ''' This is the Win32 ShowWindow command for restoring a minimized or maximized window.
    ''' </summary>
    Private Const SW_RESTORE As Integer = 9


    Private Sub LoadUserPreferencesAndProject()
        Try
            ' The project object comes from the application resources, and the cast fails if that
            ' key is missing or holds another type.
            gUserPreferences = New UserPreferences()
            gCurrentProject = CType(Resources("gCurrentProject"), Project)
        Catch ex As Exception
            TraceOut("***ERROR LOADING USER PREFERENCES, DataDirectory = '" & gDataDirectory & "'")
            HandleException(ex, True, True, "***ERROR LOADING USER PREFERENCES, DataDirectory = '" & gDataDirectory & "'")
        End Try

        Try
            ' If the first block failed, gCurrentProject or gUserPreferences may be Nothing, and
            ' the error is then caught here. The 0 is given to SafeGetInt as the fallback for the
            ' stored project ID.
            gCurrentProject.LoadCurrentProjectFromDatabase(SafeGetInt(gUserPreferences.GetPreference("LastOpenProjectID"), 0))
        Catch ex As Exception
            TraceOut("***ERROR LOADING USER PROJECT, DataDirectory = '" & gDataDirectory & "'")
            HandleException(ex, True, True, "***ERROR LOADING PROJECT, DataDirectory = '" & gDataDirectory & "'")
        End Try

    End Sub

    ''' <summary>
    ''' Conversion entries are expression strings in x with a rounding digit count, paired as
    ''' to-metric and to-imperial keys. Label entries map a quantity key to its unit text, for
    ''' example 1000 ft gives Round(304.8, 0) = 305 m.
    ''' </summary>
    Private Sub FillUnitConversionDictionaries()
        UnitConversionDictionary.Add("AltitudeToMetric", "Round(x * 0.3048, 0)")
        UnitConversionDictionary.Add("AltitudeToImperial", "Round(x * 3.28084, 0)")
        ImperialLabelDictionary.Add("Altitude", "ft above sea level")
        MetricLabelDictionary.Add("Altitude", "m above sea level")

        ' For example, 212 °F gives (212 - 32) * 5/9 = 100 °C.
        UnitConversionDictionary.Add("FarenheitToCelsius", "Round(((x  -  32)  *  5/9), 0)")
        UnitConversionDictionary.Add("CelsiusToFarenheit", "Round((x * 9/5 + 32), 0)")
        ImperialLabelDictionary.Add("degrees Farenheit", "°F")
        MetricLabelDictionary.Add("degrees Celsius", "°C")
        UnitConversionDictionary.Add("MBHtoKW", "Round((x / 3.412142), 1)")
        UnitConversionDictionary.Add("KWtoMBH", "Round((x * 3.412142), 1)")
        ImperialLabelDictionary.Add("mega BTU/hr", "mbh")
        MetricLabelDictionary.Add("kilowatts", "kw")
        ' For example, 100 gpm / 264.172051242 = 0.379 m³/min after rounding to 3 places.
        UnitConversionDictionary.Add("GallonsPerMinToMetric", "Round((x / 264.172051242), 3)")
        UnitConversionDictionary.Add("CubicMetersPerMinToImperial", "Round((x * 264.172051242), 3)")
        ImperialLabelDictionary.Add("gallons/min.", "gpm")
        MetricLabelDictionary.Add("cu. meters/min.", "m³/min")
        UnitConversionDictionary.Add("CubicFeetPerMinToMetric", "Round(x * 1.699, 0)")
        UnitConversionDictionary.Add("CubicMetersPerHrToImperial", "Round(x / 1.699, 0)")
        ImperialLabelDictionary.Add("cu. ft./min.", "ft³/min")
        MetricLabelDictionary.Add("cu. meters/hr.", "m³/h")
        UnitConversionDictionary.Add("FtH2OToMetric", "Round((x * 2.98898), 2)")
        UnitConversionDictionary.Add("KpaToImperial", "Round((x / 2.98898), 2)")
        ImperialLabelDictionary.Add("PressureFeet", "ft w.c.")
        MetricLabelDictionary.Add("PressureFeet", "kPa")
        UnitConversionDictionary.Add("InchesAirToMetric", "Round((x / 0.0393700790036), 3)")
        UnitConversionDictionary.Add("AirMMToImperial", "Round((x * 0.0393700790036), 3)")
        ImperialLabelDictionary.Add("inches water gauge", "w.g.")
        MetricLabelDictionary.Add("air column mm", "air col mm")

        ' These temperature keys only add labels and rely on the Fahrenheit/Celsius formulas
        ' above.
        ImperialLabelDictionary.Add("ColdAirTemp", "°F")
        MetricLabelDictionary.Add("ColdAirTemp", "°C")
        ImperialLabelDictionary.Add("HotAirTemp", "°F")
        MetricLabelDictionary.Add("HotAirTemp", "°C")
        ImperialLabelDictionary.Add("ReturnAirTemp", "°F")
        MetricLabelDictionary.Add("ReturnAirTemp", "°C")
        ImperialLabelDictionary.Add("SSPS", "°F")
        MetricLabelDictionary.Add("SSPS", "°C")
        ImperialLabelDictionary.Add("SSPW", "°F")
        MetricLabelDictionary.Add("SSPW", "°C")

        ' For example, 10 BTUh/ft² * 3.1545907 = 31.5 W/m².
        UnitConversionDictionary.Add("LoadToMetric", "Round((x * 3.1545907), 1)")
        UnitConversionDictionary.Add("LoadToImperial", "Round((x / 3.1545907), 1)")
        ImperialLabelDictionary.Add("Load", "BTUh/ft²")
        MetricLabelDictionary.Add("Load", "W/m²")
        UnitConversionDictionary.Add("GPMToMetric", "Round((x * 3.7854), 1)")
        UnitConversionDictionary.Add("LPMToImperial", "Round((x / 3.7854), 1)")
        ImperialLabelDictionary.Add("MaxFluidFlow", "gpm")
        MetricLabelDictionary.Add("MaxFluidFlow", "L/min")
        ImperialLabelDictionary.Add("FluidFlow", "GPM")
        MetricLabelDictionary.Add("FluidFlow", "L/min")
        ImperialLabelDictionary.Add("EFT", "°F")
        MetricLabelDictionary.Add("EFT", "°C")
        UnitConversionDictionary.Add("ThrowToMetric", "Round(x * 0.00508, 2)")
        ' The two directions round differently, for example 100 ft/min gives 0.51 m/s, and 0.51 /
        ' 0.00508 = 100.39 gives back 100.
        UnitConversionDictionary.Add("ThrowToImperial", "Round(x / 0.00508, 0)")
        ImperialLabelDictionary.Add("Throw", "ft/min")
        MetricLabelDictionary.Add("Throw", "m/s")
        ImperialLabelDictionary.Add("Distance", "ft")
        MetricLabelDictionary.Add("Distance", "m")
        ' The two factors are near reciprocals, for example 1 in. w.c. gives 249.1 Pa, and 249.1 *
        ' 0.0040146307 = 1.00.
        UnitConversionDictionary.Add("PressureToMetric", "Round(x * 249.0889137076,  1)")
        UnitConversionDictionary.Add("PressureToImperial", "Round(x * 0.0040146307, 2)")
        ImperialLabelDictionary.Add("Pressure", "in. w.c.")
        MetricLabelDictionary.Add("Pressure", "Pa")
        UnitConversionDictionary.Add("InchesToMetric", "Round(x * 25.4, 0)")
        UnitConversionDictionary.Add("MMToImperial", "Round(x / 25.4, 0)")
        ImperialLabelDictionary.Add("Inches", "in.")
        MetricLabelDictionary.Add("Inches", "mm")
        ' For example, 100 ft / 3.28084 = 30.48, which rounds to 30 m.
        UnitConversionDictionary.Add("FeetToMetric", "Round(x / 3.28084, 0)")
        UnitConversionDictionary.Add("MetersToImperial", "Round(x * 3.28084, 0)")
        ImperialLabelDictionary.Add("Feet", "ft.")
        MetricLabelDictionary.Add("Feet", "m")
        UnitConversionDictionary.Add("CubicFeetToMetric", "Round(x / 35.3147, 0)")
        UnitConversionDictionary.Add("CubicMToImperial", "Round(x * 35.3147, 0)")
        ImperialLabelDictionary.Add("CubicFeet", "ft³")
        MetricLabelDictionary.Add("CubicFeet", "m³")
        ImperialLabelDictionary.Add("Time", "sec")
        MetricLabelDictionary.Add("Time", "sec")
        UnitConversionDictionary.Add("AirVelToMetric", "Round(x * 0.00508, 1)")
        UnitConversionDictionary.Add("AirVelToImperial", "Round(x / 0.00508, 1)")
        UnitConversionDictionary.Add("FluidVelToMetric", "Round(x / 3.28084, 2)")
        UnitConversionDictionary.Add("FluidVelToImperial", "Round(x * 3.28084, 2)")
        ImperialLabelDictionary.Add("AirFaceVelocity", "fpm")
        MetricLabelDictionary.Add("AirFaceVelocity", "m/s")
        ImperialLabelDictionary.Add("FluidTubeVelocity", "fps")
        MetricLabelDictionary.Add("FluidTubeVelocity", "m/s")
        ' For example, 212 CFM / 2.11887 = 100.05, giving 100.1 L/s, while the imperial direction
        ' rounds to whole CFM.
        UnitConversionDictionary.Add("AirflowToMetric", "Round(x / 2.11887, 1)")
        UnitConversionDictionary.Add("AirflowToImperial", "Round(x * 2.11887, 0)")
        ImperialLabelDictionary.Add("Airflow", "CFM")
        MetricLabelDictionary.Add("Airflow", "L/s")

        ' This key only has labels and no conversion formula in this table.
        ImperialLabelDictionary.Add("CurvedDiffuser_Length", "(Nearest 1/32 in)")
        MetricLabelDictionary.Add("CurvedDiffuser_Length", "cm")

    End Sub

End Class

''' <summary>
''' Declare Unicode binds these shared functions to the user32 exports through platform invoke.
''' </summary>
Public NotInheritable Class Win32Helper

    Public Declare Unicode Function SetForegroundWindow Lib "user32.dll" (handle As IntPtr) As Boolean

    Public Declare Unicode Function ShowWindow Lib "user32.dll" (handle As IntPtr, nCmd As Integer) As Boolean

End Class
