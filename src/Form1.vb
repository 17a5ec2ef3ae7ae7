' Lets the user pick a SQLite log file, then either count or flag the Contacts rows whose
' ContactDate falls in a typed date range. Choosing a file through the dialog enables the Check
' and Update buttons. Both button handlers validate the two dates the same way and store them as
' yyyy/MM/dd strings in the shared Startkey and EndKey fields. They then call CountEffectedRecs or
' UpdateRecord, which read those fields, so the fields must be set before either routine runs.
Imports System.Data.SQLite
Imports System.Globalization

Public Class Form1
    ''' <summary>
    ''' Filled by the button handlers just before each database call. The zero-padded, year-first
    ''' text makes string order follow date order, so '2023/02/01' sorts before '2023/11/30'.
    ''' </summary>
    Public Startkey As String
    Public EndKey As String
    Public TempTable
    ''' <summary>
    ''' Shows how many rows the inclusive BETWEEN range matches in lblToFix. Query errors go to a
    ''' message box, and Finally closes the connection either way.
    ''' </summary>
    Private Sub CountEffectedRecs(Marksent As Boolean)
        Dim Dbfile As String = "Data Source=" & Me.txtDB.Text & ";Version=3"
        Dim LogDB As New SQLiteConnection(Dbfile)
        Dim LogDBCmd As New SQLiteCommand

        LogDB.ConnectionString = Dbfile
        LogDBCmd.Connection = LogDB

        LogDBCmd.CommandText = "Select count(*) from Contacts where ContactDate BETWEEN @Startkey AND @EndKey"
        LogDBCmd.Parameters.AddWithValue("@Startkey", Startkey)
        LogDBCmd.Parameters.AddWithValue("@EndKey", EndKey)

        Try
            LogDB.Open()
            Dim RecCount As Integer = LogDBCmd.ExecuteScalar()
            lblToFix.Text = RecCount.ToString
            ' Forces the label to repaint at once instead of waiting for the next paint cycle.
            lblToFix.Refresh

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally

            LogDB.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Sets QSOFlags to 'M' on every row in the range, but only after a dated copy of the file
    ''' succeeds; if the copy fails, the database is never opened.
    ''' </summary>
    Private Sub UpdateRecord(Marksent As Boolean)
        Dim Dbfile As String = "Data Source=" & Me.txtDB.Text & ";Version=3"

        Dim LogDB As New SQLiteConnection(Dbfile)
        Dim LogDBCmd As New SQLiteCommand
        ' For a file log.db the copy is named log.db.BU plus today's yyyyMMdd. Because overwrite
        ' is True, a second run on the same day replaces that day's backup.
        Dim BUfile As String = txtDB.Text & ".BU" & Date.Today.ToString("yyyyMMdd", CultureInfo.InvariantCulture)

        'Backup the database
        Try
            My.Computer.FileSystem.CopyFile(txtDB.Text, BUfile, True)
        Catch ex As Exception
            MsgBox("Error backing file up to " & BUfile & " - Aborting process")
            Exit Sub
        End Try

        LogDB.ConnectionString = Dbfile
        LogDB.Open()
        LogDBCmd.Connection = LogDB

        LogDBCmd.CommandText = "Update Contacts set QSOFlags = 'M' where ContactDate BETWEEN @Startkey AND @EndKey"
        LogDBCmd.Parameters.AddWithValue("@Startkey", Startkey)
        LogDBCmd.Parameters.AddWithValue("@EndKey", EndKey)

        Try
            ' ExecuteNonQuery returns the number of rows changed, which is shown in the label and
            ' in the message.
            Dim RecCount As Integer = LogDBCmd.ExecuteNonQuery()
            lblToFix.Text = RecCount.ToString
            MsgBox(RecCount.ToString & " records updated")

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally

            LogDB.Close()

        End Try
    End Sub


    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rejects text IsDate cannot parse and a start later than the end. Equal dates pass and select
    ''' a single day.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Dim tmpSDate As DateTime
        Dim tmpEDate As DateTime

        'Validate date parameters
        'Must be valid date
        If IsDate(txtStart.Text) = False Then
            MsgBox("Invalid start date")
            Exit Sub
        End If
        If IsDate(txtEnd.Text) = False Then
            MsgBox("Invalid end date")
            Exit Sub
        End If

        tmpSDate = Convert.ToDateTime(txtStart.Text)
        tmpEDate = Convert.ToDateTime(txtEnd.Text)
        If DateTime.Compare(tmpSDate, tmpEDate) > 0 Then
            MsgBox("Startdate can not be greater then enddate")
            Exit Sub
        End If


        'convert start and end dates to yyyy/mm/dd
        Startkey = tmpSDate.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
        EndKey = tmpEDate.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)

        UpdateRecord(True)

    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click

        ' Only OK stores the path and enables Check and Update. Cancel leaves both the path and
        ' the buttons unchanged.
        Dim result = FileDialog.ShowDialog()

        ' Test result.
        If result = DialogResult.OK Then
            txtDB.Text = FileDialog.FileName
            cmdCheck.Enabled = True
            btnUpdate.Enabled = True
        End If
    End Sub

    Private Sub cmdCheck_Click(sender As Object, e As EventArgs) Handles cmdCheck.Click
        Dim tmpSDate As DateTime
        Dim tmpEDate As DateTime

        'Validate date parameters
        'Must be valid date
        If IsDate(txtStart.Text) = False Then
            MsgBox("Invalid start date")
            Exit Sub
        End If
        If IsDate(txtEnd.Text) = False Then
            MsgBox("Invalid end date")
            Exit Sub
        End If

        tmpSDate = Convert.ToDateTime(txtStart.Text)
        tmpEDate = Convert.ToDateTime(txtEnd.Text)
        If DateTime.Compare(tmpSDate, tmpEDate) > 0 Then
            MsgBox("Startdate can not be greater then enddate")
            Exit Sub
        End If


        'convert start and end dates to yyyy/mm/dd
        Startkey = tmpSDate.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
        EndKey = tmpEDate.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
        CountEffectedRecs(True)
    End Sub
End Class
