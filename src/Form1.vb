''' <summary>
''' Keeps a diary with one text entry per day. Each entry is stored in the data folder fpath as a
''' file named by the two-digit year, month and day plus ".txt". Images and other files are attached
''' to a day by starting their names with the same six digits. ListBox1 lists the days of the month
''' shown in MonthCalendar1, each with a title from the start of its entry and a mark for
''' attachments. Picking a day in either control moves the other, and MonthCalendar1_DateChanged
''' then calls dload to read the entry and lay out the thumbnail and file panels. dsave writes
''' TextBox1 back to the file of the current selection, so it has to run before the selection moves;
''' whether a password is set in LoginForm1 decides if files go through EncryptString and
''' DecryptString or stay plain text.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Day-of-week names indexed by Weekday with Sunday first, which returns 1 to 7, so index 0 is
    ''' only a filler.
    ''' </summary>
    Dim yobi() As String = {"*", "日", "月", "火", "水", "木", "金", "土"}
    ''' <summary>
    ''' Last date handled by MonthCalendar1_DateChanged. Comparing it with the new date tells a
    ''' change of month or year, which rebuilds ListBox1, from a change of day alone, which only
    ''' reloads the entry.
    ''' </summary>
    Dim pday As Integer
    Dim pmonth As Integer
    Dim pyear As Integer
    ''' <summary>
    ''' Data folder. File names are appended to it directly, so it has to end with a backslash, as
    ''' both the default in Form1_Load and the folder setting supply.
    ''' </summary>
    Public fpath As String
    ''' <summary>
    ''' First title_length characters of the text at the last save through Button6 or text_kosin,
    ''' used to skip rebuilding ListBox1 when the title is unchanged.
    ''' </summary>
    Public ptitle As String
    ''' <summary>
    ''' Starting folders for the image and other-file dialogs, read from jpgpath.dat and pdfpath.dat
    ''' in Form1_Load.
    ''' </summary>
    Public jpgpath As String
    Public pdfpath As String
    ''' <summary>
    ''' Extension, without the dot, of the attachments listed in ListBox2 and marked 【他】.
    ''' </summary>
    Public ext As String
    Dim title_length As Integer
    ''' <summary>
    ''' Paths in display order: jpgFiles(i) is ListView1 item i and ImageList1 image i, and
    ''' pdfFiles(i) is ListBox2 item i; double-click and delete rely on this.
    ''' </summary>
    Public jpgFiles() As String
    Public pdfFiles() As String


    ''' <summary>
    ''' Rebuilds ListBox1 with one line per day of da's month and selects index j. Each line starts
    ''' with the two-digit day, which select_date reads back, then the weekday, the attachment mark
    ''' and the title. For day 7 of month 11 in a year ending in 09, fn is "091107", and the line
    ''' comes from 091107*.jpg, 091107*.&lt;ext&gt; and 091107.txt. Every day costs two directory
    ''' scans and a read of its entry, so callers rebuild only when a title or attachment may have
    ''' changed.
    ''' </summary>
    Private Sub listbox_init(ByVal da As DateTime, ByVal j As Integer) 'listboxの初期化 
        Dim d As DateTime
        Dim fn, cap As String
        ListBox1.Items.Clear()
        For i As Integer = 1 To DateTime.DaysInMonth(DateAndTime.Year(da), DateAndTime.Month(da))
            ' d only supplies the weekday; the string is built as month/day/year.
            DateTime.TryParse(Format(DateAndTime.Month(da), "00") & "/" & Format(i, "00") & "/" & Format(DateAndTime.Year(da), "####"), d)
            cap = ""
            fn = Microsoft.VisualBasic.Right(Format(DateAndTime.Year(da), "####"), 2) & Format(DateAndTime.Month(da), "00") & Format(i, "00")
            If jexist(fn) And fexist(fn) Then
                cap = "【写他】"
            ElseIf jexist(fn) And Not fexist(fn) Then
                cap = "【写】"
            ElseIf Not jexist(fn) And fexist(fn) Then
                cap = "【他】"
            Else
                cap = ""
            End If
            ListBox1.Items.Add(Format(d, "dd") & "(" & yobi(Weekday(d, FirstDayOfWeek.Sunday)) & ") " & cap & title(fn & ".txt"))
        Next
        ' Setting the index raises ListBox1_SelectedIndexChanged, which moves the calendar to that
        ' day.
        ListBox1.SelectedIndex = j
    End Sub

    Private Sub init(ByVal da As DateTime)
        ' The index is the day minus one, since ListBox1 holds the month's days in order from day
        ' 1.
        ListBox1.SelectedIndex = DateAndTime.Day(da) - 1
    End Sub

    ''' <summary>
    ''' Loads the selected day's entry into TextBox1 and shows its attachments. The panels sit
    ''' against the right edge, and their heights grow by the amount the form is taller than 699.
    ''' With both panels shown and a form height of 799, ListView1 is 545 high and ListBox2 starts
    ''' at 581. Any exception leaves TextBox1 empty.
    ''' </summary>
    Private Sub dload(ByVal msg As Object)
        Try
            ' An entry that exists stays read-only until it is read, so that after a failure, e.g.
            ' under a wrong password, dsave doesn't write the empty text over it.
            TextBox1.ReadOnly = My.Computer.FileSystem.FileExists(fpath + select_date())
            ListView1.Left = Me.Width - ListView1.Width - 20
            ListBox2.Left = Me.Width - ListView1.Width - 20
            ' Each pload and pdfload call refills its control and array, and And evaluates both
            ' sides, so the branches call them again; the panels show the result of the last
            ' calls.
            If pload() And pdfload() Then
                TextBox1.Width = Me.Width - 560
                ListView1.Visible = True
                ListView1.Height = 445 + (Me.Height - 699)
                ListBox2.Visible = True
                ListBox2.Top = 481 + (Me.Height - 699)
                ListBox2.Height = 172
            ElseIf pload() And Not pdfload() Then
                TextBox1.Width = Me.Width - 560
                ListView1.Visible = True
                ListView1.Height = 626 + (Me.Height - 699)
                ListBox2.Visible = False
            ElseIf Not pload() And pdfload() Then
                TextBox1.Width = Me.Width - 560
                ListView1.Visible = False
                ListBox2.Visible = True
                ListBox2.Top = 26
                ListBox2.Height = 626 + (Me.Height - 699)
            Else
                ' Without attachments the text box also takes the width the panels would use.
                TextBox1.Width = Me.Width - 310
                ListView1.Visible = False
                ListBox2.Visible = False
            End If
            ' With a password the file is decrypted. Without one it is plain text, read whole by
            ' yomitori.
            If LoginForm1.PasswordTextBox.Text <> "" Then
                TextBox1.Text = DecryptString(My.Computer.FileSystem.ReadAllText(fpath + select_date()), LoginForm1.PasswordTextBox.Text)
            Else
                TextBox1.Text = yomitori(fpath + select_date())
            End If
            TextBox1.ReadOnly = False
        Catch ex As Exception
            TextBox1.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Returns up to title_length characters from the start of the decrypted entry at fpath plus
    ''' sdate. Line breaks are turned into spaces so the list line stays single. A missing file or
    ''' any failure in reading or decrypting gives an empty title.
    ''' </summary>
    Public Function title(ByVal sdate As Object) As String
        Try
            title = cut_ctstring(Microsoft.VisualBasic.Left(DecryptString(My.Computer.FileSystem.ReadAllText(fpath + sdate), LoginForm1.PasswordTextBox.Text), title_length))
        Catch ex As Exception
            title = ""
        End Try
    End Function

    ''' <summary>
    ''' Replaces each CR and each LF by a space, so a CR LF pair becomes two spaces; all other
    ''' characters are kept in order.
    ''' </summary>
    Private Function cut_ctstring(ByVal st As Object) As String
        Dim c As String
        cut_ctstring = ""
        For i As Integer = 1 To Len(st)
            c = Mid(st, i, 1)
            If c = vbCr Or c = vbLf Then
                c = " "
            End If
            cut_ctstring += c
        Next
    End Function

    Private Sub dsave() '本文が更新されている場合に備える
        ' Overwrites the day's file, encrypted with the current password, or as plain text in
        ' the encoding yomitori reads when the password is empty. Runs on deactivation, on exit,
        ' from the save button, and when TextBox1 loses focus. An entry that dload couldn't read
        ' is left as it is.
        If TextBox1.ReadOnly Then Exit Sub
        If LoginForm1.PasswordTextBox.Text <> "" Then
            My.Computer.FileSystem.WriteAllText(fpath + select_date(), EncryptString(TextBox1.Text, LoginForm1.PasswordTextBox.Text), False)
        Else
            ' File number 1 is opened and closed around the single Print, so it is free again for
            ' the next save.
            FileOpen(1, fpath + select_date(), OpenMode.Output)
            Print(1, TextBox1.Text)
            FileClose(1)
        End If
    End Sub

    ''' <summary>
    ''' Builds the entry file name from the calendar's year and month and the first two characters
    ''' of the selected ListBox1 line, which listbox_init makes the two-digit day. ListBox1 must
    ''' have a selection; Items(-1) throws.
    ''' </summary>
    Private Function select_date() As String 'MonthCalendarで指定されている月と日を返す
        select_date = Microsoft.VisualBasic.Right(Format(MonthCalendar1.SelectionStart.Year, "0000"), 2) & Format(MonthCalendar1.SelectionStart.Month, "00") & Microsoft.VisualBasic.Left(ListBox1.Items(ListBox1.SelectedIndex), 2) & ".txt"
    End Function

    ''' <summary>
    ''' Same day prefix without the extension, used to match and name a day's attachments.
    ''' </summary>
    Private Function select_date_dir() As String 'MonthCalendarで指定されている月と日を返す
        select_date_dir = Microsoft.VisualBasic.Right(Format(MonthCalendar1.SelectionStart.Year, "0000"), 2) & Format(MonthCalendar1.SelectionStart.Month, "00") & Microsoft.VisualBasic.Left(ListBox1.Items(ListBox1.SelectedIndex), 2)
    End Function

    Private Sub Form1_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        dsave()
    End Sub

    ''' <summary>
    ''' End stops the whole program, including any other open forms.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub


    ''' <summary>
    ''' Reads the settings, then fills and selects the list and loads today's entry. title_length
    ''' has to be set before listbox_init, since each title is cut to it.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' env.dat is read from the current directory, where the folder setting writes it.
            fpath = My.Computer.FileSystem.ReadAllText("env.dat") 'ファイルが保存されているパスの取り出し
        Catch ex As Exception
            fpath = My.Computer.FileSystem.CurrentDirectory & "\"
        End Try

        Try
            jpgpath = My.Computer.FileSystem.ReadAllText(fpath & "\jpgpath.dat")
        Catch ex As Exception
            jpgpath = fpath
        End Try

        Try
            pdfpath = My.Computer.FileSystem.ReadAllText(fpath & "\pdfpath.dat")
        Catch ex As Exception
            pdfpath = fpath
        End Try

        Try
            ext = My.Computer.FileSystem.ReadAllText(fpath & "\ext.dat")
        Catch ex As Exception
            ' Without ext.dat the other attachments are PDF files.
            ext = "pdf"
        End Try

        title_length = 30

        listbox_init(Today, ListBox1.SelectedIndex) 'list初期化
        init(Today)
        pday = Today.Day
        pmonth = Today.Month
        pyear = Today.Year
        dload("load")

    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        dsave()
        End
    End Sub

    ''' <summary>
    ''' A new month or year rebuilds ListBox1 with the new day selected; any new day reloads the
    ''' entry. This handler does not save the previous entry itself.
    ''' </summary>
    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        If e.Start.Month <> pmonth Or e.Start.Year <> pyear Then
            listbox_init(e.Start, e.Start.Day - 1)
        End If
        If e.Start.Day <> pday Or e.Start.Month <> pmonth Or e.Start.Year <> pyear Then
            init(e.Start)
            dload("calendar")
        End If
        pday = e.Start.Day
        pmonth = e.Start.Month
        pyear = e.Start.Year
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' VB copies the parsed date back into SelectionStart, which moves the calendar to the
        ' chosen day of its shown month and so raises DateChanged.
        DateTime.TryParse(Format(MonthCalendar1.SelectionStart.Month, "00") & "/" & _
                          Format(ListBox1.SelectedIndex + 1, "00") & "/" & _
                          Format(MonthCalendar1.SelectionStart.Year, "0000"), MonthCalendar1.SelectionStart)
        ' A one-day range keeps SelectionStart and SelectionEnd on the same day.
        MonthCalendar1.SelectionEnd = MonthCalendar1.SelectionStart
    End Sub



    Private Sub パスワード設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles パスワード設定ToolStripMenuItem.Click
        PWset.Show()
    End Sub

    Private Sub コピーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーToolStripMenuItem.Click
        TextBox1.Copy()
    End Sub

    Private Sub 貼り付けToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 貼り付けToolStripMenuItem.Click
        ' Pastes clipboard text at the cursor. When the clipboard also holds a bitmap, it is saved
        ' as an image of the selected day, named by the time of the paste unless the user changes
        ' the name.
        Dim ss As String

        TextBox1.Paste()
        ss = Microsoft.VisualBasic.Right(Now, 8)
        ' When the time text ends as 14:05:09, ss becomes 140509, and with day prefix 091107 the
        ' file is 091107140509.jpg.
        ss = Microsoft.VisualBasic.Left(ss, 2) & Mid(ss, 4, 2) & Microsoft.VisualBasic.Right(ss, 2)
        PictureBox1.Image = Clipboard.GetDataObject.GetData(DataFormats.Bitmap)
        If Not (PictureBox1.Image Is Nothing) Then
            ss = InputBox("画像のファイル名を変更できます。（このままでいいときは、そのままOKをクリック）", "JPGファイル", ss)
            PictureBox1.Image.Save(fpath + select_date_dir() + ss & ".jpg", Imaging.ImageFormat.Jpeg)
            ' Rebuilding the list updates the day's 【写】 mark, and dload shows the new thumbnail.
            listbox_init(MonthCalendar1.SelectionRange.Start, ListBox1.SelectedIndex)
            dload("")
        End If
    End Sub

    Private Sub 検索ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 検索ToolStripMenuItem.Click
        search.Show()
    End Sub

    Private Sub データフォルダ設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles データフォルダ設定ToolStripMenuItem.Click
        Dim fp As String
        ' Cancel in the dialog or the box keeps the folder as it is.
        If FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        fp = InputBox("データフォルダを確認してください", "データフォルダ確認", FolderBrowserDialog1.SelectedPath & "\")
        If fp = "" Then Exit Sub
        ' The new folder is used at once and written to env.dat, which Form1_Load reads at the
        ' next start.
        fpath = fp
        My.Computer.FileSystem.WriteAllText("env.dat", fpath, False)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Goes to the same day one year later, cut to that month's last day: day 29 of month 2
        ' becomes day 28 when the next year is not divisible by 4.
        DateTime.TryParse(Format(MonthCalendar1.SelectionStart.Month, "00") & "/" & _
                          Format(Math.Min(MonthCalendar1.SelectionStart.Day, maxday(MonthCalendar1.SelectionStart.Year + 1, MonthCalendar1.SelectionStart.Month)), "00") & "/" & _
                          Format(MonthCalendar1.SelectionStart.Year + 1, "0000"), MonthCalendar1.SelectionStart)
        MonthCalendar1.SelectionEnd = MonthCalendar1.SelectionStart
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Same as Button1, one year earlier.
        DateTime.TryParse(Format(MonthCalendar1.SelectionStart.Month, "00") & "/" & _
                          Format(Math.Min(MonthCalendar1.SelectionStart.Day, maxday(MonthCalendar1.SelectionStart.Year - 1, MonthCalendar1.SelectionStart.Month)), "00") & "/" & _
                          Format(MonthCalendar1.SelectionStart.Year - 1, "0000"), MonthCalendar1.SelectionStart)
        MonthCalendar1.SelectionEnd = MonthCalendar1.SelectionStart
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Returns to today; the new selection raises DateChanged like the other buttons.
        DateTime.TryParse(Format(Today.Month, "00") & "/" & Format(Today.Day, "00") & "/" & Format(Today.Year, "0000"), MonthCalendar1.SelectionStart)
        MonthCalendar1.SelectionEnd = MonthCalendar1.SelectionStart
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Goes to the same day of the next month, with month 12 moving to month 1 of the following
        ' year. The Catch block uses maxday to build the last day of the target month instead.
        Dim y, m As Integer
        Try
            If MonthCalendar1.SelectionStart.Month = 12 Then
                y = MonthCalendar1.SelectionStart.Year + 1
                m = 1
            Else
                y = MonthCalendar1.SelectionStart.Year
                m = MonthCalendar1.SelectionStart.Month + 1
            End If
            DateTime.TryParse(Format(m, "00") & "/" & _
                              Format(MonthCalendar1.SelectionStart.Day, "00") & "/" & _
                              Format(y, "0000"), MonthCalendar1.SelectionStart)
        Catch ex As Exception
            DateTime.TryParse(Format(m, "00") & "/" & _
                  Format(maxday(y, m), "00") & "/" & _
                  Format(y, "0000"), MonthCalendar1.SelectionStart)

        End Try
        MonthCalendar1.SelectionEnd = MonthCalendar1.SelectionStart
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Goes to the same day of the previous month, with month 1 moving back to month 12 of the
        ' year before.
        Dim y, m As Integer
        Try
            If MonthCalendar1.SelectionStart.Month = 1 Then
                y = MonthCalendar1.SelectionStart.Year - 1
                m = 12
            Else
                y = MonthCalendar1.SelectionStart.Year
                m = MonthCalendar1.SelectionStart.Month - 1
            End If
            DateTime.TryParse(Format(m, "00") & "/" & _
                              Format(MonthCalendar1.SelectionStart.Day, "00") & "/" & _
                              Format(y, "0000"), MonthCalendar1.SelectionStart)
        Catch ex As Exception
            DateTime.TryParse(Format(m, "00") & "/" & _
                            Format(maxday(y, m), "00") & "/" & _
                            Format(y, "0000"), MonthCalendar1.SelectionStart)
        End Try
        MonthCalendar1.SelectionEnd = MonthCalendar1.SelectionStart
    End Sub

    ''' <summary>
    ''' Days in month mon of year yea. Month 2 has 29 days when the year divides by 4 and 28
    ''' otherwise, so year 2024 gives 29 and 2023 gives 28.
    ''' </summary>
    Function maxday(ByVal yea As Integer, ByVal mon As Integer) As Integer
        Select Case mon
            Case 1, 3, 5, 7, 8, 10, 12
                maxday = 31
            Case 2
                If yea Mod 4 = 0 Then
                    maxday = 29
                Else
                    maxday = 28
                End If
            Case Else
                maxday = 30
        End Select
    End Function


    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Saves, then rebuilds ListBox1 only when the first title_length characters differ from
        ' those at the last save, so the day's title follows the text.
        dsave()
        If ptitle <> Microsoft.VisualBasic.Left(TextBox1.Text, title_length) Then
            listbox_init(MonthCalendar1.SelectionRange.Start, ListBox1.SelectedIndex)
        End If
        ptitle = Microsoft.VisualBasic.Left(TextBox1.Text, title_length)
    End Sub

    ''' <summary>
    ''' Draws image centred in a w by h white bitmap, scaled by the smaller of the two ratios so it
    ''' fits whole. A 400 by 300 image in 200 by 180 gives ratios 0.5 and 0.6, so it is drawn 200 by
    ''' 150 at offset 0, 15. The caller still owns image.
    ''' </summary>
    Function createThumbnail(ByVal image As Image, ByVal w As Integer, ByVal h As Integer) As Image
        ' 画面に表示するサムネイル画像を生成する
        Dim thumbnail_buf As New Bitmap(w, h)
        Dim g As Graphics = Graphics.FromImage(thumbnail_buf)
        g.FillRectangle(Brushes.White, _
                        0, 0, w, h)
        Dim ratioHorizontal, ratioVertical, ratio As Double
        ratioHorizontal = w / image.Width
        ratioVertical = h / image.Height
        ratio = Math.Min(ratioHorizontal, ratioVertical)
        Dim newWidth As Integer = CInt(image.Width * ratio)
        Dim newHeight As Integer = CInt(image.Height * ratio)
        g.DrawImage(image, (w - newWidth) \ 2, (h - newHeight) \ 2, _
                    newWidth, newHeight)
        g.Dispose()
        Return (thumbnail_buf)
    End Function

    ''' <summary>
    ''' Fills ImageList1 and ListView1 with 200 by 180 thumbnails of the day's images and returns
    ''' whether there are any.
    ''' </summary>
    Private Function pload() As Boolean
        Dim jpgWidth, jpgHeight As Integer
        ' Matches every file in fpath whose name starts with the day prefix and ends in .jpg.
        jpgFiles = System.IO.Directory.GetFiles(fpath, select_date_dir() & "*" & ".jpg")
        Dim img As Image

        jpgWidth = 200
        jpgHeight = 180

        ImageList1.Images.Clear()

        ImageList1.ImageSize = New Size(jpgWidth, jpgHeight)

        ListView1.Items.Clear()

        ' ImageListとListView関連付ける
        ListView1.LargeImageList = ImageList1

        ' ImageListにサムネイル作成、追加
        For i As Integer = 0 To jpgFiles.Length - 1
            img = Image.FromFile(jpgFiles(i))
            ImageList1.Images.Add(createThumbnail(img, jpgWidth, jpgHeight))
            ' Item i uses image i, the same position as its path in jpgFiles.
            ListView1.Items.Add(trim_fname(jpgFiles(i)), i)
            ' Disposing releases the file that Image.FromFile keeps open, so the image can later
            ' be deleted.
            img.Dispose()
        Next

        If jpgFiles.Length = 0 Then
            pload = False
        Else
            pload = True
        End If

    End Function

    ''' <summary>
    ''' Lists the names of the day's files with extension ext in ListBox2 and returns whether there
    ''' are any; pdfFiles keeps their full paths in the same order.
    ''' </summary>
    Private Function pdfload() As Boolean
        pdfFiles = System.IO.Directory.GetFiles(fpath, select_date_dir() & "*" & "." & ext)
        ListBox2.Items.Clear()
        For i As Integer = 0 To pdfFiles.Length - 1
            ListBox2.Items.Add(trim_fname(pdfFiles(i)))
        Next

        If pdfFiles.Length = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' The path is quoted so explorer gets it whole even when it has spaces.
        Shell("explorer.exe """ & jpgFiles(ListView1.FocusedItem.Index) & """", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Does the same as the save button and runs when TextBox1 loses focus.
    ''' </summary>
    Private Sub text_kosin() 'Boardの改訂を行った場合、listの項目とファイル名を更新する
        dsave()
        If ptitle <> Microsoft.VisualBasic.Left(TextBox1.Text, title_length) Then
            listbox_init(MonthCalendar1.SelectionRange.Start, ListBox1.SelectedIndex)
        End If
        ptitle = Microsoft.VisualBasic.Left(TextBox1.Text, title_length)
    End Sub


    Private Sub JPGファイル参照ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JPGファイル参照ToolStripMenuItem.Click

        Dim fn As String
        OpenFileDialog1.InitialDirectory = jpgpath
        OpenFileDialog1.DefaultExt = "*.jpg"
        Dim errorr As Boolean
        Dim errcounter As Integer
        errcounter = 0
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            If OpenFileDialog1.FileNames.Length > 1 Then
                For j As Integer = 0 To OpenFileDialog1.FileNames.Length - 1
                    Do
                        Try
                            errorr = False
                            ' Str puts a leading space before non-negative numbers, so copies are
                            ' named like the prefix plus " 0.jpg" and " 1.jpg". A failed copy bumps
                            ' errcounter. When the name exists, the same file is retried under the
                            ' next number; any other failure is shown and the file skipped. The
                            ' offset carries over to later files.
                            My.Computer.FileSystem.CopyFile(OpenFileDialog1.FileNames(j), fpath & select_date_dir() & Str(j + errcounter) & ".jpg")

                        Catch ex As Exception
                            errorr = My.Computer.FileSystem.FileExists(fpath & select_date_dir() & Str(j + errcounter) & ".jpg")
                            If Not errorr Then MsgBox(ex.Message)
                            errcounter += 1
                        End Try
                    Loop While errorr
                Next
            ElseIf OpenFileDialog1.FileNames.Length = 1 Then
                ' ".jpg" is added to the name, so the name proposed is the file's without it.
                fn = InputBox("画像ファイル名をつけてください", "JPGファイル", System.IO.Path.GetFileNameWithoutExtension(OpenFileDialog1.FileNames(0)))
                Try
                    My.Computer.FileSystem.CopyFile(OpenFileDialog1.FileNames(0), fpath + select_date_dir() & fn & ".jpg")
                Catch ex As Exception
                    ' A name that the day already has is not overwritten.
                    MsgBox(ex.Message)
                End Try
            End If
            ' Refreshes the 【写】 mark and keeps the folder of the first chosen file in jpgpath.dat,
            ' which Form1_Load reads as the next start folder.
            listbox_init(MonthCalendar1.SelectionRange.Start, ListBox1.SelectedIndex)
            My.Computer.FileSystem.WriteAllText(fpath & "\jpgpath.dat", trim_path(OpenFileDialog1.FileNames(0)) & "\", False)
            dload("")
        End If
    End Sub

    ''' <summary>
    ''' Name and extension of fn, without its folder.
    ''' </summary>
    Public Function trim_fname(ByVal fn As String) As String
        Dim fi As System.IO.FileInfo
        fi = My.Computer.FileSystem.GetFileInfo(fn)
        trim_fname = fi.Name
    End Function

    ''' <summary>
    ''' Folder of fn without a trailing backslash, which callers add.
    ''' </summary>
    Public Function trim_path(ByVal fn As String) As String
        Dim fi As System.IO.FileInfo

        fi = My.Computer.FileSystem.GetFileInfo(fn)
        trim_path = fi.DirectoryName
    End Function

    ''' <summary>
    ''' Copies the chosen files into the data folder under the day prefix. Several files are
    ''' numbered " 0", " 1" and so on, with ext added. A single file gets the name typed in; no
    ''' extension is added, so the name needs its own.
    ''' </summary>
    Private Sub PDFファイル参照ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDFファイル参照ToolStripMenuItem.Click
        Dim fn As String
        Dim ercnt As Integer
        ercnt = 0
        OpenFileDialog2.InitialDirectory = pdfpath
        OpenFileDialog2.DefaultExt = "*." & ext
        If OpenFileDialog2.ShowDialog() = DialogResult.OK Then
            If OpenFileDialog2.FileNames.Length > 1 Then
                For j As Integer = 0 To OpenFileDialog2.FileNames.Length - 1
                    Try
                        ' A failed copy is shown and not retried. ercnt only shifts the numbers
                        ' of later files.
                        My.Computer.FileSystem.CopyFile(OpenFileDialog2.FileNames(j), fpath & select_date_dir() & Str(j + ercnt) & "." & ext)
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        ercnt = ercnt + 1
                    End Try
                Next
            ElseIf OpenFileDialog2.FileNames.Length = 1 Then
                fn = InputBox("ファイル名をつけてください", "その他ファイル", trim_fname(OpenFileDialog2.FileNames(0)))
                Try
                    My.Computer.FileSystem.CopyFile(OpenFileDialog2.FileNames(0), fpath & select_date_dir() & fn)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
            ' Refreshes the 【他】 mark and keeps the source folder in pdfpath.dat for the next
            ' start.
            listbox_init(MonthCalendar1.SelectionRange.Start, ListBox1.SelectedIndex)
            My.Computer.FileSystem.WriteAllText(fpath & "\pdfpath.dat", trim_path(OpenFileDialog2.FileNames(0)) & "\", False)
            dload("")
        End If
    End Sub

    Private Sub ListBox2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.DoubleClick
        ' A double-click below the files, with none selected, opens nothing.
        If ListBox2.SelectedIndex < 0 Then Exit Sub
        Shell("explorer.exe """ & pdfFiles(ListBox2.SelectedIndex) & """", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' True when fpath holds a file starting with sd and ending in .jpg; listbox_init uses it for
    ''' the marks.
    ''' </summary>
    Private Function jexist(ByVal sd As Object) As Boolean
        Dim files() As String = System.IO.Directory.GetFiles(fpath, sd + "*.jpg")
        If files.Length > 0 Then
            jexist = True
        Else
            jexist = False
        End If
    End Function

    ''' <summary>
    ''' Same test for the day's files with extension ext.
    ''' </summary>
    Private Function fexist(ByVal sd As Object) As Boolean
        Dim files() As String = System.IO.Directory.GetFiles(fpath, sd + "*." + ext)
        If files.Length > 0 Then
            fexist = True
        Else
            fexist = False
        End If
    End Function

    ''' <summary>
    ''' Deletes the files of the selected thumbnails through jpgFiles, whose positions match the
    ''' ListView1 items. An exception ends the loop and skips the refresh, without a message.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Dim i As Integer
        Try
            For i = 0 To ListView1.SelectedItems.Count - 1
                My.Computer.FileSystem.DeleteFile(jpgFiles(ListView1.SelectedItems(i).Index))
            Next
            ' Rebuilding and reloading removes the deleted files from the marks and the panel.
            listbox_init(MonthCalendar1.SelectionRange.Start, ListBox1.SelectedIndex)
            dload("")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' With no file selected, index -1 throws and the handler does nothing.
        Try
            My.Computer.FileSystem.DeleteFile(pdfFiles(ListBox2.SelectedIndex))
            listbox_init(MonthCalendar1.SelectionRange.Start, ListBox1.SelectedIndex)
            dload("")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub その他のファイルの拡張子設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles その他のファイルの拡張子設定ToolStripMenuItem.Click
        ' The new extension applies at once to pdfload and fexist and is kept in ext.dat for the
        ' next start.
        ext = InputBox("その他のファイルの拡張子を設定してください", "拡張子", ext)
        My.Computer.FileSystem.WriteAllText(fpath & "\ext.dat", ext, False)
    End Sub


    ''' <summary>
    ''' Selects the next place where the search form's text occurs, wrapping round to the first.
    ''' search.ic holds the 1-based position of the last match. Past the last match InStr returns 0,
    ''' and the next pass searches again from position 1. In "abcab" for "ab", ic goes 1, then 4,
    ''' then 0 and back to 1.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' A text that the entry does not hold would never be found: leave the selection as it is.
        If InStr(TextBox1.Text, search.TextBox1.Text) = 0 Then Exit Sub
        Do
            search.ic = InStr(search.ic + 1, TextBox1.Text, search.TextBox1.Text)
        Loop Until search.ic > 0
        ' Select counts from 0, while InStr counts from 1.
        TextBox1.Select(search.ic - 1, Len(search.TextBox1.Text))
        search.TopMost = True
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        text_kosin()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' A TextBox keeps a single undo step and a second Undo reverses the first, so clearing the
        ' buffer makes each click only step back.
        If TextBox1.CanUndo Then
            TextBox1.Undo()
            TextBox1.ClearUndo()
        End If
    End Sub


    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Dim typed As String
        ' TextBox1 fills the form height less 70. Its width leaves 310 pixels free, or 560 while
        ' an attachment panel is shown.
        TextBox1.Height = Me.Height - 70
        If Not (ListView1.Visible) And Not (ListBox2.Visible) Then
            TextBox1.Width = Me.Width - 310
        Else
            TextBox1.Width = Me.Width - 560
            ' Re-lays out the attachment panels for the new size. dload reads the entry back from
            ' its file, so the text typed since the last save is put back.
            typed = TextBox1.Text
            dload("")
            TextBox1.Text = typed
        End If
    End Sub


End Class
