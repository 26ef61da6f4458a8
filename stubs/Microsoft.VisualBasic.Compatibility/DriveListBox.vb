' Stand-in for DriveListBox of the VB6 compatibility library, which is not to be had here:
' a ComboBox of the machine's drives (the file system roots), starting at the current one.
Public Class DriveListBox
    Inherits System.Windows.Forms.ComboBox

    Public Sub New()
        DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Items.AddRange(System.IO.Directory.GetLogicalDrives())
        SelectedItem = System.IO.Path.GetPathRoot(System.IO.Directory.GetCurrentDirectory())
    End Sub

    ''' <summary>
    ''' A choice raises SelectedIndexChanged even when it is the drive already shown, since a machine
    ''' with one root has no other drive to choose.
    ''' </summary>
    Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As System.EventArgs)
        MyBase.OnSelectionChangeCommitted(e)
        OnSelectedIndexChanged(e)
    End Sub

    ''' <summary>
    ''' The chosen drive.
    ''' </summary>
    Public ReadOnly Property Drive() As String
        Get
            Return CStr(SelectedItem)
        End Get
    End Property
End Class
