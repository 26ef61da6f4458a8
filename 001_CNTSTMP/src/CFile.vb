' Wraps System.IO file and folder operations in instance methods that mostly return a simple value
' instead of throwing: renames, timestamp and attribute get and set, size, version and the running
' assembly's folder. The class holds no state, so instances are interchangeable and the methods
' can be called in any order. The setters catch exceptions inside their Try blocks and report
' False, while the getters fall back to -1, an empty string or zero attributes. CHistory uses
' GetAppPath and ExistsFile to find its history file.
Option Strict On
Option Explicit On 

Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Reflection

Public Class CFile
    ''' <summary>
    ''' Holds the three timestamps that GetFileTimeStmp reads and SetFileTimeStmp writes back:
    ''' creation, last write and last access, in local time as FileInfo reports them.
    ''' </summary>
    Public Structure FileTime
        Public dtCreate As DateTime
        Public dtUpdate As DateTime
        Public dtAccess As DateTime
    End Structure

    ''' <summary>
    ''' フルパスからファイル名のみを取得します
    ''' </summary>
    ''' <param name="strFilePath">フルパス</param>
    ''' <returns>ファイル名</returns>
    Public Function GetPathFileName(ByVal strFilePath As String) As String


        ' FileInfo only parses the path here, so a name is returned even for a file that doesn't
        ' exist; C:\work\a.txt gives a.txt.
        Dim finfo As New FileInfo(strFilePath)
        GetPathFileName = finfo.Name

    End Function

    ''' <summary>
    ''' ファイル名からパスのみを取得します
    ''' </summary>
    ''' <param name="strFileName">ファイル名</param>
    ''' <returns>パス</returns>
    Public Function GetFileNamePath(ByVal strFileName As String) As String

        ' DirectoryName comes from the path text, so C:\work\a.txt gives C:\work; a bare name is
        ' first resolved against the current directory.
        Dim finfo As New FileInfo(strFileName)
        GetFileNamePath = finfo.DirectoryName

    End Function


    ''' <summary>
    ''' ファイルが存在するかどうかを調べます
    ''' </summary>
    ''' <param name="strFile">存在を確認するファイル名</param>
    ''' <returns>ファイルが存在するか</returns>
    Public Function ExistsFile(ByVal strFile As String) As Boolean

        Return File.Exists(strFile)

    End Function

    ''' <summary>
    ''' ファイルの拡張子を変更します
    ''' </summary>
    ''' <param name="strFile">変更するファイルのファイル名</param>
    ''' <param name="strExtension">変更する拡張子</param>
    ''' <returns>変更が成功したかどうか</returns>
    Public Function ChgFileExtension(ByVal strFile As String, ByVal strExtension As String) As Boolean
        ' The FileInfo constructor is outside the Try, so a path it rejects throws to the caller
        ' instead of returning False.
        Dim finfo As New FileInfo(strFile)

        ' The dot is added here, so strExtension is passed without one: txt turns C:\w\a.log into
        ' C:\w\a.txt. MoveTo fails if the target already exists, and that failure returns False
        ' like any other.
        Try
            'ファイル名を変更する(強制)
            finfo.MoveTo(Path.ChangeExtension(finfo.FullName, "." & strExtension))

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function
    ''' <summary>
    ''' ファイル名を変更します
    ''' </summary>
    ''' <param name="strFile">変更するファイルのファイル名</param>
    ''' <param name="strNewFileName">変更するファイル名</param>
    ''' <returns>変更が成功したかどうか</returns>
    Public Function ChgFileName(ByVal strFile As String, ByVal strNewFileName As String) As Boolean
        Dim finfo As New FileInfo(strFile)

        ' The new name is joined to the source file's directory with a backslash, so
        ' strNewFileName is a bare name and the file stays in its folder.
        Try

            'ファイル名を変更する
            finfo.MoveTo(GetFileNamePath(strFile) & "\" & strNewFileName)

            Return True

        Catch ex As Exception

            Return False

        End Try
    End Function

    ''' <summary>
    ''' フォルダ名を変更します
    ''' </summary>
    ''' <param name="strFolderName">変更するフォルダのフォルダ名</param>
    ''' <param name="strNewFolderName">変更後フォルダ名</param>
    ''' <returns>変更が成功したかどうか</returns>
    Public Function ChgFolderName(ByVal strFolderName As String, ByVal strNewFolderName As String) As Boolean
        Dim dirinfo As New DirectoryInfo(strFolderName)

        ' Unlike ChgFileName, the target is used as a whole path, so a bare name is resolved
        ' against the current directory, not the folder's parent.
        Try
            'フォルダ名を変更する
            dirinfo.MoveTo(strNewFolderName)

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' ファイルのタイムスタンプを返します
    ''' </summary>
    ''' <param name="strFilePath">対象のファイル名</param>
    ''' <returns>タイムスタンプ情報</returns>
    Public Function GetFileTimeStmp(ByVal strFilePath As String) As FileTime

        Dim finfo As New FileInfo(strFilePath)
        GetFileTimeStmp.dtCreate = finfo.CreationTime
        GetFileTimeStmp.dtUpdate = finfo.LastWriteTime
        GetFileTimeStmp.dtAccess = finfo.LastAccessTime

    End Function

    ''' <summary>
    ''' ファイルのタイムスタンプを修正します
    ''' </summary>
    ''' <param name="strFilePath">タイムスタンプ修正するファイル</param>
    ''' <param name="ftStmp">タイムスタンプデータ</param>
    ''' <returns>修正成功したかどうか</returns>
    Public Function SetFileTimeStmp(ByVal strFilePath As String, ByVal ftStmp As FileTime) As Boolean

        Dim finfo As New FileInfo(strFilePath)


        ' The three times are set one after another; if a later one fails, the earlier ones stay
        ' applied while the method returns False.
        Try

            With finfo
                .CreationTime = ftStmp.dtCreate
                .LastWriteTime = ftStmp.dtUpdate
                .LastAccessTime = ftStmp.dtAccess
            End With

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' ファイルサイズを返します
    ''' </summary>
    ''' <param name="strFilePath">ファイルパス</param>
    ''' <returns>ファイルのバイト数</returns>
    Public Function GetFileSize(ByVal strFilePath As String) As Long

        Dim finfo As New FileInfo(strFilePath)

        ' A missing file makes Length throw, giving -1, so -1 marks failure while an empty file
        ' still gives 0.
        Try
            GetFileSize = finfo.Length
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' ファイルのバージョンを返します
    ''' </summary>
    ''' <param name="strFilePath">ファイル名（パスも含む）</param>
    ''' <returns>バージョン情報</returns>
    Public Function GetFileVersion(ByVal strFilePath As Object) As String

        Dim fvInfo As FileVersionInfo

        ' FileVersion is Nothing for a file without a version resource, so ToString throws and an
        ' empty string is returned, as for a missing file.
        Try
            fvInfo = FileVersionInfo.GetVersionInfo(CStr(strFilePath))
            GetFileVersion = fvInfo.FileVersion.ToString

        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' ファイル属性変更
    ''' </summary>
    Public Function SetFileAttributes(ByVal strFilePath As String, ByVal abFileAttributes As FileAttributes) As Boolean

        Dim finfo As New FileInfo(strFilePath)

        Try

            finfo.Attributes = abFileAttributes

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' ファイル属性取得
    ''' </summary>
    Public Function GetFileAttributes(ByVal strFilePath As String) As FileAttributes
        Dim finfo As New FileInfo(strFilePath)

        ' Nothing converts to the enum's zero value, so a failure reads as no attributes set
        ' rather than as an error.
        Try

            Return finfo.Attributes

        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' アプリケーションのPathを調べる
    ''' </summary>
    Public Function GetAppPath() As String
        ' Returns the folder of the assembly that contains this class, not the working directory;
        ' CHistory keeps its history file there.
        Dim fi As FileInfo
        Dim path As String
        Dim asm As Assembly

        'Get the executing assembly
        asm = Assembly.GetExecutingAssembly

        'Save the path
        path = asm.Location

        fi = New FileInfo(path)
        Return fi.DirectoryName
    End Function


End Class
