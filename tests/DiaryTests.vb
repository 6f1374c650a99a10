''' <summary>
''' Tests that drive the diary through its default form instances, pressing buttons with
''' PerformClick and checking the calendar, the day list, the text box and the files in a temporary
''' data folder. Each test wraps its body in OnNewThread and begins with LogIn, which creates the
''' folder, points env.dat at it and clicks OK on LoginForm1. MoveTo, DayFile and AssertOn move the
''' calendar, build a day's file path and check that the list follows. Stored entries are checked
''' with EncryptString and DecryptString, and LoginForm1.PasswordTextBox holds the password that the
''' test and the forms share.
''' </summary>
Public Class DiaryTests

    ' Default form instances belong to the thread that first uses them, so each test runs on a
    ' thread of its own and starts from a new login. A test that hangs fails after a minute.
    Private Shared Sub OnNewThread(ByVal body As Action)
        ' An exception thrown on the worker thread does not reach Join, so it is kept here and
        ' rethrown on the calling thread.
        Dim failure As Exception = Nothing
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              body()
                                          Catch ex As Exception
                                              failure = ex
                                          End Try
                                      End Sub)
        ' Windows Forms controls expect a single-threaded apartment.
        t.SetApartmentState(Threading.ApartmentState.STA)
        ' As a background thread, a worker that is still hung after the timeout does not keep the
        ' process alive.
        t.IsBackground = True
        t.Start()
        ' Join returns False when 60000 milliseconds pass first.
        If Not t.Join(60000) Then Throw New TimeoutException()
        ' ToString keeps the worker's stack trace in the new exception's message.
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    ' Logs in as the program starts, with env.dat in the current directory naming a new data
    ' folder.
    Private Shared Function LogIn(ByVal password As String) As String
        ' A random name gives each test an empty folder of its own.
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        ' Making the folder current puts the relative env.dat inside it.
        Directory.SetCurrentDirectory(dir)
        File.WriteAllText("env.dat", dir & "/")
        ' The form is shown first because PerformClick raises Click only on a button that can be
        ' selected.
        LoginForm1.Show()
        LoginForm1.PasswordTextBox.Text = password
        LoginForm1.OK.PerformClick()
        Return dir
    End Function

    ' Closes each modal window, such as a message box, that body opens, and counts them.
    Private Shared Function DialogsClosedDuring(ByVal body As Action) As Integer
        Dim count As Integer = 0
        ' The Tick handler runs on this thread, and it fires while body waits in a modal window's
        ' message loop.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If f.Modal Then
                                            count += 1
                                            f.Close()
                                            ' Closing changes OpenForms, so each tick closes at
                                            ' most one window, and a second one waits for a later
                                            ' tick.
                                            Exit For
                                        End If
                                    Next
                                End Sub
        closer.Start()
        body()
        ' Disposing stops the timer, so it closes no window after body returns.
        closer.Dispose()
        Return count
    End Function

    Private Shared Sub MoveTo(ByVal d As DateTime)
        ' AssertOn after MoveTo expects Form1 to follow this change with its list and selection.
        Form1.MonthCalendar1.SelectionStart = d
    End Sub

    Private Shared Function DayFile(ByVal dir As String, ByVal d As DateTime) As String
        ' For 10 March 2026 this gives 260310.txt in dir.
        Return Path.Combine(dir, d.ToString("yyMMdd") & ".txt")
    End Function

    Private Shared Sub AssertOn(ByVal d As DateTime)
        Assert.Equal(d, Form1.MonthCalendar1.SelectionStart)
        ' The list has one row per day of the month, so for 28 February 2027 it has 28 rows.
        Assert.Equal(DateTime.DaysInMonth(d.Year, d.Month), Form1.ListBox1.Items.Count)
        ' Rows are 0-based, so the 28th is row 27.
        Assert.Equal(d.Day - 1, Form1.ListBox1.SelectedIndex)
    End Sub

    <Fact>
    Public Sub LoginOpensTheMonthWithTodaySelected()
        OnNewThread(Sub()
                        LogIn("pw")
                        Assert.True(Form1.Visible)
                        Assert.False(LoginForm1.Visible)
                        AssertOn(Today)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SavedEntryIsEncryptedAndReadsBackWithItsTitle()
        OnNewThread(Sub()
                        Dim dir As String = LogIn("pw")
                        Dim day As New DateTime(2026, 3, 10)
                        MoveTo(day)
                        Form1.TextBox1.Text = "first line, more" & vbCrLf & "second"
                        Form1.Button6.PerformClick()
                        Dim stored As String = File.ReadAllText(DayFile(dir, day))
                        Assert.DoesNotContain("first", stored)
                        Assert.Equal("first line, more" & vbCrLf & "second", DecryptString(stored, "pw"))
                        ' Row 9 is the 10th, and its title ends with the text, each of the two
                        ' line-break characters shown as a space.
                        Assert.EndsWith("first line, more  second", Form1.ListBox1.Items(9).ToString())
                        ' Moving to the next month and back with Button3 reloads the entry from
                        ' its file.
                        Form1.Button4.PerformClick()
                        Assert.Equal("", Form1.TextBox1.Text)
                        Form1.Button3.PerformClick()
                        Assert.Equal("first line, more" & vbCrLf & "second", Form1.TextBox1.Text)

                        ' A wrong password reads no entry and no title.
                        LoginForm1.PasswordTextBox.Text = "wrong"
                        ' Form1 reads the password box each time it reads or writes, so the change
                        ' takes effect without a new login.
                        Form1.Button4.PerformClick()
                        Form1.Button3.PerformClick()
                        Assert.Equal("", Form1.TextBox1.Text)
                        ' With the wrong password the row keeps only its day part.
                        Assert.Equal("10(火) ", Form1.ListBox1.Items(9).ToString())
                        Form1.Button6.PerformClick()
                        ' The entry still opens with "pw", so saving the empty text after a failed
                        ' read left it as it was.
                        Assert.Equal("first line, more" & vbCrLf & "second", DecryptString(File.ReadAllText(DayFile(dir, day)), "pw"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub EveryWayOfMovingLandsOnTheDayWithItsMonthListed()
        OnNewThread(Sub()
                        Dim dir As String = LogIn("pw")
                        ' 2027 is not a leap year, so 28 February is the last day of the month.
                        File.WriteAllText(DayFile(dir, New DateTime(2027, 2, 28)), EncryptString("end of February", "pw"))
                        MoveTo(New DateTime(2027, 1, 31))
                        ' From 31 January, Button4 moves to the next month and lands on its last
                        ' day, 28, instead of a day that does not exist.
                        Form1.Button4.PerformClick()
                        AssertOn(New DateTime(2027, 2, 28))
                        Assert.Equal("end of February", Form1.TextBox1.Text)
                        MoveTo(New DateTime(2027, 3, 31))
                        ' Button3 moves back a month in the same way, from 31 March to 28
                        ' February.
                        Form1.Button3.PerformClick()
                        AssertOn(New DateTime(2027, 2, 28))
                        MoveTo(New DateTime(2028, 2, 29))
                        ' Button1 moves a year forward: 29 February 2028 becomes 28 February 2029.
                        Form1.Button1.PerformClick()
                        AssertOn(New DateTime(2029, 2, 28))
                        MoveTo(New DateTime(2028, 2, 29))
                        ' Button2 moves a year back in the same way.
                        Form1.Button2.PerformClick()
                        AssertOn(New DateTime(2027, 2, 28))
                        ' From 28 February 2027, a year forward gives 28 February 2028, not the
                        ' 29th it came from.
                        Form1.Button1.PerformClick()
                        AssertOn(New DateTime(2028, 2, 28))
                        MoveTo(New DateTime(2026, 12, 31))
                        ' Button5 returns to today from any date.
                        Form1.Button5.PerformClick()
                        AssertOn(Today)
                        ' Selecting a row also moves the calendar to that day.
                        Form1.ListBox1.SelectedIndex = 0
                        AssertOn(New DateTime(Today.Year, Today.Month, 1))
                    End Sub)
    End Sub

    <Fact>
    Public Sub PasswordChangeReencryptsEveryEntry()
        OnNewThread(Sub()
                        Dim dir As String = LogIn("old")
                        ' An entry in a subfolder checks that re-encryption reaches nested files.
                        Dim nested As String = Path.Combine(dir, "2025", "251231.txt")
                        Directory.CreateDirectory(Path.GetDirectoryName(nested))
                        File.WriteAllText(Path.Combine(dir, "260101.txt"), EncryptString("new year", "old"))
                        File.WriteAllText(nested, EncryptString("new year's eve", "old"))
                        Form1.パスワード設定ToolStripMenuItem.PerformClick()
                        PWset.TextBox1.Text = "new"
                        PWset.Button1.PerformClick()
                        Assert.Equal("new year", DecryptString(File.ReadAllText(Path.Combine(dir, "260101.txt")), "new"))
                        Assert.Equal("new year's eve", DecryptString(File.ReadAllText(nested), "new"))
                        ' Once re-encrypted, the file no longer opens with the old password.
                        Assert.ThrowsAny(Of Exception)(Function() DecryptString(File.ReadAllText(nested), "old"))
                        Assert.Equal("new", LoginForm1.PasswordTextBox.Text)
                        Assert.False(PWset.Visible)
                    End Sub)
    End Sub

    <Fact>
    Public Sub PasswordChangeFromAWrongPasswordIsReportedAndConvertsNothing()
        OnNewThread(Sub()
                        Dim dir As String = LogIn("wrong")
                        ' The entry is stored with a password other than the one used to log in.
                        Dim stored As String = EncryptString("kept", "right")
                        File.WriteAllText(DayFile(dir, New DateTime(2026, 1, 1)), stored)
                        MoveTo(New DateTime(2026, 1, 1))
                        Form1.パスワード設定ToolStripMenuItem.PerformClick()
                        PWset.TextBox1.Text = "new"
                        ' Exactly one modal window reports the failure.
                        Assert.Equal(1, DialogsClosedDuring(Sub() PWset.Button1.PerformClick()))
                        ' The file is unchanged, so a failed conversion writes nothing.
                        Assert.Equal(stored, File.ReadAllText(DayFile(dir, New DateTime(2026, 1, 1))))
                        Assert.Equal("wrong", LoginForm1.PasswordTextBox.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub PlainEntriesReadBackWholeAndThenTakeAPassword()
        OnNewThread(Sub()
                        ' An empty password reads and writes plain text.
                        Dim dir As String = LogIn("")
                        Dim first As String = "hello, world" & vbCrLf & "line2"
                        Dim second As String = "a, b, c" & vbCrLf & vbCrLf & "d"
                        MoveTo(New DateTime(2026, 5, 1))
                        Form1.TextBox1.Text = first
                        Form1.Button6.PerformClick()
                        ' Without a password the file holds the text exactly as typed.
                        Assert.Equal(first, File.ReadAllText(DayFile(dir, New DateTime(2026, 5, 1))))
                        ' Row 1 is 2 May, and selecting it moves there.
                        Form1.ListBox1.SelectedIndex = 1
                        Form1.TextBox1.Text = second
                        Form1.Button6.PerformClick()
                        Form1.ListBox1.SelectedIndex = 0
                        ' Read back, an entry gains one line break at its end, and the blank line
                        ' inside the second one is kept.
                        Assert.Equal(first & vbCrLf, Form1.TextBox1.Text)
                        Form1.ListBox1.SelectedIndex = 1
                        Assert.Equal(second & vbCrLf, Form1.TextBox1.Text)

                        Form1.パスワード設定ToolStripMenuItem.PerformClick()
                        PWset.TextBox1.Text = "pw"
                        PWset.Button1.PerformClick()
                        ' Setting a password encrypts the plain entries, including the line break
                        ' they gained.
                        Assert.Equal(first & vbCrLf, DecryptString(File.ReadAllText(DayFile(dir, New DateTime(2026, 5, 1))), "pw"))
                        Form1.ListBox1.SelectedIndex = 0
                        Assert.Equal(first & vbCrLf, Form1.TextBox1.Text)
                        Form1.ListBox1.SelectedIndex = 1
                        Assert.Equal(second & vbCrLf, Form1.TextBox1.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SearchSelectsEachOccurrenceInTurnAndLeavesAnAbsentText()
        OnNewThread(Sub()
                        LogIn("pw")
                        ' "abc" occurs at 0 and at 8.
                        Form1.TextBox1.Text = "abc xyz abc"
                        Form1.検索ToolStripMenuItem.PerformClick()
                        Assert.True(Form1.Button7.Visible)
                        search.TextBox1.Text = "abc"
                        ' search.Button1 sets ic to 0 and clicks Button7, so the first match is
                        ' found from the start.
                        search.Button1.PerformClick()
                        Assert.Equal(0, Form1.TextBox1.SelectionStart)
                        Form1.Button7.PerformClick()
                        Assert.Equal(8, Form1.TextBox1.SelectionStart)
                        ' After the last match the search starts again from the beginning.
                        Form1.Button7.PerformClick()
                        Assert.Equal(0, Form1.TextBox1.SelectionStart)
                        Assert.Equal(3, Form1.TextBox1.SelectionLength)
                        search.TextBox1.Text = "none"
                        ' A text that is absent leaves the previous selection as it was.
                        Form1.Button7.PerformClick()
                        Assert.Equal(0, Form1.TextBox1.SelectionStart)
                        Assert.Equal(3, Form1.TextBox1.SelectionLength)
                        search.Close()
                        Assert.False(Form1.Button7.Visible)
                    End Sub)
    End Sub

    <Fact>
    Public Sub AttachmentsShowAndDelete()
        OnNewThread(Sub()
                        Dim dir As String = LogIn("pw")
                        Using picture As New Bitmap(40, 30)
                            ' The file names give the day and then a letter, so both files belong
                            ' to 2 April.
                            picture.Save(Path.Combine(dir, "260402a.jpg"), Imaging.ImageFormat.Jpeg)
                        End Using
                        File.WriteAllText(Path.Combine(dir, "260402b.pdf"), "%PDF")
                        MoveTo(New DateTime(2026, 4, 2))
                        ' Row 1 is 2 April, and it shows 【写他】 while both a picture and another
                        ' file are there.
                        Assert.Contains("【写他】", Form1.ListBox1.Items(1).ToString())
                        ' The thumbnail is 200 wide, although the picture is 40 by 30.
                        Assert.Equal(200, Form1.ImageList1.Images(0).Width)
                        Assert.Equal("260402b.pdf", Form1.ListBox2.Items(0))
                        ' A double-click on the list with no file selected opens nothing.
                        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form1.ListBox2, {EventArgs.Empty})
                        Form1.ListView1.Items(0).Selected = True
                        Form1.ToolStripMenuItem1.PerformClick()
                        ' Once the picture is deleted, only 【他】 remains.
                        Assert.Contains("【他】", Form1.ListBox1.Items(1).ToString())
                        Form1.ListBox2.SelectedIndex = 0
                        Form1.ToolStripMenuItem2.PerformClick()
                        ' The pattern matches both attachments of 2 April.
                        Assert.Equal(0, Directory.GetFiles(dir, "260402*").Length)
                        Assert.DoesNotContain("【", Form1.ListBox1.Items(1).ToString())
                    End Sub)
    End Sub

    <Fact>
    Public Sub TextBoxFollowsTheWindowSize()
        OnNewThread(Sub()
                        Dim dir As String = LogIn("pw")
                        File.WriteAllText(Path.Combine(dir, "260402b.pdf"), "%PDF")
                        MoveTo(New DateTime(2026, 4, 2))
                        Form1.TextBox1.Text = "typed, not yet saved"
                        Form1.Height += 100
                        ' After the resize the text box stays 70 pixels shorter than the window.
                        Assert.Equal(Form1.Height - 70, Form1.TextBox1.Height)
                        ' A resize keeps unsaved text and does not reload the entry from its file.
                        Assert.Equal("typed, not yet saved", Form1.TextBox1.Text)
                    End Sub)
    End Sub

End Class
