' Stand-in for DirListBox of the VB6 compatibility library, which is not to be had here:
' a ListBox of the subfolders of Path, with an entry that leads up to its parent.
Public Class DirListBox
    Inherits System.Windows.Forms.ListBox

    Private Const strParentEntry As String = ".."
    Private strPath As String

    Public Sub New()
        Path = System.IO.Directory.GetCurrentDirectory()
    End Sub

    ''' <summary>
    ''' The folder shown; setting it lists that folder's subfolders.
    ''' </summary>
    Public Property Path() As String
        Get
            Return strPath
        End Get
        Set(ByVal value As String)
            Dim dirinfo As New System.IO.DirectoryInfo(value)
            Dim strSubDirs As String() = System.Array.ConvertAll(dirinfo.GetDirectories(), Function(d) d.Name)
            System.Array.Sort(strSubDirs)
            strPath = dirinfo.FullName
            Items.Clear()
            If Not dirinfo.Parent Is Nothing Then
                Items.Add(strParentEntry)
            End If
            Items.AddRange(strSubDirs)
        End Set
    End Property

    ''' <summary>
    ''' The chosen entry becomes Path before the DoubleClick event is raised.
    ''' </summary>
    Protected Overrides Sub OnDoubleClick(ByVal e As System.EventArgs)
        If SelectedIndex >= 0 Then
            Path = System.IO.Path.Combine(strPath, CStr(SelectedItem))
        End If
        MyBase.OnDoubleClick(e)
    End Sub
End Class
