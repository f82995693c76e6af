Imports System.Data.OleDb


''' <summary>
''' This class processes all the line item operations passed by LineItemOperationMessage
''' </summary>
''' <remarks></remarks>
Public Class LineItemProcessor
    ''' <summary>
    ''' Set True only while Process is working and cleared in its Finally. A call that arrives while
    ''' it is set returns at once, so overlapping requests are dropped rather than queued.
    ''' </summary>
    Public Running As Boolean
    ''' <summary>
    ''' A one-shot gate: Process does nothing unless a caller has set this True beforehand, and a
    ''' run that gets past the guards clears it again. Each request must therefore re-arm it before
    ''' calling Process.
    ''' </summary>
    Public HandleRequest As Boolean

    ''' <summary>
    ''' Both flags start False, so a new processor ignores Process until HandleRequest is set.
    ''' </summary>
    Public Sub New()
        Running = False
        HandleRequest = False
    End Sub

    ''' <summary>
    ''' Used to import excel files 
    ''' </summary>
    ''' <param name="o"></param>
    ''' <param name="vm"></param>
    ''' <remarks></remarks>
    Public Sub Process(ByVal o As LineItemOperationMessage, ByVal vm As Object)

        If (Not HandleRequest) Then Exit Sub
        If (Running) Then Exit Sub

        ' These returns come before the Try, so after them HandleRequest is left True. The next
        ' call can then still run without being re-armed.
        If (o.LineItems Is Nothing) Then Exit Sub
        If (o.LineItems.Count = 0) Then Exit Sub
        If (vm Is Nothing) Then Exit Sub

        ' Set just before the Try so the Finally always clears it, even if a view model method or
        ' cast throws.
        Running = True

        Try
            ' Dispatch on count. More than one line item takes the schedule-table path, which also
            ' needs a ScheduleTable with rows. Exactly one takes the single-item path, which uses
            ' the view model. For example, three items with an empty ScheduleTable do nothing, but
            ' both flags are still reset.
            If (o.LineItems.Count > 1) Then
                ' Process multiple serial calcs with one signal
                If (o.ScheduleTable IsNot Nothing) Then
                    If (o.ScheduleTable.Rows.Count > 0) Then
                        ProcessMultipleLineItems(o)
                    End If
                End If
            Else
                ' Process a single line item
                ProcessSingleLineItem(o, vm)
            End If
        Finally
            ' Both flags are cleared whether or not processing threw; any exception still
            ' propagates to the caller after this.
            Running = False
            HandleRequest = False
        End Try

    End Sub


    'Process all the Line Item Operations
    '----------------------------------------------------------------------------------------------------
    Public Sub ProcessSingleLineItem(ByVal o As LineItemOperationMessage, ByVal vm As Object)
        ' Stays 0 when FamilyType is none of TU, GRD or SL, and that 0 is what the save message
        ' then carries.
        Dim nFamilyType As Integer
        ' Stays Nothing for an unknown family type, which turns the first three operations below
        ' into no-ops.
        Dim ls As ViewModelBase = Nothing

        If (o.FamilyType = "TU") Then
            ' CType throws if vm is not the view model type matching the family code. The error
            ' passes through Process's Finally to the caller.
            ls = CType(vm, TUPerformanceViewModel)
            nFamilyType = FamilyTypes.TU
        ElseIf (o.FamilyType = "GRD") Then
            ls = CType(vm, GRDPerformanceViewModel)
            nFamilyType = FamilyTypes.GRD
        ElseIf (o.FamilyType = "SL") Then
            ls = CType(vm, SLPerformanceViewModel)
            nFamilyType = FamilyTypes.SL
        End If

        ' Operation is matched case-insensitively, so it must not be Nothing or ToUpper throws. An
        ' unrecognised operation does nothing.
        Select Case o.Operation.ToUpper
            Case "CALCULATE"
                If (ls Is Nothing) Then Exit Select
                ' Calls go through IScheduleItem, so each family's view model must implement it or
                ' this cast throws.
                CType(ls, IScheduleItem).DoCalculations()
            Case "SAVE"
                If (ls Is Nothing) Then Exit Select
                CType(ls, IScheduleItem).DoSave()
            ' Calculation runs before the save so that the stored values are the freshly computed
            ' results.
            Case "CALCULATESAVE"
                If (ls Is Nothing) Then Exit Select
                CType(ls, IScheduleItem).DoCalculations()
                CType(ls, IScheduleItem).DoSave()
            ' Does not need the view model. The family code and the table travel in the message,
            ' and the saving is done by whatever recipient is registered on the default Messenger
            ' for SaveCalcResultsMessage.
            Case "SAVE_AUTO_RESULTS_TO_SCHEDULE"
                ' We had an OEM Serial call on a single serial so and we already have a 
                ' LITable with all the values of interest. Save all the results to that table
                GalaSoft.MvvmLight.Messaging.Messenger.Default.Send(New SaveCalcResultsMessage(nFamilyType, o.ScheduleTable))
        End Select

    End Sub
    ''' <summary>
    ''' Maps the family code the same way as the single-item path but takes no view model. Only
    ''' SAVE_AUTO_RESULTS_TO_SCHEDULE has an effect here; other operations fall through.
    ''' </summary>
    Public Sub ProcessMultipleLineItems(ByVal o As LineItemOperationMessage)
        Dim nFamilyType As Integer

        If (o.FamilyType = "TU") Then
            nFamilyType = FamilyTypes.TU
        ElseIf (o.FamilyType = "GRD") Then
            nFamilyType = FamilyTypes.GRD
        ElseIf (o.FamilyType = "SL") Then
            nFamilyType = FamilyTypes.SL
        End If


        Select Case o.Operation.ToUpper
            Case "SAVE_AUTO_RESULTS_TO_SCHEDULE"
                ' We had an OEM Serial call on serials so
                ' we already have a LITable with all the values of interest. Save all the results to that table
                GalaSoft.MvvmLight.Messaging.Messenger.Default.Send(New SaveCalcResultsMessage(nFamilyType, o.ScheduleTable))

        End Select
    End Sub


    ''' <summary>
    ''' Reads every row of the named table for the current project, ordered by ID. An empty
    ''' DataTable is returned for an empty name, on any database failure, or when nothing is found.
    ''' The table name is concatenated into the statement, while the project ID is bound to the
    ''' single "?".
    ''' </summary>
    Public Shared Function GetScheduleLITable(ByVal sTable As String) As DataTable
        Dim t As New DataTable
        If (Not String.IsNullOrEmpty(sTable)) Then
            Dim sSQLLI As String
            ' The connection is never opened explicitly; the data adapter's Fill opens a closed
            ' connection itself and closes it again afterwards.
            Dim DBcon As New OleDbConnection
            Dim DBcmd As OleDbCommand
            Dim ds As New DataSet
            Try
                sSQLLI = "SELECT * FROM " & sTable & " WHERE ProjectID = ? ORDER BY ID ASC"
                DBcon.ConnectionString = My.Settings.UserDataConnectionString
                DBcmd = New OleDbCommand(sSQLLI, DBcon)
                ' OleDb binds parameters by position, so this value fills the one "?" whatever
                ' name it is given.
                DBcmd.Parameters.AddWithValue("ProjectID", gCurrentProject.ProjectID)
                Dim adapter As New OleDbDataAdapter(DBcmd)
                adapter.Fill(ds)
                DBcon.Close()
            Catch ex As Exception
                ' Any partly filled data is discarded so that the emptiness check below falls back
                ' to the empty table.
                ds.Clear()
                ds.AcceptChanges()
            End Try
            ' t is replaced by the first result table only when the data set is not reported
            ' empty; otherwise the empty DataTable created at the top is returned.
            If (Not UtilityFunctions.IsDatasetEmpty(ds)) Then
                t = ds.Tables(0)
            End If
        End If
        Return t
    End Function

End Class

''' <summary>
''' Sends mail through an SMTP relay with fixed credentials and a fixed sender. Send takes a
''' prepared message, while SendEmail builds one from strings.
''' </summary>
Public Class DaldavanEmail

    ''' <summary>
    ''' Defaults that CreateClient uses when the settings give no host or no positive port.
    ''' </summary>
    Private Const HOST_NAME As String = "smtp.sendgrid.net"
    Private Const PORT_NUMBER As Integer = 587
    Private Const SMTP_USER_NAME As String = "apikey"
    ''' <summary>
    ''' Credentials applied to the client on every send, by both Send and SendEmail.
    ''' </summary>
    Private Const SMTP_PASSWORD As String = "<SENDGRID_API_KEY>"
    ''' <summary>
    ''' Every outgoing message gets this From address, replacing anything the caller set.
    ''' </summary>
    Private Const SupportedFromAddress As String = "noreply@mailer.example"

    Public Sub New()

    End Sub

    ''' <summary>
    ''' A client of the relay that the settings name, or of the program's own when they name none.
    ''' </summary>
    Private Shared Function CreateClient() As System.Net.Mail.SmtpClient
        ' For example, SupportSmtpHost empty and SupportSmtpPort 0 give the default host on port
        ' 587. A configured host with port 25 gives that host on 25.
        Dim sHost As String = If(String.IsNullOrEmpty(My.Settings.SupportSmtpHost), HOST_NAME, My.Settings.SupportSmtpHost)
        Dim nPort As Integer = If(My.Settings.SupportSmtpPort > 0, My.Settings.SupportSmtpPort, PORT_NUMBER)
        Return New System.Net.Mail.SmtpClient(sHost, nPort)
    End Function

    ''' <summary>
    ''' Sends the mail and disposes it; a send error reaches the caller.
    ''' </summary>
    Public Sub Send(ByVal mail As System.Net.Mail.MailMessage, ByVal bSendToDevTeam As Boolean)
        ' A new client is built for each send and disposed in the Finally below.
        Dim client As System.Net.Mail.SmtpClient = CreateClient()
        Dim basicAuthenticationInfo As New System.Net.NetworkCredential(SMTP_USER_NAME, SMTP_PASSWORD)
        client.UseDefaultCredentials = False
        client.Credentials = basicAuthenticationInfo
        Try
            mail.From = New System.Net.Mail.MailAddress(SupportedFromAddress)
            ' The fixed team recipients are appended to whatever To list the caller built. When
            ' the flag is False, the caller must already have added recipients.
            If (bSendToDevTeam) Then
                mail.To.Add("developer1@mailer.example")
                mail.To.Add("developer2@mailer.example")
                mail.To.Add("developer3@mailer.example")
            End If
            ' A failure here reaches the caller, but the Finally still disposes both the client
            ' and the message, so the caller must not reuse the MailMessage afterwards.
            client.Send(mail)
        Finally
            client.Dispose()
            mail.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the message itself and, unlike Send, swallows every failure. Priority and format must
    ''' not be Nothing, because ToUpper is called on both.
    ''' </summary>
    Public Sub SendEmail(ByVal from As String,
                         ByVal toAddresses As String,
                         ByVal priority As String,
                         ByVal attachmentURL As String,
                         ByVal subject As String,
                         ByVal body As String,
                         ByVal format As String)

        Dim mail As New System.Net.Mail.MailMessage
        mail.From = New System.Net.Mail.MailAddress(SupportedFromAddress)
        ' Handle the ToAddresses
        Dim sMailToAddresses(0) As String
        ' The array declared above holds one Nothing entry. When toAddresses is empty it stays
        ' that way, adding Nothing fails inside the Try, and the mail ends up with no recipients.
        If Not String.IsNullOrEmpty(toAddresses) Then
            If toAddresses.Contains(";") Then
                ' Contains semicolon separation, convert this to a string array and loop through each address
                sMailToAddresses = toAddresses.Split(";"c)
            Else
                ' Only contains one email address
                sMailToAddresses(0) = toAddresses
            End If
        End If
        ' Loop through and add every valid to address 
        If (sMailToAddresses.Length > 0) Then
            ' The array always has at least one entry here, whether from Split or the single slot.
            For Each sMailToAddress As String In sMailToAddresses
                ' Add the address to the mail object
                Try
                    ' Each address is added on its own, so a malformed or empty entry is skipped
                    ' without stopping the rest. For example, "a@x;b@x;" splits into three pieces,
                    ' and the empty last piece is dropped by the Catch.
                    mail.To.Add(sMailToAddress)
                Catch ex As Exception
                End Try
            Next
        End If
        ' For example, " high " becomes "HIGH" and gives High. Anything that is not HIGH or LOW,
        ' including an empty string, gives Normal.
        Select Case priority.ToUpper.Trim
            Case "HIGH"
                mail.Priority = System.Net.Mail.MailPriority.High
            Case "LOW"
                mail.Priority = System.Net.Mail.MailPriority.Low
            Case Else
                mail.Priority = System.Net.Mail.MailPriority.Normal
        End Select
        ' In Visual Basic, Nothing compares equal to "", so both skip this step. The value is
        ' passed to Attachment as a file name; if the file cannot be opened, the error is caught
        ' and the mail goes without it.
        If attachmentURL <> "" Then
            Try
                mail.Attachments.Add(New System.Net.Mail.Attachment(attachmentURL))
            Catch ex As Exception
            End Try
        End If
        mail.Subject = subject
        mail.Body = body
        ' Only "HTML", in any case and with surrounding spaces trimmed, makes the body HTML;
        ' everything else sends plain text.
        If format.ToUpper.Trim = "HTML" Then
            mail.IsBodyHtml = True
        Else
            mail.IsBodyHtml = False
        End If
        ' Send Mail
        Dim client As System.Net.Mail.SmtpClient = CreateClient()
        Dim basicAuthenticationInfo As New System.Net.NetworkCredential(SMTP_USER_NAME, SMTP_PASSWORD)
        client.UseDefaultCredentials = False
        client.Credentials = basicAuthenticationInfo
        Try
            ' Send failures are caught and discarded, so the caller gets no sign that the mail was
            ' not sent.
            client.Send(mail)
        Catch ex As Exception

        Finally
            client.Dispose()
            mail.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Only checks that the value is not blank and contains "@". For example, "a@" passes and
    ''' "user.example" fails.
    ''' </summary>
    Public Shared Function IsValidEmail(ByVal emailaddress As String) As Boolean
        ' Must be a valid email format
        If String.IsNullOrEmpty(emailaddress) OrElse emailaddress.Trim.Length = 0 Then Return False
        ' Must have @ 
        If Not emailaddress.Contains("@") Then Return False
        Return True
    End Function

End Class

''' <summary>
''' Caches two joined model tables loaded by Initialize and answers model-code lookups from them in
''' memory. Most lookups return an empty or invalid result until Initialized is True.
''' </summary>
Public Class ModelManager

    ''' <summary>
    ''' True only after an Initialize that found rows in both tables. Nothing in this class sets it
    ''' back to False, so a later failed reload keeps it True.
    ''' </summary>
    Dim _Initialized As Boolean

    Dim _ModelTreeJoin As DataTable
    Dim _ModelListJoin As DataTable

    Public Property Initialized As Boolean
        Get
            Return _Initialized
        End Get
        Set(ByVal value As Boolean)
            _Initialized = value
        End Set
    End Property

    Public Property ModelTreeJoin As Data.DataTable
        Get
            Return _ModelTreeJoin
        End Get
        Set(ByVal value As Data.DataTable)
            _ModelTreeJoin = value
        End Set
    End Property

    Public Property ModelListJoin As Data.DataTable
        Get
            Return _ModelListJoin
        End Get
        Set(ByVal value As Data.DataTable)
            _ModelListJoin = value
        End Set
    End Property

    ''' <summary>
    ''' The tables start empty rather than Nothing, so methods that do not check Initialized, such
    ''' as GetModelRow, search an empty table instead of throwing.
    ''' </summary>
    Public Sub New()
        ModelTreeJoin = New System.Data.DataTable
        ModelListJoin = New System.Data.DataTable
        Initialized = False
    End Sub

    ''' <summary>
    ''' Each fill swallows its own errors and leaves the previous table in place. A failed load
    ''' therefore just leaves Initialized False.
    ''' </summary>
    Public Sub Initialize()
        FillModelTreeJoin()
        FillModelListJoin()
        If (ModelListJoin.Rows.Count > 0) AndAlso (ModelTreeJoin.Rows.Count > 0) Then
            Initialized = True
        End If
    End Sub

    Private Sub FillModelTreeJoin()
        Dim modeltreeTable As New ModelsDataset.ModelTreeDataTable()
        Dim modeltreeTableAdapter As New ModelsDatasetTableAdapters.ModelTreeTableAdapter()
        Try
            ' The property is replaced only when the fill succeeds; on an exception, the earlier
            ' table stays.
            modeltreeTableAdapter.FillJoin(modeltreeTable)
            ModelTreeJoin = modeltreeTable
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FillModelListJoin()
        Dim modelListTable As New ModelsDataset.ModelListDataTable()
        Dim modelListTableAdapter As New ModelsDatasetTableAdapters.ModelListTableAdapter()
        Try
            ' Same pattern as the tree join: the property is kept unchanged when the fill throws.
            modelListTableAdapter.FillZenrodorModelJoin(modelListTable)
            ModelListJoin = modelListTable
        Catch ex As Exception

        End Try
    End Sub

    Public Function IsZenrodorModelSupported(ByVal sZenrodorModel As String) As Boolean
        Dim bSupported As Boolean = False
        If (Initialized) Then
            If (Not String.IsNullOrEmpty(sZenrodorModel)) Then
                ' The code is placed inside quotes in the filter expression. A code containing an
                ' apostrophe makes the expression invalid, and because there is no Try here, that
                ' exception reaches the caller.
                Dim aDR As Data.DataRow() = ModelListJoin.Select("ZenrodorModel='" & sZenrodorModel & "'")
                If aDR.Length > 0 Then
                    bSupported = True
                End If
            End If
        End If
        Return bSupported
    End Function

    Public Function GetExtModelDescriptionFromModelCode(ByVal sProductClass As String,
                                                        ByVal sModelCode As String) As String
        Dim ExtModelDescription As String = String.Empty
        If (Initialized) Then
            Try
                Dim Column As String = "ModelDescExtended"
                Dim SelectStr As String = String.Format("[FloModelCode] ='{0}'", sModelCode)
                Dim rows = ModelTreeJoin.Select(SelectStr)
                ' The description is returned only when exactly one tree row has this Flo model
                ' code. Zero or several matches, or an error, give an empty string.
                If rows.Length = 1 Then
                    ExtModelDescription = SafeGet(rows(0)(Column), "")
                End If
            Catch ex As Exception
            End Try
        End If
        Return ExtModelDescription
    End Function

    Public Function GetShortModDescriptionFromModelCode(ByVal sProductClass As String,
                                                        ByVal sModelCode As String) As String
        Dim ShortModelDescription As String = String.Empty
        If (Initialized) Then
            Try
                Dim Column As String = "ModelDescShort"
                Dim SelectStr As String = String.Format("[FloModelCode] ='{0}'", sModelCode)
                Dim rows = ModelTreeJoin.Select(SelectStr)
                ' Same rule as the extended description: exactly one matching row, otherwise an
                ' empty string.
                If rows.Length = 1 Then
                    ShortModelDescription = SafeGet(rows(0)(Column), "")
                End If
            Catch ex As Exception
            End Try
        End If
        Return ShortModelDescription
    End Function

    ''' <summary>
    ''' Returns a new ProductInformation whose Valid flag is set only when a row is found, so
    ''' callers must check Valid before using the fields.
    ''' </summary>
    Public Function FindProductByZenrodorModelCode(ByVal sZenrodorModel As String) As ProductInformation
        Dim objProduct As New ProductInformation
        If (Initialized) Then
            ' Nothing also equals String.Empty in Visual Basic, so a Nothing code skips the
            ' lookup.
            If (sZenrodorModel <> String.Empty) Then
                Try
                    ' Rows are sorted by Application descending, and the first is taken. For
                    ' example, with rows whose Application is "B" and "A", the "B" row supplies
                    ' the fields.
                    Dim aFound As DataRow() = ModelListJoin.Select("[ZenrodorModel] = '" & sZenrodorModel & "'", "[Application] DESC")
                    If aFound.Length > 0 Then
                        objProduct.ProductClass = SafeGet(aFound(0)("ProductClass"), "")
                        objProduct.FamilyCode = SafeGet(aFound(0)("FamilyCode"), "")
                        objProduct.ModelFamily = SafeGet(aFound(0)("ModelFamily"), "")
                        ' The Zenrodor code stored is the caller's argument, not a value read from
                        ' the row.
                        objProduct.ZenrodorModelCode = sZenrodorModel
                        objProduct.FloModelCode = SafeGet(aFound(0)("FloModel"), "")
                        objProduct.ModelType = SafeGet(aFound(0)("ModelType"), "")
                        objProduct.Valid = True
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
        Return objProduct
    End Function

    Public Function FindProduct(ByVal sZenrodorModel As String, ByVal sFloModel As String) As ProductInformation
        Dim objProduct As New ProductInformation
        If (Initialized) Then
            If (sZenrodorModel <> String.Empty) Then
                Try
                    ' get appropriate modellist join row
                    Dim sSelectStr As New Text.StringBuilder
                    sSelectStr.Append("[ZenrodorModel] = '" & sZenrodorModel & "'")
                    ' With a Flo model given, a row must match both codes. Without one, any row
                    ' for the Zenrodor code can win, again chosen by the Application ordering.
                    If (sFloModel <> String.Empty) Then
                        sSelectStr.Append("AND [FloModel] = '" & sFloModel & "'")
                    End If
                    Dim aFound As DataRow() = ModelListJoin.Select(sSelectStr.ToString, "[Application] DESC")
                    If aFound.Length > 0 Then
                        objProduct.ProductClass = SafeGet(aFound(0)("ProductClass"), "")
                        objProduct.FamilyCode = SafeGet(aFound(0)("FamilyCode"), "")
                        objProduct.ModelFamily = SafeGet(aFound(0)("ModelFamily"), "")
                        objProduct.ZenrodorModelCode = SafeGet(aFound(0)("ZenrodorModel"), "")
                        objProduct.FloModelCode = SafeGet(aFound(0)("FloModel"), "")
                        objProduct.ModelType = SafeGet(aFound(0)("ModelType"), "")
                        objProduct.Valid = True
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
        Return objProduct
    End Function

    Public Function GetFloModelFromZenrodorModel(ByVal ZenrodorModel As String, ByVal Application As String) As String
        Dim FloModel As String = String.Empty
        If (Initialized) Then
            If (ZenrodorModel <> String.Empty) Then
                Dim sSelectStr As String = String.Format("[ZenrodorModel] = '{0}'", ZenrodorModel)
                Dim sSelectStr2 As String = String.Format("[ZenrodorModel] = '{0}' AND [Application] = '{1}'", ZenrodorModel, Application)
                Dim dr As Data.DataRow
                ' A non-empty Application narrows the match to that application; otherwise the row
                ' SafeGetRow returns for the model code alone is used.
                If (Not String.IsNullOrEmpty(Application)) Then
                    dr = UtilityFunctions.SafeGetRow(ModelListJoin, sSelectStr2)
                Else
                    dr = UtilityFunctions.SafeGetRow(ModelListJoin, sSelectStr)
                End If
                If (dr IsNot Nothing) Then
                    FloModel = SafeGet(dr("FloModel"), "")
                End If
            End If
        End If
        Return FloModel
    End Function

    ''' <summary>
    ''' Delegates to FindProductByZenrodorModelCode, so the same Application ordering decides
    ''' between several rows. The result is empty when nothing is found or the manager is not
    ''' initialized.
    ''' </summary>
    Public Function GetProductClassFromZenrodorModel(ByVal modelCode As String) As String
        Dim pc As String = String.Empty
        Dim pi As ProductInformation = FindProductByZenrodorModelCode(modelCode)
        If pi.Valid Then
            pc = pi.ProductClass
        End If
        Return pc
    End Function

    ''' <summary>
    ''' Reverse lookup from a Flo model code to the Zenrodor code of the row SafeGetRow returns, or
    ''' empty when there is none.
    ''' </summary>
    Public Function GetZenrodorModelFromFloModel(ByVal FloModel As String) As String
        Dim sModelCode As String = String.Empty
        If (Initialized) Then
            If (FloModel <> String.Empty) Then
                Dim sSelectStr As String = String.Format("[FloModel] = '{0}'", FloModel)
                Dim dr As Data.DataRow = UtilityFunctions.SafeGetRow(ModelListJoin, sSelectStr)
                If (dr IsNot Nothing) Then
                    sModelCode = SafeGet(dr("ZenrodorModel"), "")
                End If
            End If
        End If
        Return sModelCode
    End Function

    ''' <summary>
    ''' Does not check Initialized, so before Initialize it searches the empty table created in New.
    ''' </summary>
    Public Function GetModelRow(ByVal nModelID As Integer) As Data.DataRow
        Return UtilityFunctions.SafeGetRow(ModelListJoin, "[ID]=" & nModelID)
    End Function

    ''' <summary>
    ''' Reads the ID of the view's current item with a late-bound index. The result is 0 when the
    ''' view source does not pass IsValidViewSource, or when the ID cannot be read as an integer.
    ''' </summary>
    Public Shared Function GetModelID(ByVal coll As System.Windows.Data.CollectionViewSource) As Integer
        Dim nModelID As Integer = 0
        If (UtilityFunctions.IsValidViewSource(coll, True) = True) Then
            nModelID = SafeGetInt(coll.View.CurrentItem("ID"), 0)
        End If
        Return nModelID
    End Function

End Class

Public Class TypeComparison

    ''' <summary>
    ''' Reads the DisconnectedItem static field of BindingExpressionBase by reflection, then
    ''' compares references. Not BindingFlags.Default sets every flag bit, so the lookup can include
    ''' non-public and static members.
    ''' </summary>
    Public Shared Function IsSentinelObject(ByVal obj As Object) As Boolean

        ' Helper to detect removal of object.

        ' The DisconnectedItem object is a sentinel value inserted in the ItemsSource
        ' during a DataBindingOperation if the item being bound was removed from the
        ' collection. The only thing you can do afterwards is compare the new  item with 
        ' this sentinel object to see if it is the one that disappeared, 

        Return GetType(System.Windows.Data.BindingExpressionBase).GetField("DisconnectedItem", Not Reflection.BindingFlags.Default).GetValue(Nothing) Is obj

    End Function

    ''' <summary>
    ''' Returns the same object that IsSentinelObject compares against, so callers can hold it and
    ''' compare it themselves.
    ''' </summary>
    Public Shared Function GetSentinelObject() As Object

        Return GetType(System.Windows.Data.BindingExpressionBase).GetField("DisconnectedItem", Not Reflection.BindingFlags.Default).GetValue(Nothing)

    End Function

    ''' <summary>
    ''' Compares reference identity, not Equals. Two equal but distinct objects give False, and two
    ''' Nothing values give True.
    ''' </summary>
    Public Shared Function CompareObject(ByVal refObj As Object, ByVal compObj As Object) As Boolean
        Return refObj Is compObj
    End Function


End Class
