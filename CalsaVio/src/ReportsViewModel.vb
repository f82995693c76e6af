' Exposes a bindable command that exports the current project's two master-schedule tables to an
' Excel workbook, one sheet each. The command ignores its parameter and calls DoRunReport.
' DoRunReport reads both tables through OLE DB, filtered by the global current project's ID,
' gathers them in a DataSet in a fixed order and passes it to clsExportToExcel. OpenDocument is a
' separate helper that opens a file with its associated program and reports failures in a message
' box.
Imports System.ComponentModel
Imports System.Data
Imports GalaSoft.MvvmLight
Public Class ReportsViewModel
    Inherits ViewModelBase

    Public Property RunReportCommand() As RelayCommand
        Get
            Return m_RunReportCommand
        End Get
        Set(ByVal value As RelayCommand)
            m_RunReportCommand = value
        End Set
    End Property
    Private m_RunReportCommand As RelayCommand

    Sub New()
        ' The command has no predicate, so it is always enabled, and the bound parameter is
        ' discarded.
        Me.RunReportCommand = New RelayCommand(Sub(cmd) DoRunReport())
    End Sub

    Public Sub DoRunReport()

        Dim dtGRD As New DataTable
        Dim dtTU As New DataTable
        Dim xlsDS As New DataSet

        dtGRD = GetGRDDataTable()
        dtTU = GetTUDataTable()

        ' Each name is set by index right after its Add, so the order matters. GRD becomes the
        ' first worksheet and TU the second, and the exporter uses these names as sheet names.
        xlsDS.Tables.Add(dtGRD)
        xlsDS.Tables(0).TableName = "GRD"
        xlsDS.Tables.Add(dtTU)
        xlsDS.Tables(1).TableName = "TU"

        ' Create native Excel spreadsheet
        Dim objExportToExcel As New clsExportToExcel()
        objExportToExcel.DatasetToExcel(xlsDS)

    End Sub

    Public Sub OpenDocument(ByVal sFullPath As String)

        Dim strFileType As String

        ' Takes the text after the last dot, so "C:\a\report.xlsx" gives "xlsx". With no dot,
        ' InStrRev returns 0 and the whole path is used. The cases below compare case-sensitively,
        ' so "PDF" falls to Case Else.
        strFileType = Mid(sFullPath, InStrRev(sFullPath, ".") + 1)

        Try
            Process.Start(sFullPath)
        Catch ex As ComponentModel.Win32Exception
            ' Native error 2 is the Win32 file-not-found code. It is checked before any
            ' extension-based message.
            If ex.NativeErrorCode = 2 Then
                MsgBox("The selected document could not be found on your system.")
            Else
                Select Case strFileType
                    Case "pdf"
                        MsgBox("Error. Need Adobe Acrobat or Acrobat Reader to view file!")
                    Case "xls", "xlsx"
                        MsgBox("Error. Need Excel to view file!")
                    Case "zip"
                        MsgBox("Error. Need Winzip to view file!")
                    Case "bmp", "jpeg", "gif"
                        MsgBox("Error. Need an image viewer to view file!")
                    Case "doc", "txt"
                        MsgBox("Error. Need a text editor to view file!")
                    Case Else
                        MsgBox("Error: Invalid File Path or No Program Associated with File Extension!")
                End Select
            End If

        End Try

    End Sub


    
    Function GetGRDDataTable() As DataTable
        ' Open user database
        ' Create select statement
        Dim sqlUserDBSelectStatement As String = "SELECT * FROM GRDMasterSchedule WHERE ProjectID=?"
        ' Create oleDB connection
        Dim oleDbConnectionSelect As New OleDb.OleDbConnection(My.Settings.UserDataConnectionString)
        Dim dtSelecteddt As New DataTable
        ' Create data adapter
        Dim daFillUserDB As New OleDb.OleDbDataAdapter(sqlUserDBSelectStatement, oleDbConnectionSelect)
        ' OLE DB binds the "?" placeholder by position, not by the parameter name. Fill opens the
        ' closed connection and closes it again afterwards.
        daFillUserDB.SelectCommand.Parameters.AddWithValue("ProjectID", Globals.gCurrentProject.ProjectID)
        ' Fill the data set
        daFillUserDB.Fill(dtSelecteddt)


        Return dtSelecteddt

    End Function
    ''' <summary>
    ''' Same as GetGRDDataTable, but reads TUMasterSchedule.
    ''' </summary>
    Function GetTUDataTable() As DataTable
        ' Open user database
        ' Create select statement
        Dim sqlUserDBSelectStatement As String = "SELECT * FROM TUMasterSchedule WHERE ProjectID=?"
        ' Create oleDB connection
        Dim oleDbConnectionSelect As New OleDb.OleDbConnection(My.Settings.UserDataConnectionString)
        Dim dtSelecteddt As New DataTable
        ' Create data adapter
        Dim daFillUserDB As New OleDb.OleDbDataAdapter(sqlUserDBSelectStatement, oleDbConnectionSelect)
        daFillUserDB.SelectCommand.Parameters.AddWithValue("ProjectID", Globals.gCurrentProject.ProjectID)
        ' Fill the data set
        daFillUserDB.Fill(dtSelecteddt)


        Return dtSelecteddt


    End Function

End Class
