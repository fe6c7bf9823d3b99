' The jobs of the dialog, through the form as a host opens it, on a SQLite database of each test's own.
Public Class FormTests
    Implements IDisposable

    Private ReadOnly sConnect As String = "Data Source=" & IO.Path.GetTempFileName()
    Private ReadOnly hash As New NorvivexPassword.clsHash
    Private form As PelmeNia.frmChangePass

    Public Sub New()
        ' Builds the schema from User.sql, which sits beside the test binaries; this must run
        ' before the insert below.
        Sql(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "User.sql")))
        ' Id 1 gets a hash of "old" with a fresh random salt, while ids 2 and 0 get "" so a test
        ' can see whether a write reached them; @p0 and @p1 bind to the values by position.
        Sql("insert into [User] values (1, @p0), (2, @p1), (0, @p1)", hash.ComputeHash("old", "SHA256", Nothing), "")
    End Sub

    ''' <summary>
    ''' Disposes the form the last Open call created; a test that opens twice disposes the first
    ''' form itself.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Opens a new connection for each call and returns the first column of the first row, or
    ''' Nothing when there is no row.
    ''' </summary>
    Private Function Sql(ByVal text As String, ByVal ParamArray values As Object()) As Object
        Using con As New SqliteConnection(sConnect)
            con.Open()
            Dim cmd As New SqliteCommand(text, con)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Function Stored(ByVal id As Integer) As String
        Return CStr(Sql("select Password from [User] where Id = @p0", id))
    End Function

    Private Function BugText() As String
        Dim file As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Bug.txt")
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
    End Function

    ''' <summary>
    ''' Finds the control by name among the form's direct children only.
    ''' </summary>
    Private Function Field(ByVal name As String) As Control
        Return form.Controls(name)
    End Function

    ' Opens the dialog and fills its fields.
    Private Sub Open(ByVal iUserId As Integer, ByVal iPId As Integer, Optional ByVal sOld As String = "", Optional ByVal sNew1 As String = "", Optional ByVal sNew2 As String = "")
        form = New PelmeNia.frmChangePass(iUserId, sConnect, iPId)
        form.Show()
        Field("txtOld").Text = sOld
        Field("txtNew1").Text = sNew1
        Field("txtNew2").Text = sNew2
    End Sub

    ' Runs the action; a Timer closes the message it shows. Returns that message's caption, or Nothing.
    Private Function Closing(ByVal action As Action) As String
        Dim caption As String = Nothing
        Using t As New Timer With {.Interval = 100}
            ' On each tick, the caption of the first open form other than the dialog is recorded
            ' and that form is closed; Exit For stops after one.
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f IsNot form Then caption = f.Text : f.Close() : Exit For
                                   Next
                               End Sub
            t.Start()
            ' If the action opens no other form, caption stays Nothing, which is what the fault
            ' test expects.
            action()
        End Using
        Return caption
    End Function

    Private Function Save() As String
        Return Closing(Sub() CType(Field("btnSave"), Button).PerformClick())
    End Function

    Private Sub Raise(ByVal method As String, ByVal e As EventArgs)
        ' OnKeyDown and OnKeyPress are protected members of Control, so reflection is used to
        ' raise the form's own key events without real input.
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {e})
    End Sub

    <Fact>
    Public Sub OpensWithVersionAndOldPasswordOnlyForPositiveId()
        ' An iPId of 0 hides the old-password field and its label; a positive iPId shows them.
        Open(1, 0)
        Assert.EndsWith(" نسخه :" & GetType(PelmeNia.frmChangePass).Assembly.GetName().Version.ToString(), form.Text)
        Assert.False(Field("txtOld").Visible)
        Assert.False(Field("l1").Visible)
        form.Dispose()
        Open(1, 2)
        Assert.True(Field("txtOld").Visible)
    End Sub

    <Fact>
    Public Sub SavesHashOfTrimmedNewPasswordToUserIdAfterItsOldPasswordMatches()
        ' Surrounding spaces are trimmed, so " new " matches "new" and the stored hash verifies
        ' "new", while " old " still matches "old".
        Open(1, 2, " old ", " new ", "new")
        Assert.Equal("ذخيره", Save())
        Assert.True(hash.VerifyHash("new", "SHA256", Stored(1)))
        ' Only user 1, the iUserId, is written; the row for the iPId stays "".
        Assert.Equal("", Stored(2))
    End Sub

    <Fact>
    Public Sub SavesToUserIdWithoutCheckingOldPasswordForIdZero()
        Open(1, 0, "", "new", "new")
        Assert.Equal("ذخيره", Save())
        Assert.True(hash.VerifyHash("new", "SHA256", Stored(1)))
        Assert.Equal("", Stored(0))
    End Sub

    <Fact>
    Public Sub DifferentNewEntriesClearBothAndWriteNothing()
        Open(1, 2, "old", "new", "other")
        Assert.Equal("خطا", Save())
        Assert.Equal("", Field("txtNew1").Text & Field("txtNew2").Text)
        Assert.True(hash.VerifyHash("old", "SHA256", Stored(1)))
    End Sub

    <Fact>
    Public Sub WrongOldPasswordWritesNothing()
        Open(1, 2, "bad", "new", "new")
        ' A wrong old password gives the same caption as a successful save but leaves the stored
        ' hash unchanged.
        Assert.Equal("ذخيره", Save())
        Assert.True(hash.VerifyHash("old", "SHA256", Stored(1)))
    End Sub

    <Fact>
    Public Sub FailedUpdateShowsErrorAndLogsIt()
        Sql("drop table [User]")
        Open(1, 0, "", "new", "new")
        ' Bug.txt accumulates across tests, so only the text appended after this length is
        ' checked.
        Dim before As Integer = BugText().Length
        Assert.Equal("خطا", Save())
        Assert.Contains("update [User]", BugText().Substring(before))
    End Sub

    <Fact>
    Public Sub FaultWhileCheckingOldPasswordGoesToBugFile()
        Sql("drop table [User]")
        Open(1, 2, "old", "new", "new")
        Dim before As Integer = BugText().Length
        ' Here no message is shown; instead the failure is logged under an entry ending in
        ' btnSave_Click.
        Assert.Null(Save())
        Assert.Contains("\btnSave_Click", BugText().Substring(before))
    End Sub

    <Fact>
    Public Sub F2SavesAndExitCloses()
        Open(1, 0, "", "new", "new")
        Assert.Equal("ذخيره", Closing(Sub() Raise("OnKeyDown", New KeyEventArgs(Keys.F2))))
        Assert.True(hash.VerifyHash("new", "SHA256", Stored(1)))
        CType(Field("btnExit"), Button).PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub KeyPressRefusesApostropheOnly()
        Open(1, 2)
        Dim apostrophe As New KeyPressEventArgs("'"c), letter As New KeyPressEventArgs("a"c)
        Raise("OnKeyPress", apostrophe)
        Raise("OnKeyPress", letter)
        ' Only the apostrophe is marked handled; any other key passes through.
        Assert.True(apostrophe.Handled)
        Assert.False(letter.Handled)
    End Sub
End Class
