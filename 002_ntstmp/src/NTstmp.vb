Option Explicit On 

''' <summary>
''' This is the main form. It lists the files of the chosen folder and shows the properties of the
''' selected one. It writes name, attribute and timestamp changes to disk and records them in the
''' history.
''' </summary>
Public Class NTstmp
    'ファイル一覧リストビューのソートに使用
    Private listViewItemSorter As ListViewItemComparer

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windowsフォーム・デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread.
    ''' </summary>
    <System.STAThread()> Public Shared Sub Main()
        Application.Run(New NTstmp)
    End Sub

    Private Sub clr_text()
        Label6.Text = ""
        Label7.Text = ""
        Label8.Text = ""
        Label9.Text = ""
        Label10.Text = ""
        TextBox1.Text = ""
        lbl_msg.Text = ""
        ComboBox1.SelectedIndex = -1
    End Sub

    'ドライブリストボックスの選択がかわったら
    Private Sub DriveListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriveListBox1.SelectedIndexChanged
        Try
            'ディレクトリーリストボックスを選択済ドライブにあわせる
            DirListBox1.Path = DriveListBox1.Drive
            GetFile(DirListBox1.Path)
        Catch ex As Exception
            lbl_msg.Text = ex.Message
        End Try
    End Sub

    'ファイル一覧取得。ファイルがなかったときは0をかえす。
    Public Function GetFile(ByVal strDir As String) As Long
        'ディレクトリ情報(構造体)を取得
        Dim directoryInfo As System.IO.DirectoryInfo
        ' Exceptions from GetFiles, such as for an unreadable folder, are not caught here and
        ' reach the caller.
        directoryInfo = New System.IO.DirectoryInfo(strDir)

        'ファイル情報(構造体)の一覧を取得
        Dim fileInfo As System.IO.FileInfo() = directoryInfo.GetFiles()

        '前のリストを削除する
        ListView1.Items.Clear()
        ' Lets the cleared list repaint before the loop fills it again.
        System.Windows.Forms.Application.DoEvents()
        'ファイル情報(構造体)を列挙
        Dim file As System.IO.FileInfo
        Dim numFiles As Long

        For Each file In fileInfo
            Dim FullFilePath As String
            Dim FileNM As String
            Dim FileSize As String
            Dim FileCreateDate As String
            Dim FileLastDate As String

            ' A drive root such as "C:\" already ends in a backslash. "C:\Work" plus "a.txt" gives
            ' "C:\Work\a.txt", and "C:\" plus "a.txt" gives "C:\a.txt".
            If Microsoft.VisualBasic.Right(strDir, 1) <> "\" Then
                'フルパスを取得
                FullFilePath = strDir & "\" & file.Name
            Else
                'フルパスを取得
                FullFilePath = strDir & file.Name
            End If
            FileNM = file.Name
            ' "0,0" adds group separators, so 1234567 bytes shows as "1,234,567Bytes".
            FileSize = Format(FileLen(FullFilePath), "0,0") & "Bytes"
            FileCreateDate = CStr(System.IO.File.GetCreationTime(FullFilePath))
            FileLastDate = CStr(System.IO.File.GetLastWriteTime(FullFilePath))

            '================== リストボックスに追加する.
            Dim listTemp As String() = {FileNM, FileSize, FileLastDate, FileCreateDate}
            ListView1.Items.Add(New ListViewItem(listTemp))

            'ファイル数を加算
            numFiles += 1
        Next file
        System.Windows.Forms.Application.DoEvents()
        'ファイル数を表示
        StatusBarPanel1.Text = numFiles.ToString & "個のオブジェクトがあります。"
    End Function

    Private Sub chg_filenm(ByVal str_filepath As String, ByVal str_foldapath As String)
        Dim strFullPathFileName As String
        strFullPathFileName = str_foldapath & "\" & TextBox1.Text
        Rename(str_filepath, strFullPathFileName)
    End Sub

    Private Sub chg_filecriatedate(ByVal str_filepath As String)
        ' The picker text is parsed back, so the time written has whole seconds.
        System.IO.File.SetCreationTime(str_filepath, CDate(dtpCreateDate.Text))
    End Sub

    Private Sub chg_fileupdate(ByVal str_filepath As String)
        System.IO.File.SetLastWriteTime(str_filepath, CDate(dtpUpDate.Text))
    End Sub

    Private Sub chg_filezokusei(ByVal str_filepath As String, ByVal int_Attributes As Integer)
        '0:アーカイブファイル
        '1:読取り専用ファイル
        '2:隠しファイル
        '3:システムファイル
        '4:圧縮・暗号化ファイル
        Dim filezokusei As System.IO.FileAttributes
        ' Indexes 0 to 4 follow the order of the combo items added in initialize, the names in
        ' GetAttribute and the Label7 names and faZokusei in SetFile, so all five must change
        ' together.
        Select Case int_Attributes
            Case 0
                filezokusei = System.IO.FileAttributes.Archive
            Case 1
                filezokusei = System.IO.FileAttributes.ReadOnly
            Case 2
                filezokusei = System.IO.FileAttributes.Hidden
            Case 3
                filezokusei = System.IO.FileAttributes.System
            Case 4
                filezokusei = System.IO.FileAttributes.Compressed
        End Select
        ' SetAttributes writes the one chosen flag as the whole attribute set, so any other flag
        ' the file had is cleared.
        System.IO.File.SetAttributes(str_filepath, filezokusei)
    End Sub

    'ListViewコントロールにファイル一覧を表示させる
    Private Sub initialize()
        '属性コンボボックスに、属性を表示
        'アーカイブファイル 		FileAttributes.Archive
        'ReadOnly　	            FileAttributes.ReadOnly
        'Hidden　	            FileAttributes.Hidden
        'System　	            FileAttributes.System
        'Compressed 　	        FileAttributes.Compressed
        With ComboBox1.Items
            .Add("アーカイブファイル")
            .Add("読取り専用ファイル")
            .Add("隠しファイル")
            .Add("システムファイル")
            .Add("圧縮ファイル")
        End With

        GetFile(DirListBox1.Path)
        ListView1.BackColor = System.Drawing.Color.Honeydew
        listViewItemSorter = New ListViewItemComparer()
        listViewItemSorter.ColumnModes = New ListViewItemComparer.ComparerMode() {ListViewItemComparer.ComparerMode.String, ListViewItemComparer.ComparerMode.Integer}
        ListView1.ListViewItemSorter = listViewItemSorter
    End Sub

    '属性名称の取得.
    Private Function GetAttribute(ByVal lngAttribute As Long) As String
        Select Case lngAttribute
            Case 0
                Return "アーカイブファイル"
            Case 1
                Return "読取り専用ファイル"
            Case 2
                Return "隠しファイル"
            Case 3
                Return "システムファイル"
            Case 4
                Return "圧縮ファイル"
        End Select
    End Function

    Private Sub SetHistory()
        Dim CHistory As New CNTSTMP.CHistory
        Dim col As DataColumnCollection
        Dim dtHistoryFileInfo As DataTable = New DataTable
        Dim drSrcHistoryFileInfo As DataRow
        Dim drHistoryFileInfo As DataRow
        Dim dsData As DataSet

        dsData = CHistory.GetDsHistoryFileInfo()
        ' With no history data the grid keeps its previous content.
        If IsNothing(dsData) Then
            Exit Sub
        End If
        col = dtHistoryFileInfo.Columns
        With col
            .Add("ファイル名変更前")
            .Add("ファイル名変更後")
            .Add("ファイル属性変更前")
            .Add("ファイル属性変更後")
            .Add("ファイル作成日変更前")
            .Add("ファイル作成日変更後")
            .Add("ファイル更新日変更前")
            .Add("ファイル更新日変更後")
            .Add("変更日")
        End With

        ' Only the first table of the dataset is read.
        For Each drSrcHistoryFileInfo In dsData.Tables(0).Rows
            drHistoryFileInfo = dtHistoryFileInfo.NewRow
            With drHistoryFileInfo

                .Item("ファイル名変更前") = drSrcHistoryFileInfo("BeforeChangeFileName")
                .Item("ファイル名変更後") = drSrcHistoryFileInfo("AfterChangeFileName")
                ' GetAttribute returns Nothing for a value outside 0 to 4, leaving the cell empty.
                .Item("ファイル属性変更前") = GetAttribute(drSrcHistoryFileInfo("BeforeChangeAttribute"))
                .Item("ファイル属性変更後") = GetAttribute(drSrcHistoryFileInfo("AfterChangeAttribute"))
                .Item("ファイル作成日変更前") = Format(drSrcHistoryFileInfo("BeforeChangeCreationTime"), "yyyy/MM/dd HH:mm:ss")
                .Item("ファイル作成日変更後") = Format(drSrcHistoryFileInfo("AfterChangeCreationTime"), "yyyy/MM/dd HH:mm:ss")
                .Item("ファイル更新日変更前") = Format(drSrcHistoryFileInfo("BeforeChangeLastWriteTime"), "yyyy/MM/dd HH:mm:ss")
                .Item("ファイル更新日変更後") = Format(drSrcHistoryFileInfo("AfterChangeLastWriteTime"), "yyyy/MM/dd HH:mm:ss")
                .Item("変更日") = Format(drSrcHistoryFileInfo("ChangeDay"), "yyyy/MM/dd HH:mm:ss")
            End With

            dtHistoryFileInfo.Rows.Add(drHistoryFileInfo)
        Next

        dtHistoryFileInfo.DefaultView.Sort = "変更日" & " desc"

        dgHistory.DataSource = dtHistoryFileInfo.DefaultView

    End Sub
    ''' <summary>
    ''' Fills the labels and pickers with the file's current values. SetFile compares against them
    ''' to find what the user changed, so this must run for the selected file before Button1 is
    ''' used.
    ''' </summary>
    Private Sub get_fileproperty(ByVal str_filepath As String)  'プロパティ表示
        Dim objListViewItem As System.Windows.Forms.ListViewItem
        Label8.Text = Format(FileLen(str_filepath), "0,0") & "Bytes" 'サイズ

        Label9.Text = CStr(System.IO.File.GetCreationTime(str_filepath)) '作成日時
        Label10.Text = CStr(System.IO.File.GetLastWriteTime(str_filepath)) '更新日時      
        'タイムスタンプの変更タブの日付をセット
        dtpCreateDate.Value = System.IO.File.GetCreationTime(str_filepath) '作成日時　
        dtpUpDate.Value = System.IO.File.GetLastWriteTime(str_filepath) '更新日時        

        Dim FileAttr As System.IO.FileAttributes
        FileAttr = System.IO.File.GetAttributes(str_filepath)
        ' Only an exact single flag matches a case. A file with two or more flags, such as Archive
        ' with ReadOnly, matches none, so Label7 and ComboBox1 keep whatever they showed before.
        Select Case FileAttr
            Case System.IO.FileAttributes.Archive
                Label7.Text = "アーカイブファイル"
                ComboBox1.SelectedIndex = 0
            Case System.IO.FileAttributes.ReadOnly
                Label7.Text = "読取り専用ファイル"
                ComboBox1.SelectedIndex = 1
            Case System.IO.FileAttributes.Hidden
                Label7.Text = "隠しファイル"
                ComboBox1.SelectedIndex = 2
            Case System.IO.FileAttributes.System
                Label7.Text = "システムファイル"
                ComboBox1.SelectedIndex = 3
            Case System.IO.FileAttributes.Compressed
                Label7.Text = "圧縮ファイル"
                ComboBox1.SelectedIndex = 4
        End Select

        Dim vi As System.Diagnostics.FileVersionInfo
        vi = System.Diagnostics.FileVersionInfo.GetVersionInfo(str_filepath)
        '詳細情報タブに、詳細なデータをセット
        lvFile.Items.Clear()
        'ファイルバージョン
        objListViewItem = New System.Windows.Forms.ListViewItem("FileVersion")
        objListViewItem.SubItems.Add(vi.FileVersion)
        lvFile.Items.Add(objListViewItem)

        'ファイルの説明
        objListViewItem = New System.Windows.Forms.ListViewItem("FileDescription")
        objListViewItem.SubItems.Add(vi.FileDescription)
        lvFile.Items.Add(objListViewItem)

        'ファイルの著作権情報
        objListViewItem = New System.Windows.Forms.ListViewItem("LegalCopyright")
        objListViewItem.SubItems.Add(vi.LegalCopyright)
        lvFile.Items.Add(objListViewItem)

        '会社名
        objListViewItem = New System.Windows.Forms.ListViewItem("CompanyName")
        objListViewItem.SubItems.Add(vi.CompanyName)
        lvFile.Items.Add(objListViewItem)

        'コメント
        objListViewItem = New System.Windows.Forms.ListViewItem("Comments")
        objListViewItem.SubItems.Add(vi.Comments)
        lvFile.Items.Add(objListViewItem)

        'アプリケーションの名称
        objListViewItem = New System.Windows.Forms.ListViewItem("InternalName")
        objListViewItem.SubItems.Add(vi.InternalName)
        lvFile.Items.Add(objListViewItem)

        '使用している言語
        objListViewItem = New System.Windows.Forms.ListViewItem("Language")
        objListViewItem.SubItems.Add(vi.Language)
        lvFile.Items.Add(objListViewItem)

        '登録商標
        objListViewItem = New System.Windows.Forms.ListViewItem("LegalTrademarks")
        objListViewItem.SubItems.Add(vi.LegalTrademarks)
        lvFile.Items.Add(objListViewItem)

        'ソースファイル名
        objListViewItem = New System.Windows.Forms.ListViewItem("OriginalFilename")
        objListViewItem.SubItems.Add(vi.OriginalFilename)
        lvFile.Items.Add(objListViewItem)

        '製品名
        objListViewItem = New System.Windows.Forms.ListViewItem("ProductName")
        objListViewItem.SubItems.Add(vi.ProductName)
        lvFile.Items.Add(objListViewItem)

        '製品バージョン
        objListViewItem = New System.Windows.Forms.ListViewItem("ProductVersion")
        objListViewItem.SubItems.Add(vi.ProductVersion)
        lvFile.Items.Add(objListViewItem)
        lbl_msg.Text = ""
    End Sub

    Private Sub NTstmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.MinimumSize = New System.Drawing.Size(584, 456)
        Me.MaximumSize = New System.Drawing.Size(800, 800)
        StatusBarPanel1.Text = ""
        initialize()
        clr_text()
        SetHistory()
    End Sub

    Public Function SetFile(ByVal str_path As String, _
    ByVal lngFukusu As Long)

        Dim strFlPathNm As String

        Dim lngflattr As Integer = -1
        Dim CHistory As New CNTSTMP.CHistory
        Dim FileInfoHistory As CNTSTMP.CHistory.HistoryFileInfo
        Dim objFile As CNTSTMP.CFile = New CNTSTMP.CFile
        Dim lngRet As Long
        Dim strPath As String
        Dim strFoldaPath As String
        Dim ftHenkomae As CNTSTMP.CFile.FileTime
        Dim ftHenkogo As CNTSTMP.CFile.FileTime
        Dim lngflattrHenkomae As Integer
        ' The attributes of the combo indexes 0 to 4.
        Dim faZokusei As System.IO.FileAttributes() = {System.IO.FileAttributes.Archive, System.IO.FileAttributes.ReadOnly, System.IO.FileAttributes.Hidden, System.IO.FileAttributes.System, System.IO.FileAttributes.Compressed}
        Try
            strFlPathNm = str_path
            ' The labels hold the first selected file's values, so the history row takes this
            ' file's own values from the file, before and after the change.
            ftHenkomae = objFile.GetFileTimeStmp(str_path)
            lngflattrHenkomae = Array.IndexOf(faZokusei, objFile.GetFileAttributes(str_path))

            ' lngFukusu is the number of selected files. Renaming is only done for a single file,
            ' since TextBox1 is cleared when several are selected.
            If lngFukusu = 1 Then
                If Label6.Text <> TextBox1.Text Then

                    'ファイル名の正当性を確認
                    lngRet = ChkFileNM(TextBox1.Text)

                    If lngRet = 0 Then
                        '不正な文字があるとき処理終了
                        lbl_msg.Text = "ファイル名に不正な文字があります。"
                        TextBox1.Text = Label6.Text
                        Exit Function
                    ElseIf lngRet = 1 Then
                        '同名のファイル名がある
                        lbl_msg.Text = "同名のファイル名があります。"
                        TextBox1.Text = Label6.Text
                        Exit Function
                    Else
                        '名称変更
                        chg_filenm(str_path, DirListBox1.Path)
                        ' The rename happens first, so the timestamp and attribute calls below
                        ' must use this new path rather than str_path.
                        strFlPathNm = objFile.GetFileNamePath(str_path) & "\" & TextBox1.Text
                        ListView1.SelectedItems.Item(0).Text = TextBox1.Text
                    End If
                End If
            End If
            '作成日,更新日の変更
            If CDate(Label9.Text) <> CDate(dtpCreateDate.Text) Then
                chg_filecriatedate(strFlPathNm)

            End If
            If CDate(Label10.Text) <> CDate(dtpUpDate.Text) Then
                chg_fileupdate(strFlPathNm)
            End If
            '属性の変更

            Select Case Label7.Text
                Case "アーカイブファイル"
                    lngflattr = 0
                Case "読取り専用ファイル"
                    lngflattr = 1
                Case "隠しファイル"
                    lngflattr = 2
                Case "システムファイル"
                    lngflattr = 3
                Case "圧縮ファイル"
                    lngflattr = 4
            End Select
            ' When Label7 is empty or holds no known name, lngflattr stays -1, so the attribute is
            ' written only when one is chosen in ComboBox1.
            If lngflattr <> ComboBox1.SelectedIndex Then
                chg_filezokusei(strFlPathNm, ComboBox1.SelectedIndex)
            End If

            strPath = objFile.GetFileNamePath(str_path)
            If Microsoft.VisualBasic.Right(strPath, 1) <> "\" Then
                strFoldaPath = strPath & "\"
            Else
                strFoldaPath = strPath
            End If

            ' With several files the name does not change, so the same path is stored as before
            ' and after.
            If lngFukusu = 1 Then
                FileInfoHistory.strFilePathHenkomae = strFoldaPath & Label6.Text
                FileInfoHistory.strFilePathHenkogo = strFoldaPath & TextBox1.Text
                Label6.Text = TextBox1.Text
            Else
                FileInfoHistory.strFilePathHenkomae = strFlPathNm
                FileInfoHistory.strFilePathHenkogo = strFlPathNm
            End If
            ftHenkogo = objFile.GetFileTimeStmp(strFlPathNm)
            FileInfoHistory.lngFileAttributesHenkomae = lngflattrHenkomae
            FileInfoHistory.lngFileAttributesHenkogo = Array.IndexOf(faZokusei, objFile.GetFileAttributes(strFlPathNm))
            FileInfoHistory.dtFileCreationTimeHenkomae = ftHenkomae.dtCreate
            FileInfoHistory.dtFileCreationTimeHenkogo = ftHenkogo.dtCreate

            FileInfoHistory.dtFileLastWriteTimeHenkomae = ftHenkomae.dtUpdate
            FileInfoHistory.dtFileLastWriteTimeHenkogo = ftHenkogo.dtUpdate

            CHistory.SetHistoryFileInfo(FileInfoHistory)
            '処理が終了しました。
            lbl_msg.Text = "変更しました。"

            SetHistory()
        Catch x As Exception
            lbl_msg.Text = "変更できませんでした。"
        End Try
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim strFlPathNm As String
        Dim i As Long
        Dim strFileName As String
        If ListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        If ListView1.SelectedItems.Count > 1 Then
            For i = 0 To ListView1.SelectedItems.Count - 1
                strFileName = ListView1.SelectedItems.Item(CInt(i)).Text
                With DirListBox1
                    If Microsoft.VisualBasic.Right(.Path, 1) <> "\" Then
                        strFlPathNm = .Path & "\" & strFileName
                    Else
                        strFlPathNm = .Path & strFileName
                    End If
                End With
                ' Each file gets its own SetFile call, but the labels it compares against were
                ' filled from the first selected file only.
                SetFile(strFlPathNm, ListView1.SelectedItems.Count)
            Next
        Else
            With DirListBox1
                If Microsoft.VisualBasic.Right(.Path, 1) <> "\" Then
                    strFlPathNm = .Path & "\" & ListView1.SelectedItems.Item(0).Text
                Else
                    strFlPathNm = .Path & ListView1.SelectedItems.Item(0).Text
                End If
            End With
            SetFile(strFlPathNm, ListView1.SelectedItems.Count)
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 for a forbidden character, 1 when the name is already listed, and -1 when the name
    ''' may be used.
    ''' </summary>
    Public Function ChkFileNM(ByVal strFileNM As String) As Long
        Dim i As Long
        Dim j As Long
        Dim strCHKFileNM As String
        Dim objItem As System.Windows.Forms.ListViewItem
        Dim objFile As CNTSTMP.CFile

        j = strFileNM.Length ' 文字列の長さを調べる

        ' The loop runs Length + 1 times. The last Mid returns an empty string, which matches no
        ' case.
        For i = 0 To j
            strCHKFileNM = Mid(strFileNM, i + 1, 1)

            Select Case strCHKFileNM
                Case "\", "/", ":", "*", "?", """", "<", ">", "|"
                    Return 0
            End Select
        Next i
        'ファイル名の正当性を確認
        objFile = New CNTSTMP.CFile
        ' Duplicates are looked for only among the names now in ListView1, not on disk.
        For i = 0 To ListView1.Items.Count - 1
            objItem = ListView1.Items.Item(CInt(i))
            strCHKFileNM = objFile.GetPathFileName(strFileNM)
            If strCHKFileNM = objItem.SubItems(0).Text Then
                Return 1
            End If
        Next i
        Return -1
    End Function

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        Dim str_filepath As String
        ' Clearing the selection leaves the labels from the last file in place.
        If ListView1.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' One selected file enables renaming. Several files disable TextBox1 and blank Label6,
        ' which SetFile relies on.
        If ListView1.SelectedItems.Count = 1 Then
            TextBox1.Enabled = True
            TextBox1.BackColor = System.Drawing.Color.Honeydew
            TextBox1.Text = ListView1.SelectedItems.Item(0).Text
            Label6.Text = ListView1.SelectedItems.Item(0).Text
        Else
            TextBox1.Enabled = False
            TextBox1.BackColor = System.Drawing.Color.Silver
            TextBox1.Text = ""
            Label6.Text = ""
        End If
        ' The property tab always shows the first selected file.
        If Microsoft.VisualBasic.Right(DirListBox1.Path, 1) <> "\" Then
            str_filepath = DirListBox1.Path & "\" & ListView1.SelectedItems.Item(0).Text
        Else
            str_filepath = DirListBox1.Path & ListView1.SelectedItems.Item(0).Text
        End If
        get_fileproperty(str_filepath)
    End Sub

    Private Sub DriveListBox1_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriveListBox1.SelectedIndexChanged
        Try
            'ディレクトリーリストボックスを選択済ドライブにあわせる
            DirListBox1.Path = DriveListBox1.Drive
        Catch ex As Exception
            lbl_msg.Text = ex.Message
        End Try
    End Sub

    Private Sub DirListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DirListBox1.DoubleClick
        'ディレクトリをリストボックスにセット
        GetFile(DirListBox1.Path)
        clr_text()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Timer1 is enabled in the designer with the default 100 ms interval, so the clock
        ' refreshes about ten times a second.
        StatusBarPanel2.Text = CStr(Now)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.Close()

    End Sub

    '現在、具現化されているアセンブリ ファイルが格納されているディレクトリ パスを返します。
    Public Function GetAppPath() As String
        Dim oFileI As System.IO.FileInfo
        oFileI = New System.IO.FileInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)

        Return oFileI.DirectoryName

    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Dim ssort As Boolean
        ' The hidden txtSort holds "0" or "-1" and flips on each column click, so the direction
        ' alternates. The first click sorts with ssort False because the designer starts it at
        ' "0".
        If CDbl(txtSort.Text) = 0 Then
            ssort = False
            txtSort.Text = "-1"
        Else
            ssort = True
            txtSort.Text = "0"
        End If
        ' A new sorter replaces the one set in initialize on every column click.
        ListView1.ListViewItemSorter = New ListLineSort(e.Column, ssort)
        ListView1.Sort()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim file As String
        With DirListBox1
            If Microsoft.VisualBasic.Right(.Path, 1) <> "\" Then
                file = .Path & "\" & ListView1.SelectedItems.Item(0).Text
            Else
                file = .Path & ListView1.SelectedItems.Item(0).Text
            End If
        End With
        Try

            '拡張子に関連付けられたアプリケーションでファイルを開く 
            System.Diagnostics.Process.Start(file)

            lbl_msg.Text = ""
        Catch ex As Exception
            lbl_msg.Text = "関連付けされていないファイルです。"
        End Try
    End Sub

End Class
