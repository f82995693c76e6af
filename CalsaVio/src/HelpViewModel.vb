' Backs the help screen. The constructor wires six relay commands to handlers, copies the data and
' program folder paths and version details from global state into plain properties, and loads
' numbered release notes. Only ReleaseNotesText raises change notification, so the other display
' values stay as they were when the view model was built. The commands open an e-mail support
' dialog, report an update check in a message box, start a download, open either folder in the
' shell, and import an older user data file the user picks.
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Command

Public Class HelpViewModel

    Inherits ViewModelBase

    Public Property EmailTechSupportCommand As RelayCommand
    Public Property CheckUpdateCommand As RelayCommand
    Public Property DownloadUpdateCommand As RelayCommand
    Public Property MigrateUserDataCommand As RelayCommand
    Public Property OpenProgramFolderCommand As RelayCommand
    Public Property OpenDataFolderCommand As RelayCommand
    '#####################################################################

    Public Property SetProgramPath As String
    Public Property SetDataPath As String
    ''' <summary>
    ''' Holds the literal text Yes or No rather than a Boolean, chosen from Globals.IsBetaVersion in
    ''' the constructor.
    ''' </summary>
    Public Property DispIsBetaVersion As String
    Public Property DispProductVersion As String
    Public Property DispBuildDate As String
    Public Property IncludeUserData As Boolean
    '#####################################################################
    Protected m_ReleaseNotesText As String

    Public Property ReleaseNotesText As String
        Get
            Return m_ReleaseNotesText
        End Get
        Set(value As String)
            m_ReleaseNotesText = value
            RaisePropertyChanged("ReleaseNotesText")
        End Set
    End Property
    Public Property ReleaseNotesVisibility As Boolean

    '#####################################################################

    Public Sub New()
        EmailTechSupportCommand = New RelayCommand(AddressOf OpenEmailSupport)
        CheckUpdateCommand = New RelayCommand(AddressOf CheckForUpdate)
        DownloadUpdateCommand = New RelayCommand(AddressOf DownloadLatestRelease)
        MigrateUserDataCommand = New RelayCommand(AddressOf StartToMigrateUserData)
        OpenDataFolderCommand = New RelayCommand(AddressOf OpenDataFolder)
        OpenProgramFolderCommand = New RelayCommand(AddressOf OpenProgramFolder)
        IncludeUserData = False

        SetDataPath = Globals.gDataDirectory
        SetProgramPath = gProgramDirectory
        If Globals.IsBetaVersion = True Then
            DispIsBetaVersion = "Yes"
        Else
            DispIsBetaVersion = "No"
        End If

        DispProductVersion = ProductVersion
        DispBuildDate = BuildDate

        ' Must be True before UpdateReleaseNotes runs, because that method loads nothing
        ' otherwise; clearing the text first leaves it blank when no release is found.
        ReleaseNotesVisibility = True
        ReleaseNotesText = ""
        UpdateReleaseNotes()
    End Sub
    Private Sub OpenEmailSupport()
        Dim myform = New EmailSupportForm
        Dim myVM = New EmailSupportViewModel
        myform.DataContext = myVM
        myform.ShowDialog()
    End Sub
    Public Sub CheckForUpdate()
        If UpdateManager.CheckForUpdate("WelveVia", CurrentUpdateVersion) = True Then
            MsgBox("Found new update for WelveVia !")
        Else
            MsgBox("Didn't find update for WelveVia !")
        End If
    End Sub
    Public Sub DownloadLatestRelease()
        UpdateManager.DownloadUpdate("")
    End Sub
    Private Sub UpdateReleaseNotes()
        If ReleaseNotesVisibility = True Then
            Dim release_mngr As New ReleaseNotesManager
            ' Notes come from the Note table of the manager's release set, and only when
            ' FoundRelease is True.
            If release_mngr.FoundRelease = True Then SetReleaseText(release_mngr.ReleaseSet.Tables("Note"))
        End If

    End Sub
    Private Sub SetReleaseText(dtNotes As DataTable)
        Dim sNewNote As String
        Dim sTempNote As String
        Dim iCt As Integer

        If dtNotes Is Nothing = False Then
            If dtNotes.Columns.Contains("Details") Then
                Me.ReleaseNotesText = ""
                sNewNote = ""
                iCt = 0
                ' The counter advances for every row, blank ones included, so numbers follow row
                ' position: rows a, blank, b give 1.  a and 3.  b, each ended by CR LF.
                For Each row As DataRow In dtNotes.Rows
                    iCt += 1
                    ' VB strings have no escapes, so this removes the two-character text
                    ' backslash-n, not a line break; SafeGet is given an empty default for the
                    ' Details cell.
                    sTempNote = SafeGet(row("Details"), "").Trim.Replace("\n", "")
                    If sTempNote <> "" Then
                        sTempNote = iCt & ".  " & sTempNote & vbCrLf
                        sNewNote &= sTempNote
                    End If
                Next
                If String.IsNullOrEmpty(sNewNote) = False Then Me.ReleaseNotesText = sNewNote
            End If
        End If
    End Sub
    Private Sub OpenDataFolder()
        OpenFolder(Me.SetDataPath)
    End Sub
    Private Sub OpenProgramFolder()
        OpenFolder(Me.SetProgramPath)
    End Sub

    Private Sub OpenFolder(sPath As String)
        Try
            ' Starting a folder path opens it in the shell; any exception, such as one for a
            ' missing folder, is caught and dropped, so the command returns quietly.
            Process.Start(sPath)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Imports the user data of an older UserData.mdb that the user picks into this installation's.
    ''' </summary>
    Public Sub StartToMigrateUserData()
        Dim dlg As New Microsoft.Win32.OpenFileDialog With {.Title = "Older user data to migrate", .Filter = "User data (*.mdb)|*.mdb"}
        ' A cancelled dialog returns before any import; the target file is UserData.mdb resolved
        ' through Globals.GetDataPath.
        If dlg.ShowDialog() <> True Then Return
        Dim userdata = New UserDataImporter(True)
        userdata.StartImportMDB(dlg.FileName, Globals.GetDataPath("UserData.mdb"))
    End Sub

End Class
