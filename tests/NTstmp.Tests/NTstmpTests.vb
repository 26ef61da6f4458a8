''' <summary>
''' Jobs 1 to 10: the NTstmp window as Main makes it, on files in a folder that each test makes.
''' </summary>
Public Class NTstmpTests
    Implements IDisposable

    Private ReadOnly strDir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Open changes the working directory, so it is saved here and restored in Dispose; otherwise
    ''' later tests would start in a deleted folder.
    ''' </summary>
    Private ReadOnly strStartDir As String = Environment.CurrentDirectory
    Private ReadOnly dtStamp As New DateTime(2031, 2, 3, 4, 5, 6)
    Private frm As Global.ntstmp.NTstmp

    Public Sub New()
        ' Files of 1, 2 and 3 bytes, two at the top and one in sub, let counts, sizes and folder
        ' moves be told apart.
        Directory.CreateDirectory(Path.Combine(strDir, "sub"))
        File.WriteAllText(Path.Combine(strDir, "a.txt"), "a")
        File.WriteAllText(Path.Combine(strDir, "b.txt"), "bb")
        File.WriteAllText(Path.Combine(strDir, "sub", "c.txt"), "ccc")
        ' The history file is shared, so it is removed to keep rows from other tests out of this
        ' one.
        File.Delete(CNTSTMPTests.HistoryPath())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        Environment.CurrentDirectory = strStartDir
        Directory.Delete(strDir, True)
    End Sub

    ''' <summary>
    ''' Starts the window on the test's folder, as Main does on the current one.
    ''' </summary>
    Private Sub Open()
        ' The window lists the current directory when it is made, so the directory is set before
        ' New.
        Environment.CurrentDirectory = strDir
        frm = New Global.ntstmp.NTstmp
        frm.Show()
        ' DoEvents lets the Load event and pending messages run, so the lists are filled before
        ' any assertion.
        Application.DoEvents()
    End Sub

    Private Function Item(ByVal strName As String) As ListViewItem
        ' A linear search by text; Nothing for a missing name lets tests check that an entry is
        ' gone.
        For Each objItem As ListViewItem In frm.ListView1.Items
            If objItem.Text = strName Then
                Return objItem
            End If
        Next
        Return Nothing
    End Function

    Private Function History() As System.Data.DataView
        ' The grid's source is expected to be a DataView, so rows are read in the view's sort
        ' order.
        Return CType(frm.dgHistory.DataSource, System.Data.DataView)
    End Function

    ''' <summary>
    ''' Raises a control's event as a mouse action on it would.
    ''' </summary>
    Private Shared Sub Raise(ByVal objControl As Control, ByVal strOnEvent As String, ByVal e As EventArgs)
        ' The On methods are protected, so reflection with NonPublic is needed; invoking one runs
        ' any override and raises the event as the user's action would.
        objControl.GetType().GetMethod(strOnEvent, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(objControl, New Object() {e})
    End Sub

    <Fact>
    Public Sub StartListsTheCurrentFolderAndTheHistoryNewestFirst()
        Dim objHistory As New CNTSTMP.CHistory
        objHistory.SetHistoryFileInfo(New CNTSTMP.CHistory.HistoryFileInfo With {.strFilePathHenkogo = "evening"})
        objHistory.SetHistoryFileInfo(New CNTSTMP.CHistory.HistoryFileInfo With {.strFilePathHenkogo = "morning"})
        Dim ds As System.Data.DataSet = objHistory.GetDsHistoryFileInfo()
        ' ChangeDay is set by hand so the expected top row is known: 18:30 is newer than 07:00 on
        ' the same day.
        ds.Tables(0).Rows(0)("ChangeDay") = New DateTime(2024, 1, 5, 18, 30, 0)
        ds.Tables(0).Rows(1)("ChangeDay") = New DateTime(2024, 1, 5, 7, 0, 0)
        ' WriteSchema keeps the column types, so ChangeDay reads back as a date.
        ds.WriteXml(CNTSTMPTests.HistoryPath(), System.Data.XmlWriteMode.WriteSchema)
        Dim strA As String = Path.Combine(strDir, "a.txt")
        File.SetLastWriteTime(strA, dtStamp)

        Open()

        ' Only a.txt and b.txt are counted; the sub folder is not a file entry.
        Assert.Equal(2, frm.ListView1.Items.Count)
        Assert.Equal("2個のオブジェクトがあります。", frm.StatusBarPanel1.Text)
        ' Column 2 holds the last write time and column 3 the creation time, both in CStr's
        ' current-culture form.
        Assert.Equal(CStr(dtStamp), Item("a.txt").SubItems(2).Text)
        Assert.Equal(CStr(File.GetCreationTime(strA)), Item("a.txt").SubItems(3).Text)
        Assert.Equal(5, frm.ComboBox1.Items.Count)
        Assert.Equal(2, History().Count)
        Assert.Equal("evening", History()(0)("ファイル名変更後"))
        ' The grid shows dates as year/month/day with a 24-hour clock.
        Assert.Equal("2024/01/05 18:30:00", History()(0)("変更日"))
    End Sub

    <Fact>
    Public Sub ChoosingADriveMovesTheFolderList()
        Open()
        ' Going to -1 first makes the move to 0 a real change, so SelectedIndexChanged is raised
        ' even when drive 0 is already selected.
        frm.DriveListBox1.SelectedIndex = -1
        frm.DriveListBox1.SelectedIndex = 0
        Assert.Equal(frm.DriveListBox1.Drive, frm.DirListBox1.Path)
        ' The folder list moves to the drive root, so the test folder's files leave the list.
        Assert.Null(Item("a.txt"))
    End Sub

    <Fact>
    Public Sub DoubleClickingAFolderListsItsFiles()
        Open()
        frm.DirListBox1.SelectedItem = "sub"
        Raise(frm.DirListBox1, "OnDoubleClick", EventArgs.Empty)
        ' The double-clicked entry is joined to the old path, so the full path of sub is expected.
        Assert.Equal(Path.Combine(strDir, "sub"), frm.DirListBox1.Path)
        Assert.Equal(1, frm.ListView1.Items.Count)
        Assert.Equal("c.txt", frm.ListView1.Items(0).Text)
    End Sub

    <Fact>
    Public Sub SelectingAFileShowsItsProperties()
        Dim strB As String = Path.Combine(strDir, "b.txt")
        File.SetAttributes(strB, FileAttributes.ReadOnly)
        Open()
        Item("b.txt").Selected = True
        Assert.Equal("b.txt", frm.TextBox1.Text)
        Assert.Equal("読取り専用ファイル", frm.Label7.Text)
        Assert.Equal(1, frm.ComboBox1.SelectedIndex)
        ' A 2-byte file is shown as 02Bytes.
        Assert.Equal("02Bytes", frm.Label8.Text)
        Assert.Equal(CStr(File.GetLastWriteTime(strB)), frm.Label10.Text)
        Assert.Equal(11, frm.lvFile.Items.Count)
        Assert.Equal("FileVersion", frm.lvFile.Items(0).Text)
    End Sub

    <Fact>
    Public Sub ColumnClickSortsInTurnsDownAndUp()
        Open()
        ' The first click on a column sorts it downward, so b.txt comes first; the second click
        ' sorts upward.
        Raise(frm.ListView1, "OnColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal("b.txt", frm.ListView1.Items(0).Text)
        Raise(frm.ListView1, "OnColumnClick", New ColumnClickEventArgs(0))
        Assert.Equal("a.txt", frm.ListView1.Items(0).Text)
    End Sub

    <Fact>
    Public Sub UpdateRenamesStampsOneFileAndRecordsIt()
        Open()
        Item("a.txt").Selected = True
        frm.TextBox1.Text = "new.txt"
        frm.dtpUpDate.Value = dtStamp
        ' Index 1 of ComboBox1 stands for read-only, as the assertions below show.
        frm.ComboBox1.SelectedIndex = 1
        frm.Button1.PerformClick()

        Dim strNew As String = Path.Combine(strDir, "new.txt")
        Assert.Equal("変更しました。", frm.lbl_msg.Text)
        Assert.False(File.Exists(Path.Combine(strDir, "a.txt")))
        Assert.Equal(dtStamp, File.GetLastWriteTime(strNew))
        Assert.Equal(FileAttributes.ReadOnly, File.GetAttributes(strNew))
        Assert.Equal(1, History().Count)
        ' The new name is recorded as the folder and name joined by a backslash, whatever the
        ' platform separator.
        Assert.Equal(strDir & "\new.txt", History()(0)("ファイル名変更後"))
        Assert.Equal("読取り専用ファイル", History()(0)("ファイル属性変更後"))
        Assert.Equal("2031/02/03 04:05:06", History()(0)("ファイル更新日変更後"))

        ' The list shows the new name, so the file can be changed again.
        Assert.Equal("new.txt", frm.ListView1.SelectedItems(0).Text)
        ' A second change works on new.txt because the list item was renamed and stays selected.
        frm.dtpUpDate.Value = dtStamp.AddDays(1)
        frm.Button1.PerformClick()
        Assert.Equal(dtStamp.AddDays(1), File.GetLastWriteTime(strNew))
    End Sub

    <Fact>
    Public Sub UpdateKeepsTheFlagsOfAFileThatNoComboItemNames()
        ' Mono reads a read-only dot file as ReadOnly and Hidden.
        Dim strH As String = Path.Combine(strDir, ".h")
        File.WriteAllText(strH, "h")
        File.SetAttributes(strH, FileAttributes.ReadOnly)
        Open()
        ' No combo item is chosen here, so the file keeps its read-only flag while its time is
        ' stamped.
        Item(".h").Selected = True
        frm.dtpUpDate.Value = dtStamp
        frm.Button1.PerformClick()
        Assert.Equal(dtStamp, File.GetLastWriteTime(strH))
        Assert.True(File.GetAttributes(strH).HasFlag(FileAttributes.ReadOnly))
    End Sub

    <Fact>
    Public Sub UpdateRefusesAForbiddenOrListedName()
        Open()
        Item("a.txt").Selected = True
        frm.TextBox1.Text = "x?.txt"
        frm.Button1.PerformClick()
        Assert.Equal("ファイル名に不正な文字があります。", frm.lbl_msg.Text)
        ' After a refused name the box goes back to the selected file's name.
        Assert.Equal("a.txt", frm.TextBox1.Text)
        ' b.txt is already in the list, so the rename must be refused.
        frm.TextBox1.Text = "b.txt"
        frm.Button1.PerformClick()
        Assert.Equal("同名のファイル名があります。", frm.lbl_msg.Text)
        Assert.True(File.Exists(Path.Combine(strDir, "a.txt")))
        ' Refused changes write no history, so the file is never made.
        Assert.False(File.Exists(CNTSTMPTests.HistoryPath()))
        ' c.txt lies only in sub, not the listed folder, so the check gives -1, the value of True.
        Assert.Equal(-1L, frm.ChkFileNM("c.txt"))
    End Sub

    <Fact>
    Public Sub UpdateStampsSeveralFilesWithoutRenaming()
        Dim strB As String = Path.Combine(strDir, "b.txt")
        Dim dtOld As New DateTime(2020, 1, 2, 3, 4, 5)
        File.SetLastWriteTime(strB, dtOld)
        File.SetAttributes(strB, FileAttributes.ReadOnly)
        Open()
        Item("a.txt").Selected = True
        Item("b.txt").Selected = True
        ' With two files selected the name box is disabled, so renaming is impossible.
        Assert.False(frm.TextBox1.Enabled)
        ' Only the attribute is chosen; dtpUpDate is left untouched.
        frm.ComboBox1.SelectedIndex = 1
        frm.Button1.PerformClick()

        ' Only the attribute was chosen: b.txt keeps its own time, and its row holds its own values.
        Assert.Equal(dtOld, File.GetLastWriteTime(strB))
        ' The row is found by the tail of its stored path with a LIKE filter.
        Dim rowB As System.Data.DataRow = History().Table.Select("ファイル名変更後 LIKE '%b.txt'")(0)
        Assert.Equal("読取り専用ファイル", rowB("ファイル属性変更前"))
        Assert.Equal("2020/01/02 03:04:05", rowB("ファイル更新日変更前"))
        Assert.Equal("2020/01/02 03:04:05", rowB("ファイル更新日変更後"))

        frm.dtpUpDate.Value = dtStamp
        frm.Button1.PerformClick()

        For Each strName As String In New String() {"a.txt", "b.txt"}
            Assert.Equal(dtStamp, File.GetLastWriteTime(Path.Combine(strDir, strName)))
            Assert.Equal(FileAttributes.ReadOnly, File.GetAttributes(Path.Combine(strDir, strName)))
        Next
        ' Two clicks on two files give four rows.
        Assert.Equal(4, History().Count)
    End Sub

    <Fact>
    Public Sub DoubleClickingAFileOpensItOrSaysItHasNoProgram()
        Dim strRun As String = Path.Combine(strDir, "run.sh")
        Dim strRan As String = Path.Combine(strDir, "ran")
        ' The script touches a marker file, so the test can see that it ran; vbLf line ends suit
        ' the shell.
        File.WriteAllText(strRun, "#!/bin/sh" & vbLf & "touch '" & strRan & "'" & vbLf)
        ' chmod makes the script executable, so opening it runs it.
        Process.Start("chmod", "+x " & strRun).WaitForExit()
        Open()
        Item("run.sh").Selected = True
        Raise(frm.ListView1, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("", frm.lbl_msg.Text)
        ' The opened program runs on its own, so the marker is polled for up to ten seconds.
        Dim dtEnd As DateTime = Now.AddSeconds(10)
        Do While Not File.Exists(strRan) AndAlso Now < dtEnd
            Threading.Thread.Sleep(50)
        Loop
        Assert.True(File.Exists(strRan))

        ' With no opener on PATH, a plain text file has no program.
        Dim strPath As String = Environment.GetEnvironmentVariable("PATH")
        ' PATH is set to sub, which holds only c.txt, so no program to open a.txt can be found
        ' there.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(strDir, "sub"))
        Try
            Item("run.sh").Selected = False
            Item("a.txt").Selected = True
            Raise(frm.ListView1, "OnDoubleClick", EventArgs.Empty)
        Finally
            ' PATH is restored in Finally, so later tests get it back even if the raise throws.
            Environment.SetEnvironmentVariable("PATH", strPath)
        End Try
        Assert.Equal("関連付けされていないファイルです。", frm.lbl_msg.Text)
    End Sub

    <Fact>
    Public Sub TheClockShowsTheTime()
        Open()
        Dim dtEnd As DateTime = Now.AddSeconds(5)
        ' The clock is set by a timer, so messages are pumped until text appears or five seconds
        ' pass.
        Do While frm.StatusBarPanel2.Text = "" AndAlso Now < dtEnd
            Application.DoEvents()
        Loop
        ' The time shown must fall within the last ten seconds.
        Assert.InRange(CDate(frm.StatusBarPanel2.Text), Now.AddSeconds(-10), Now)
    End Sub

    <Fact>
    Public Sub MenuAndButtonCloseTheWindow()
        Open()
        frm.MenuItem2.PerformClick()
        Assert.True(frm.IsDisposed)
        ' A second window is opened to check that the button closes it too.
        Open()
        frm.Button2.PerformClick()
        Assert.True(frm.IsDisposed)
    End Sub
End Class
