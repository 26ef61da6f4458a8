<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Jobs 11 to 14: CFile and CHistory as a caller uses them, on files in a folder that each test makes.
''' </summary>
Public Class CNTSTMPTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance of the class makes its own folder under the temp path, named by a hyphen-free
    ''' GUID, so no two tests share files; Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly strDir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
    Private ReadOnly objFile As New CNTSTMP.CFile

    Public Sub New()
        Directory.CreateDirectory(strDir)
        ' history.xml lies outside the test folder and is shared by all tests, so it is removed
        ' before each one; the assembly attribute runs tests one at a time, which keeps that
        ' deletion from hitting another test's history.
        File.Delete(HistoryPath())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(strDir, True)
    End Sub

    ''' <summary>
    ''' history.xml lies beside CNTSTMP.dll, in the test's build folder.
    ''' </summary>
    Public Shared Function HistoryPath() As String
        ' Assembly.Location is the full path of the loaded CNTSTMP assembly, so this is its build
        ' folder.
        Return Path.Combine(Path.GetDirectoryName(GetType(CNTSTMP.CFile).Assembly.Location), "history.xml")
    End Function

    Private Function MakeFile(ByVal strName As String) As String
        Dim strPath As String = Path.Combine(strDir, strName)
        ' Five ASCII characters make a 5-byte file, the size that GetFileSize is later expected to
        ' report.
        File.WriteAllText(strPath, "12345")
        Return strPath
    End Function

    <Fact>
    Public Sub PathHelpersSplitAPath()
        Dim strPath As String = MakeFile("a.txt")
        Assert.Equal("a.txt", objFile.GetPathFileName(strPath))
        ' The folder part must equal strDir exactly, so it is expected without a trailing
        ' separator.
        Assert.Equal(strDir, objFile.GetFileNamePath(strPath))
        Assert.True(objFile.ExistsFile(strPath))
        Assert.False(objFile.ExistsFile(strPath & ".none"))
        Assert.Equal(Path.GetDirectoryName(HistoryPath()), objFile.GetAppPath())
    End Sub

    <Fact>
    Public Sub RenamesMoveFilesAndFolders()
        Dim strPath As String = MakeFile("a.txt")
        Dim strSub As String = Path.Combine(strDir, "sub")
        Directory.CreateDirectory(strSub)
        ' ChgFileName takes a full source path but only a bare new name, and the file stays in its
        ' folder, which is why the next step finds b.txt in strDir.
        Assert.True(objFile.ChgFileName(strPath, "b.txt"))
        ' The extension is given without a dot: b.txt becomes b.log.
        Assert.True(objFile.ChgFileExtension(Path.Combine(strDir, "b.txt"), "log"))
        Assert.True(File.Exists(Path.Combine(strDir, "b.log")))
        ' Unlike ChgFileName, ChgFolderName is given a full target path.
        Assert.True(objFile.ChgFolderName(strSub, strSub & "2"))
        Assert.True(Directory.Exists(strSub & "2"))
    End Sub

    <Fact>
    Public Sub RenamesGiveFalseForAMissingSource()
        Dim strMissing As String = Path.Combine(strDir, "none")
        ' A missing source is expected to give False from each rename rather than an exception.
        Assert.False(objFile.ChgFileName(strMissing, "b.txt"))
        Assert.False(objFile.ChgFileExtension(strMissing, "log"))
        Assert.False(objFile.ChgFolderName(strMissing, strMissing & "2"))
    End Sub

    <Fact>
    Public Sub FileFactsAreReadAndWritten()
        Dim strPath As String = MakeFile("a.txt")
        Dim ftStmp As CNTSTMP.CFile.FileTime = objFile.GetFileTimeStmp(strPath)
        ' A moment far from now is used, so a match cannot come from the file's own write time.
        ftStmp.dtUpdate = New DateTime(2031, 2, 3, 4, 5, 6)
        Assert.True(objFile.SetFileTimeStmp(strPath, ftStmp))
        Assert.Equal(ftStmp.dtUpdate, objFile.GetFileTimeStmp(strPath).dtUpdate)
        Assert.Equal(5L, objFile.GetFileSize(strPath))
        ' A plain text file has no version resource, and the result is expected to be an empty
        ' string, not Nothing.
        Assert.Equal("", objFile.GetFileVersion(strPath))
        Assert.Equal("1.0.0.0", objFile.GetFileVersion(GetType(CNTSTMP.CFile).Assembly.Location))
        ' Equal to ReadOnly alone: no other flag may come back with it.
        Assert.True(objFile.SetFileAttributes(strPath, FileAttributes.ReadOnly))
        Assert.Equal(FileAttributes.ReadOnly, objFile.GetFileAttributes(strPath))
    End Sub

    <Fact>
    Public Sub FileFactsOfAMissingFile()
        Dim strMissing As String = Path.Combine(strDir, "none")
        ' A missing file gives -1 as its size instead of throwing.
        Assert.Equal(-1L, objFile.GetFileSize(strMissing))
        Assert.Equal("", objFile.GetFileVersion(strMissing))
    End Sub

    <Fact>
    Public Sub HistoryIsNothingUntilWritten()
        Dim objHistory As New CNTSTMP.CHistory
        ' With history.xml deleted in the constructor, both getters return Nothing rather than an
        ' empty result.
        Assert.Null(objHistory.GetDsHistoryFileInfo())
        Assert.Null(objHistory.GetHistoryFileInfo())
    End Sub

    <Fact>
    Public Sub HistoryReadsBackWhatWasWritten()
        Dim objHistory As New CNTSTMP.CHistory
        ' The bound 1 declares two elements, indices 0 and 1.
        Dim hfiWritten(1) As CNTSTMP.CHistory.HistoryFileInfo
        For i As Integer = 0 To 1
            With hfiWritten(i)
                .strFilePathHenkomae = "before" & i
                .strFilePathHenkogo = "after" & i
                .lngFileAttributesHenkomae = i
                .lngFileAttributesHenkogo = i + 1
                .dtFileCreationTimeHenkomae = New DateTime(2001, 1, 1 + i, 1, 2, 3)
                .dtFileCreationTimeHenkogo = New DateTime(2002, 1, 1 + i, 1, 2, 3)
                .dtFileLastWriteTimeHenkomae = New DateTime(2003, 1, 1 + i, 1, 2, 3)
                ' 13 o'clock checks that an afternoon hour survives the round trip, e.g. 13:02:03
                ' must not come back as 1:02:03.
                .dtFileLastWriteTimeHenkogo = New DateTime(2004, 1, 1 + i, 13, 2, 3)
            End With
            ' A successful write gives -1, the numeric value of True in Visual Basic.
            Assert.Equal(-1L, objHistory.SetHistoryFileInfo(hfiWritten(i)))
        Next
        Assert.Equal(2, objHistory.GetDsHistoryFileInfo().Tables(0).Rows.Count)
        ' The arrays are compared element by element, so every field must read back unchanged and
        ' in the order written.
        Assert.Equal(hfiWritten, objHistory.GetHistoryFileInfo())
    End Sub
End Class
