Imports System.Data.SQLite
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Drives Form1 on a small log database. Message boxes and the file dialog are modal: the timer
' notes each message box's text and presses the dialog's button.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each xUnit test gets a new instance, so every test works in its own random temporary folder
    ''' with a fresh database.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly DbPath As String = Path.Combine(Folder, "log.db")
    ''' <summary>
    ''' The backup name the tests expect: the database path, ".BU", then today's date as eight
    ''' digits.
    ''' </summary>
    Private ReadOnly BackupPath As String = DbPath & ".BU" & Date.Today.ToString("yyyyMMdd")
    ''' <summary>
    ''' Message box texts, in the order the timer found them.
    ''' </summary>
    Private ReadOnly Shown As New List(Of String)
    ''' <summary>
    ''' A Forms timer ticks on the UI thread, and a modal dialog keeps pumping messages, so it can
    ''' answer dialogs that block the test.
    ''' </summary>
    Private WithEvents Answerer As New Timer With {.Interval = 1000}
    ''' <summary>
    ''' The button text to press on a dialog; "OK" is always accepted as a fallback.
    ''' </summary>
    Private Press As String = "OK"
    Private Form As New Form1()

    ''' <summary>
    ''' Seeds five unflagged contacts: the three January 2024 days lie inside the range the tests
    ''' use, and the days on either side lie just outside it.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Folder)
        Sql("create table Contacts(ContactDate text, QSOFlags text)")
        For Each day In {"2023/12/31", "2024/01/01", "2024/01/15", "2024/01/31", "2024/02/01"}
            Sql("insert into Contacts values(@p0, @p1)", day, "")
        Next
        ' Button.PerformClick does nothing unless the button can be selected, so the form must be
        ' visible.
        Form.Show()
        Answerer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is stopped before the form is disposed so a late tick cannot touch it.
        Answerer.Stop()
        Form.Dispose()
        Directory.Delete(Folder, True)
    End Sub

    Private Function Sql(text As String, ParamArray values() As Object) As Object
        Using db As New SQLiteConnection("Data Source=" & DbPath)
            db.Open()
            Using command As New SQLiteCommand(text, db)
                For i = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

    Private Function Marked() As Long
        Return Sql("select count(*) from Contacts where QSOFlags = @p0", "M")
    End Function

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        ' The list is copied first because clicking a button closes the dialog and changes
        ' OpenForms; First throws if no button matches.
        For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
            Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            If text IsNot Nothing Then Shown.Add(text.GetValue(dialog))
            dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = Press OrElse b.Text = "OK").PerformClick()
        Next
    End Sub

    ' What Select does once a file is chosen.
    Private Sub Chosen()
        ' Sets the same state without opening the file dialog.
        Form.txtDB.Text = DbPath
        Form.cmdCheck.Enabled = True
        Form.btnUpdate.Enabled = True
    End Sub

    Private Sub Click(button As Button, startDate As String, endDate As String)
        Form.txtStart.Text = startDate
        Form.txtEnd.Text = endDate
        button.PerformClick()
    End Sub

    ' Clicks as a user whose regional settings write dates as dd.MM.yyyy.
    Private Sub ClickInGerman(button As Button, startDate As String, endDate As String)
        ' The culture is restored in Finally so a failing click cannot leave German settings for
        ' later code.
        Dim culture = CultureInfo.CurrentCulture
        CultureInfo.CurrentCulture = New CultureInfo("de-DE")
        Try
            Click(button, startDate, endDate)
        Finally
            CultureInfo.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub StartOpensForm1WithCountAndUpdateDisabled()
        ' The fixture's form is closed so the only Form1 is the one the entry point creates; the
        ' handler closes it on the first tick, and the entry point then returns.
        Form.Close()
        Dim seen = ""
        AddHandler Answerer.Tick, Sub()
                                      Dim main = Application.OpenForms.OfType(Of Form1)().Single()
                                      seen = main.Text & " " & main.cmdCheck.Enabled & " " & main.btnUpdate.Enabled
                                      main.Close()
                                  End Sub
        GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, Nothing)
        Assert.Equal("DBFixADIF False False", seen)
    End Sub

    <Fact>
    Public Sub SelectPutsTheChosenFileInDatabaseToFixAndCancelChangesNothing()
        ' Cancel must leave everything unchanged; Open must copy the file name into the box and
        ' enable both buttons.
        Form.FileDialog.FileName = DbPath
        Press = "Cancel"
        Form.btnSelect.PerformClick()
        Assert.Equal("", Form.txtDB.Text)
        Assert.False(Form.cmdCheck.Enabled Or Form.btnUpdate.Enabled)

        Press = "Open"
        Form.btnSelect.PerformClick()
        Assert.Equal(DbPath, Form.txtDB.Text)
        Assert.True(Form.cmdCheck.Enabled And Form.btnUpdate.Enabled)
    End Sub

    <Fact>
    Public Sub CountShowsTheContactsBetweenTheDatesBothDaysIncluded()
        Chosen()
        ' Jan 1, 15 and 31 count, but Dec 31 and Feb 1 do not, giving 3. Counting marks nothing
        ' and shows no message.
        Click(Form.cmdCheck, "01/01/2024", "01/31/2024")
        Assert.Equal("3", Form.lblToFix.Text)
        Assert.Equal(0, Marked())
        Assert.Empty(Shown)
        ' 01.01.2024 to 15.01.2024 covers Jan 1 and Jan 15, giving 2.
        ClickInGerman(Form.cmdCheck, "01.01.2024", "15.01.2024")
        Assert.Equal("2", Form.lblToFix.Text)
    End Sub

    <Fact>
    Public Sub UpdateBacksUpThenMarksTheContactsBetweenTheDates()
        Chosen()
        Click(Form.btnUpdate, "01/01/2024", "01/31/2024")
        Assert.Equal({"3 records updated"}, Shown)
        Assert.Equal("3", Form.lblToFix.Text)
        Assert.Equal(3, Marked())
        ' Copying the backup over the database clears the marks, which shows the backup was
        ' written before marking.
        File.Copy(BackupPath, DbPath, True)
        Assert.Equal(0, Marked())
        ClickInGerman(Form.btnUpdate, "01.01.2024", "15.01.2024")
        Assert.Equal(2, Marked())
    End Sub

    <Fact>
    Public Sub CloseClosesTheWindow()
        Form.cmdClose.PerformClick()
        Assert.True(Form.IsDisposed)
    End Sub

    <Theory>
    <InlineData("cmdCheck")>
    <InlineData("btnUpdate")>
    Public Sub DatesMustBeDatesWithTheStartNotAfterTheEnd(buttonName As String)
        Chosen()
        ' Looks the button up by its Name among the form's direct controls.
        Dim button = CType(Form.Controls(buttonName), Button)
        Click(button, "", "01/31/2024")
        Click(button, "01/01/2024", "01/32/2024")
        Click(button, "02/01/2024", "01/31/2024")
        Assert.Equal({"Invalid start date", "Invalid end date", "Startdate can not be greater then enddate"}, Shown)
        ' No marks and no backup after the three rejected inputs show that checking comes before
        ' the backup.
        Assert.Equal(0, Marked())
        Assert.False(File.Exists(BackupPath))

        ' Equal start and end dates match exactly one contact.
        Click(button, "01/15/2024", "01/15/2024")
        Assert.Equal("1", Form.lblToFix.Text)
    End Sub

    <Fact>
    Public Sub UpdateStopsWhenTheBackupCannotBeWritten()
        Chosen()
        ' A directory already at the backup path makes the backup fail.
        Directory.CreateDirectory(BackupPath)
        Click(Form.btnUpdate, "01/01/2024", "01/31/2024")
        Assert.Equal({"Error backing file up to " & BackupPath & " - Aborting process"}, Shown)
        Assert.Equal(0, Marked())
    End Sub
End Class
