' Keeps a change log in history.xml beside the executing assembly, one row per change with path,
' attributes, creation time and last write time before and after, plus the time the row was
' written. SetHistoryFileInfo appends a row, reading the existing file first or building the table
' on the first write, then rewrites the whole file with its schema. GetDsHistoryFileInfo loads the
' file as a DataSet and GetHistoryFileInfo turns its first table into an array in file order.
Option Strict On
Option Explicit On 

Imports System.Data

Public Class CHistory

    ''' <summary>
    ''' Only a file name; joined to CFile.GetAppPath, so the log sits next to the assembly whatever
    ''' the working directory is.
    ''' </summary>
    Private Const strHistoryFileName As String = "history.xml"

    ''' <summary>
    ''' One log entry; the fields ending in Henkomae fill the BeforeChange columns and those ending
    ''' in Henkogo the AfterChange columns. Attributes are Long to match the Int64 columns.
    ''' </summary>
    Structure HistoryFileInfo
        Public strFilePathHenkomae As String
        Public lngFileAttributesHenkomae As Long
        Public dtFileLastWriteTimeHenkomae As DateTime
        Public dtFileCreationTimeHenkomae As DateTime
        Public strFilePathHenkogo As String
        Public lngFileAttributesHenkogo As Long
        Public dtFileLastWriteTimeHenkogo As DateTime
        Public dtFileCreationTimeHenkogo As DateTime
    End Structure

    ''' <summary>
    ''' 履歴ファイルの中身を変更ごとの情報で取得します
    ''' </summary>
    ''' <returns>履歴ファイルの順の変更情報。履歴がないときはNothing</returns>
    Public Function GetHistoryFileInfo() As HistoryFileInfo()

        Dim ds As DataSet = GetDsHistoryFileInfo()

        If ds Is Nothing Then
            Return Nothing
        End If

        ' Only the first table is read; the schema written with the file brings the columns back
        ' typed, so the conversions below get values of the expected types. ChangeDay is not
        ' copied into the structure.
        Dim drRows As DataRowCollection = ds.Tables(0).Rows
        ' The array is sized to the row count, so element i is row i and the order follows the
        ' file.
        Dim hfiFileInfo(drRows.Count - 1) As HistoryFileInfo

        For i As Integer = 0 To drRows.Count - 1
            With hfiFileInfo(i)
                .strFilePathHenkomae = CStr(drRows(i)("BeforeChangeFileName"))
                .strFilePathHenkogo = CStr(drRows(i)("AfterChangeFileName"))
                .lngFileAttributesHenkomae = CLng(drRows(i)("BeforeChangeAttribute"))
                .lngFileAttributesHenkogo = CLng(drRows(i)("AfterChangeAttribute"))
                .dtFileCreationTimeHenkomae = CDate(drRows(i)("BeforeChangeCreationTime"))
                .dtFileCreationTimeHenkogo = CDate(drRows(i)("AfterChangeCreationTime"))
                .dtFileLastWriteTimeHenkomae = CDate(drRows(i)("BeforeChangeLastWriteTime"))
                .dtFileLastWriteTimeHenkogo = CDate(drRows(i)("AfterChangeLastWriteTime"))
            End With
        Next

        Return hfiFileInfo

    End Function


    ''' <summary>
    ''' 履歴ファイルの中身情報を取得します
    ''' </summary>
    ''' <returns>履歴ファイルDataSet</returns>
    Public Function GetDsHistoryFileInfo() As DataSet

        Dim cfTimeFile As New CFile

        Try
            Dim strHistoryFilePath As String

            strHistoryFilePath = cfTimeFile.GetAppPath() & "\" & strHistoryFileName

            ' A missing file and an unreadable one both give Nothing, so callers cannot tell them
            ' apart.
            If cfTimeFile.ExistsFile(strHistoryFilePath) Then
                Dim ds As New DataSet("HistoryFile")
                ds.ReadXml(strHistoryFilePath)
                Return ds
            Else
                Return Nothing
            End If

        Catch ex As Exception

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' 履歴ファイルに入れる情報を書き込みます
    ''' </summary>
    ''' <param name="hfiFileInfo">書き込むデータ</param>
    ''' <returns>書き込み成功か？</returns>
    Public Function SetHistoryFileInfo(ByVal hfiFileInfo As HistoryFileInfo) As Long

        Dim cfTimeFile As New CFile

        Try
            Dim dr As DataRow
            Dim ds As DataSet

            Dim strHistoryFilePath As String

            strHistoryFilePath = cfTimeFile.GetAppPath() & "\" & strHistoryFileName
            ' An existing file's first table is reused as it is, so the column names set here must
            ' match those created in the Else branch.
            If cfTimeFile.ExistsFile(strHistoryFilePath) Then
                'ファイルが存在する

                ds = New DataSet("HistoryFile")
                ds.ReadXml(strHistoryFilePath)

                dr = ds.Tables(0).NewRow()

                dr("BeforeChangeFileName") = hfiFileInfo.strFilePathHenkomae
                dr("AfterChangeFileName") = hfiFileInfo.strFilePathHenkogo
                dr("BeforeChangeAttribute") = hfiFileInfo.lngFileAttributesHenkomae
                dr("AfterChangeAttribute") = hfiFileInfo.lngFileAttributesHenkogo
                dr("BeforeChangeCreationTime") = hfiFileInfo.dtFileCreationTimeHenkomae
                dr("AfterChangeCreationTime") = hfiFileInfo.dtFileCreationTimeHenkogo
                dr("BeforeChangeLastWriteTime") = hfiFileInfo.dtFileLastWriteTimeHenkomae
                dr("AfterChangeLastWriteTime") = hfiFileInfo.dtFileLastWriteTimeHenkogo
                ' ChangeDay is the local time the row is written, not the time of the file change.
                dr("ChangeDay") = Now()

                ds.Tables(0).Rows.Add(dr)
            Else

                'ファイルが存在しない

                ds = New DataSet("HistoryFile")
                ' Built only on the first write; these column names and types define the format
                ' that later reads and appends rely on.
                Dim dt As New DataTable("History")

                With dt.Columns
                    .Add("BeforeChangeFileName", GetType(System.String))
                    .Add("AfterChangeFileName", GetType(System.String))
                    .Add("BeforeChangeAttribute", GetType(System.Int64))
                    .Add("AfterChangeAttribute", GetType(System.Int64))
                    .Add("BeforeChangeCreationTime", GetType(DateTime))
                    .Add("AfterChangeCreationTime", GetType(DateTime))
                    .Add("BeforeChangeLastWriteTime", GetType(DateTime))
                    .Add("AfterChangeLastWriteTime", GetType(DateTime))
                    .Add("ChangeDay", GetType(DateTime))
                End With

                dr = dt.NewRow()

                dr("BeforeChangeFileName") = hfiFileInfo.strFilePathHenkomae
                dr("AfterChangeFileName") = hfiFileInfo.strFilePathHenkogo
                dr("BeforeChangeAttribute") = hfiFileInfo.lngFileAttributesHenkomae
                dr("AfterChangeAttribute") = hfiFileInfo.lngFileAttributesHenkogo
                dr("BeforeChangeCreationTime") = hfiFileInfo.dtFileCreationTimeHenkomae
                dr("AfterChangeCreationTime") = hfiFileInfo.dtFileCreationTimeHenkogo
                dr("BeforeChangeLastWriteTime") = hfiFileInfo.dtFileLastWriteTimeHenkomae
                dr("AfterChangeLastWriteTime") = hfiFileInfo.dtFileLastWriteTimeHenkogo
                dr("ChangeDay") = Now()

                dt.Rows.Add(dr)

                ds.Tables.Add(dt)

            End If

            ' The whole DataSet is rewritten each time, and WriteSchema stores the column types so
            ' a later ReadXml restores Int64 and DateTime instead of strings.
            ds.WriteXml(strHistoryFilePath, XmlWriteMode.WriteSchema)

            ' Returns -1 on success and 0 on any failure, the numeric values of True and False in
            ' VB.
            SetHistoryFileInfo = -1

        Catch ex As Exception
            SetHistoryFileInfo = 0
        End Try

    End Function


End Class
