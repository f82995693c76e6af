Imports System.Net.Mail
Imports System.Runtime.Serialization

' The tests share the program's global state (Globals, My.Settings), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Covers the support mail, the project header, command gating and the release notes. Each test
''' changes Globals or My.Settings and writes the old values back in Finally.
''' </summary>
Public Class ShellTests

    <Fact>
    Public Sub SupportMailGoesThroughTheRelayTheSettingsName()
        ' The default settings instance is shared by the whole process, so host and port are reset
        ' to "" and 0 in Finally.
        Dim settings = Global.CalsaVio.My.MySettings.Default
        ' The local relay records each raw message it receives in Messages; Using disposes it even
        ' when an assertion fails.
        Using relay As New SmtpRelay.SmtpRelayStandIn()
            Try
                settings.SupportSmtpHost = "127.0.0.1"
                settings.SupportSmtpPort = relay.Port
                Dim msg As New MailMessage("user@example.com", "support@example.com", "Support request", "The coil selection fails.")
                Call New DaldavanEmail().Send(msg, False)
                ' Exactly one message arrives, and its raw text carries the Subject header and the
                ' body.
                Assert.Single(relay.Messages)
                Assert.Contains("Subject: Support request", relay.Messages(0))
                Assert.Contains("The coil selection fails.", relay.Messages(0))

                ' With no relay listening the error reaches the caller, which then reports that
                ' the request was not submitted and keeps Error.log.
                relay.Dispose()
                ' Once the relay is disposed nothing listens on the port, so sending fails with
                ' SmtpException; ThrowsAny also accepts types derived from it.
                Assert.ThrowsAny(Of SmtpException)(Sub() Call New DaldavanEmail().Send(New MailMessage("user@example.com", "support@example.com", "Again", ""), False))
            Finally
                settings.SupportSmtpHost = ""
                settings.SupportSmtpPort = 0
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ProjectHeaderNamesTheContactsTheProjectPointsTo()
        Dim sOldData As String = Globals.gDataDirectory
        Dim oldProject As Project = Globals.gCurrentProject
        Try
            Globals.gDataDirectory = ""
            Dim vm As New ProjectsViewModel()
            Dim drProject As DataRow = vm.Projects.Projects.NewRow()
            drProject("ID") = 7
            drProject("ProjectName") = "Library"
            drProject("ContractorID") = 3
            drProject("EngineerID") = 4
            vm.Projects.Projects.Rows.Add(drProject)
            ' Rows are added first and their fields set afterwards; columns that are not set keep
            ' their defaults, so the engineer has no Company.
            vm.Contacts.Contractors.Rows.Add(vm.Contacts.Contractors.NewRow())
            vm.Contacts.Contractors.Rows(0)("ID") = 3
            vm.Contacts.Contractors.Rows(0)("Company") = "Acme Mechanical"
            vm.Contacts.Engineers.Rows.Add(vm.Contacts.Engineers.NewRow())
            vm.Contacts.Engineers.Rows(0)("ID") = 4
            vm.Contacts.Engineers.Rows(0)("Contact") = "J. Doe"

            ' The project is created without its constructor, so ProjectID is its only member set.
            ' The lookup goes from this ID to the project row, then to the contact through
            ' ContractorID or EngineerID.
            Globals.gCurrentProject = CType(FormatterServices.GetUninitializedObject(GetType(Project)), Project)
            Globals.gCurrentProject.ProjectID = 7
            Assert.Equal("Acme Mechanical", vm.ExtractContactInfo("CONTRACTOR"))
            ' Without a company the contact's name stands in.
            Assert.Equal("J. Doe", vm.ExtractContactInfo("ENGINEER"))
            ' A contact kind with no table behind it gives "".
            Assert.Equal("", vm.ExtractContactInfo("CUSTOMER"))
            Globals.gCurrentProject.ProjectID = 8
            ' ID 8 matches no project row, so there is no contact either.
            Assert.Equal("", vm.ExtractContactInfo("CONTRACTOR"))
        Finally
            Globals.gDataDirectory = sOldData
            Globals.gCurrentProject = oldProject
        End Try
    End Sub

    <Fact>
    Public Sub WithoutAProjectOnlyProjectsToolsAndHelpOpen()
        Dim oldProject As Project = Globals.gCurrentProject
        Try
            Globals.gCurrentProject = Nothing
            Dim vm As New MainWindowViewModel()
            ' With gCurrentProject Nothing, commands that need a project answer False from
            ' CanExecute.
            Assert.False(vm.ViewDefaultsCommand.CanExecute(Nothing))
            Assert.False(vm.ViewTUCommand.CanExecute(Nothing))
            Assert.False(vm.ViewScheduleCommand.CanExecute(Nothing))
            Assert.True(vm.ViewProjectsCommand.CanExecute(Nothing))
            Assert.True(vm.ViewToolsCommand.CanExecute(Nothing))
            Assert.True(vm.ViewHelpCommand.CanExecute(Nothing))
        Finally
            Globals.gCurrentProject = oldProject
        End Try
    End Sub

    ' The Help screen numbers the release notes read from the ReleaseLog.xml beside the program.
    <Fact>
    Public Sub HelpShowsTheReleaseNotesOfTheReleaseLog()
        Dim vm As New HelpViewModel()
        ' The note text is read when the view model is built. The assertion depends on the first
        ' note of ReleaseLog.xml naming version 1.57, numbered "1." followed by two spaces.
        Assert.StartsWith("1.  Version 1.57", vm.ReleaseNotesText)
    End Sub

End Class
