' Backs a support-request form: it collects the user's contact details and issue text, validates
' them through IDataErrorInfo, and emails them to the support address with log and data files
' attached. The constructor runs SetDefaults and then ClearForm. CanSendEmail is recomputed by
' SetCanSendEmail each time a bound field is validated and after each state change.
' DoSendEmailCommand calls DoSendTechSupportEmail, which switches CurrentState to Sending and
' starts a fresh BackgroundWorker whose DoWork runs TryToSendEmail. When the worker completes,
' FinishedSendingEmail resets the form and raises RequestClose so the owning view can close.
Imports System.Net.Mail
Imports System.IO
Imports System.Linq
Imports System.Text
Imports System.ComponentModel
Imports System.Windows
Imports GalaSoft.MvvmLight
Imports GalaSoft.MvvmLight.Command

Public Class EmailSupportViewModel
    Inherits ViewModelBase
    Implements ComponentModel.IDataErrorInfo, ICloseable

#Region "Variable Declaration"
#Region "Enum"
    ''' <summary>
    ''' CanSend reads this state: it refuses only while the form is in Sending, which blocks a
    ''' second send until FinishedSendingEmail returns the form to Ready.
    ''' </summary>
    Public Enum FormState

        ''' <summary>
        ''' This is the state that the form is set to when it is ready to send an email
        ''' </summary>
        Ready

        ''' <summary>
        ''' This is the state that the form is set to while the email is being sent
        ''' </summary>
        ''' <remarks></remarks>
        Sending

    End Enum
#End Region
#Region "ICloseable Declaration"
    Event RequestClose() Implements ICloseable.RequestClose
#End Region
    Public Property DoSendEmailCommand As RelayCommand = New RelayCommand(AddressOf DoSendTechSupportEmail)


#Region "Variables"

    ''' <summary>
    ''' Setting this raises no change notification, so every place that changes it also recomputes
    ''' CanSendEmail straight after.
    ''' </summary>
    Private _CurrentState As FormState

#End Region

#End Region

#Region "Constructor"

    Public Sub New()

        ' Defaults must be set before ClearForm, because ClearForm judges CanSendEmail from the
        ' fields SetDefaults has just emptied, so the form starts unable to send.
        Me.Initialize()

    End Sub


#End Region

#Region "Properties"

#Region "Variables"


    Protected _CanSendEmail As Boolean
    Protected _SendFromEmailAddress As String
    Private _SendToEmailAddress As String
    Protected _UserPhone As String
    Protected _BestReachTime As String
    Protected _EnteredIssueText As String
    Protected _SendDataFiles As Boolean
    Private _EmailSubject As String
    Private _ErrorLogPath As String
    Private _TraceLogPath As String
    Private _UserDataPath As String
    Protected _SendingStatusVisibility As Windows.Visibility
    Protected _SendingStatusText As String

#End Region

#Region "Public Properties"


    Public Property CurrentState() As FormState
        Get
            Return _CurrentState
        End Get
        Set(value As FormState)
            _CurrentState = value
        End Set
    End Property

    Public Property CanSendEmail() As Boolean
        Get
            Return _CanSendEmail
        End Get
        Set(ByVal value As Boolean)
            If value <> _CanSendEmail Then
                _CanSendEmail = value
                MyBase.RaisePropertyChanged("CanSendEmail")
            End If
        End Set
    End Property

    Public Property SendFromEmailAddress() As String
        Get
            Return _SendFromEmailAddress
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing and "" as equal, so the first assignment of
            ' String.Empty over an unset field raises no PropertyChanged.
            If value <> _SendFromEmailAddress Then
                _SendFromEmailAddress = value
                MyBase.RaisePropertyChanged("SendFromEmailAddress")
            End If
        End Set
    End Property

    Public Property SendToEmailAddress() As String
        Get
            Return _SendToEmailAddress
        End Get
        Set(ByVal value As String)
            _SendToEmailAddress = value
        End Set
    End Property

    Public Property UserPhone() As String
        Get
            Return _UserPhone
        End Get
        Set(ByVal value As String)
            If value <> _UserPhone Then
                _UserPhone = value
                MyBase.RaisePropertyChanged("UserPhone")
            End If
        End Set
    End Property

    Public Property BestReachTime() As String
        Get
            Return _BestReachTime
        End Get
        Set(ByVal value As String)
            If value <> _BestReachTime Then
                _BestReachTime = value
                MyBase.RaisePropertyChanged("BestReachTime")
            End If
        End Set
    End Property

    Public Property EnteredIssueText() As String
        Get
            Return _EnteredIssueText
        End Get

        Set(ByVal value As String)
            If value <> _EnteredIssueText Then
                _EnteredIssueText = value
                MyBase.RaisePropertyChanged("EnteredIssueText")
            End If

        End Set
    End Property

    Public Property SendDataFiles() As Boolean
        Get
            Return _SendDataFiles
        End Get
        Set(ByVal value As Boolean)
            If value <> _SendDataFiles Then
                _SendDataFiles = value
                MyBase.RaisePropertyChanged("SendDataFiles")
            End If
        End Set
    End Property

    Public Property EmailSubject() As String
        Get
            Return _EmailSubject
        End Get
        Set(ByVal value As String)
            _EmailSubject = value
        End Set
    End Property

    Public Property ErrorLogPath() As String
        Get
            Return _ErrorLogPath
        End Get
        Set(ByVal value As String)
            _ErrorLogPath = value
        End Set
    End Property

    Public Property TraceLogPath() As String
        Get
            Return _TraceLogPath
        End Get
        Set(ByVal value As String)
            _TraceLogPath = value
        End Set
    End Property

    Public Property UserDataPath() As String
        Get
            Return _UserDataPath
        End Get
        Set(ByVal value As String)
            _UserDataPath = value
        End Set
    End Property

    Public Property SendingStatusVisibility() As Windows.Visibility
        Get
            Return _SendingStatusVisibility
        End Get
        Set(ByVal value As Windows.Visibility)
            If value <> _SendingStatusVisibility Then
                _SendingStatusVisibility = value
                MyBase.RaisePropertyChanged("SendingStatusVisibility")
            End If

        End Set
    End Property

    Public Property SendingStatusText() As String
        Get
            Return _SendingStatusText
        End Get
        Set(ByVal value As String)
            If value <> _SendingStatusText Then
                _SendingStatusText = value
                MyBase.RaisePropertyChanged("SendingStatusText")
            End If

        End Set
    End Property

#End Region

#Region "Lists"

    ''' <summary>
    ''' Each entry becomes a CC recipient in TryToSendEmail; an empty list sends the message to the
    ''' support address alone.
    ''' </summary>
    Public SupportEmailList As New List(Of String)
#End Region


#End Region

#Region "Commands"
#End Region


#Region "Methods"

    Public Sub Initialize()


        SetDefaults()
        ClearForm()


    End Sub

    Public Sub SetDefaults()
        ' The subject and the log paths are fixed here and not bound to the view, so their setters
        ' raise no notification.
        SendToEmailAddress = SupportEmailAddress
        UserPhone = String.Empty
        BestReachTime = String.Empty
        SendDataFiles = True
        EnteredIssueText = String.Empty
        SendingStatusText = String.Empty
        SendFromEmailAddress = String.Empty
        EmailSubject = "WelveVia " & ProductVersion & " " & BuildDate
        UserDataPath = GetDataPath("")
        TraceLogPath = GetDataPath("FLO_TraceLog.txt")
        ErrorLogPath = GetDataPath("Error.log")
    End Sub

    ''' <summary>
    ''' Resets the form for a new request without touching the entered text; FinishedSendingEmail
    ''' calls it after each send.
    ''' </summary>
    Public Sub ClearForm()
        SendingStatusVisibility = Visibility.Hidden
        CurrentState = FormState.Ready
        CanSendEmail = SetCanSendEmail()

    End Sub


    Public emailWorker As BackgroundWorker

    ''' <summary>
    ''' A new worker is built on every send, so each DoWork and RunWorkerCompleted handler is
    ''' attached exactly once per run.
    ''' </summary>
    Public Sub InitializeWorker()
        emailWorker = New BackgroundWorker()


        AddHandler emailWorker.DoWork, New System.ComponentModel.DoWorkEventHandler(
            Sub(s, e)
                TryToSendEmail()
            End Sub)

        ' BackgroundWorker raises RunWorkerCompleted on the thread that started it, so
        ' FinishedSendingEmail runs back on the thread that issued the command.
        AddHandler emailWorker.RunWorkerCompleted, New RunWorkerCompletedEventHandler(
            Sub(s, e)
                FinishedSendingEmail()
            End Sub)

        emailWorker.WorkerReportsProgress = True
        emailWorker.WorkerSupportsCancellation = True

    End Sub

    Public Function CanSend() As Boolean
        If CurrentState = FormState.Sending Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The CanSendEmail check guards against the command firing while fields are invalid or a send
    ''' is already in progress; setting Sending before recomputing turns CanSendEmail to False for
    ''' the whole send.
    ''' </summary>
    Public Sub DoSendTechSupportEmail()
        If CanSendEmail Then
            CurrentState = FormState.Sending
            CanSendEmail = SetCanSendEmail()
            InitializeWorker()
            emailWorker.RunWorkerAsync()
        End If
    End Sub


    Public Sub TryToSendEmail()
        Dim attFile As String = ""


        ' Runs on the worker thread; the state and flag are set again here and the status text is
        ' shown while the message is built and sent.
        CurrentState = FormState.Sending
        CanSendEmail = SetCanSendEmail()
        SendingStatusVisibility = Visibility.Visible
        SendingStatusText = "Transmitting data. Please wait..."

        'Build and send email
        'Set it to send email to SupportEmailAddress address
        Dim msg As New MailMessage(SupportEmailAddress, SupportEmailAddress, EmailSubject, "")

        'Add the CC to the account listed in the settings from the program options
        For Each cc As String In SupportEmailList
            msg.CC.Add(cc)
        Next


        'HTML format so that the response is easier to read for the tech team
        msg.IsBodyHtml = True

        ' Attach App error log file if exists
        Try
            ' Each attachment is wrapped in its own empty Catch, so a log that cannot be opened is
            ' left out while the email is still sent.
            If File.Exists(ErrorLogPath) Then
                Dim a As New System.Net.Mail.Attachment(ErrorLogPath)
                msg.Attachments.Add(a)
            End If
        Catch ex As Exception
        End Try

        ' Attach App trace log file if exists
        Try
            If File.Exists(TraceLogPath) Then
                Dim a As New System.Net.Mail.Attachment(TraceLogPath)
                msg.Attachments.Add(a)
            End If
        Catch ex As Exception
        End Try

        If SendDataFiles = True Then
            'Add the dat files to the email
            Try
                ' The folder and file names are joined by plain concatenation, so UserDataPath
                ' must end with a path separator for these files to land inside it.
                Dim f1 As String = UserDataPath & "UserData.mdb"
                attFile = UserDataPath & "UserData.dat"

                'Delete old dat file
                'If an error (can't delete it, etc.) occurs then just ignore it completely. It will just mean that
                'it could potentially send an extra data file when sending the tech support email, but there are no damages
                'and it won't prevent the program from running
                Try
                    ' File.Copy without overwrite throws when the target exists, so the stale copy
                    ' has to be deleted first; if that fails, the older copy is what gets
                    ' attached.
                    DeleteAttDataFile(attFile)
                    'Make a copy
                    File.Copy(f1, attFile)
                Catch ex As Exception
                End Try

                Dim TheFolder As New DirectoryInfo(UserDataPath)
                ' The copy is attached when it exists and skipped when it does not, so a failed
                ' copy still lets the email go out.
                For Each NextFile As FileInfo In TheFolder.GetFiles("UserData.dat")
                    Dim DatAttachment As New System.Net.Mail.Attachment(NextFile.FullName)
                    msg.Attachments.Add(DatAttachment)
                Next

            Catch ex As Exception

            End Try
        End If

        'Add message text from user and computer info from system info
        Try
            ' If gathering system info throws, the body holds only the user's details and the
            ' message is still sent with its attachments.
            Dim sysInfo As New WMI
            sysInfo.GetAllTheInfo()
            Dim body As String = sysInfo.CreateSystemInfo(SendFromEmailAddress, UserPhone, BestReachTime, EnteredIssueText)


            msg.Body = body
        Catch ex As Exception
            ' The fallback body separates its lines with newline characters rather than HTML tags,
            ' so HTML rendering is switched off to keep the line breaks.
            msg.IsBodyHtml = False
            msg.Body = "Email: " & SendFromEmailAddress & ControlChars.NewLine &
                "Phone: " & UserPhone & ControlChars.NewLine &
                "Best time to reach: " & BestReachTime & ControlChars.NewLine & ControlChars.NewLine &
                EnteredIssueText
        End Try

        Dim emails As New DaldavanEmail

        ' Send and display a not on screen that the message has been sent
        Try
            ' The error log is deleted only after a successful send, so a failed request leaves it
            ' in place to be attached on the next try.
            emails.Send(msg, False)
            ShowMessageBoxOnTop("Electronic support request has been submitted.")

            ' delete the attached error log file if exists
            Try
                File.Delete(ErrorLogPath)
            Catch ex As Exception
                Err.Clear()
            End Try

        Catch ex As Exception
            ' On failure the user sees the exception message, and the form still closes afterwards
            ' through RunWorkerCompleted.
            ShowMessageBoxOnTop("Request could not be submitted." + ControlChars.NewLine + _
                            "Reason [" + ex.Message + "]")
            HandleException(ex, False, True, "Request could not be submitted." + ControlChars.NewLine)
        End Try

        Try
            emails = Nothing
        Catch ex As Exception
        End Try

        'Delete data .DAT file that contains the info to be attached to the email
        If SendDataFiles = True Then
            ' The temporary data copy is removed whether or not the send succeeded; attFile was
            ' set at the start of the data-file block under the same SendDataFiles condition.
            DeleteAttDataFile(attFile)
        End If

    End Sub

    ''' <summary>
    ''' Errors are swallowed, so a locked or missing file never stops the request from finishing.
    ''' </summary>
    Public Sub DeleteAttDataFile(strFile As String)
        Try
            If File.Exists(strFile) Then
                File.Delete(strFile)
            End If
        Catch ex As Exception
            Err.Clear()
        End Try
    End Sub

    Private Sub FinishedSendingEmail()

        ' The form is reset before RequestClose so that a view reusing this instance would reopen
        ' it in the Ready state.
        SendingStatusText = ""
        ClearForm()

        CloseWindow()

    End Sub

    Public Sub CloseWindow()

        RaiseEvent RequestClose()

    End Sub

#Region "Email Address Validation Code"

    Public ReadOnly Property [Error] As String Implements ComponentModel.IDataErrorInfo.Error
        Get
            ' Passing Nothing runs every field check, so the whole-object error is the
            ' concatenation of the field messages.
            Return Item(Nothing)
        End Get
    End Property

    ''' <summary>
    ''' WPF calls this for each bound property while validating; an empty string means the field is
    ''' valid.
    ''' </summary>
    Public ReadOnly Property Item(ByVal columnName As String) As String Implements ComponentModel.IDataErrorInfo.Item
        Get
            Dim str As New StringBuilder()

            ' Messages are joined with no separator: with both fields blank, a Nothing column
            ' yields "Must enter an email addressMust enter an issue".
            If columnName Is Nothing OrElse columnName = "SendFromEmailAddress" Then
                str.Append(validateFromEmailAddress())
            End If

            If columnName Is Nothing OrElse columnName = "EnteredIssueText" Then
                str.Append(validateIssueText())
            End If

            'Must come at the end to check for if fields are blank
            CanSendEmail = SetCanSendEmail()

            ' Because CanSendEmail is recomputed on every validation call, the send button follows
            ' the user's typing without a separate notification.
            Return str.ToString()
        End Get
    End Property

    ''' <summary>
    ''' Uses the same checks as the IDataErrorInfo indexer, so the send button and the error
    ''' messages never disagree.
    ''' </summary>
    Public Function CheckRequiredFields() As Boolean

        ' Check the the email address and issue text are not empty

        If validateFromEmailAddress() <> String.Empty Then
            Return False
        ElseIf validateIssueText() <> String.Empty Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' True only when both required fields pass and the form is not Sending.
    ''' </summary>
    Public Function SetCanSendEmail() As Boolean
        If CheckRequiredFields() AndAlso CanSend() Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function IsEmailAddressValid(ByVal sFromEmail As String) As Boolean
        Dim bolValid As Boolean = False
        Try
            ' Validity is judged by whether MailMessage accepts the address without throwing; the
            ' test message is disposed at once and never sent.
            Dim message As New MailMessage(SendFromEmailAddress, SupportEmailAddress, "EmailSubject", "")
            message.Dispose()
            bolValid = True
        Catch
            Err.Clear()
            bolValid = False
        End Try
        Return (bolValid)

    End Function

    Public Function validateFromEmailAddress() As String
        If String.IsNullOrEmpty(SendFromEmailAddress) Then
            Return "Must enter an email address"
        ElseIf (Not SendFromEmailAddress.Contains("@") AndAlso SendFromEmailAddress.Length < 3) Then
            Return "Must enter a valid email address"
        ElseIf Not IsEmailAddressValid(SendFromEmailAddress) = True Then
            Return "Must enter a valid email address"
        End If
        Return String.Empty
    End Function

    Public Function validateIssueText() As String
        If String.IsNullOrEmpty(EnteredIssueText) Then
            Return "Must enter an issue"
        ElseIf EnteredIssueText.Trim.Length = 0 Then
            Return "Must enter an issue"
        End If
        Return String.Empty
    End Function

#End Region

#End Region

End Class
