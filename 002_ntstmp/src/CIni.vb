''' <summary>
''' Holds a number and a string as public fields, with no behaviour.
''' </summary>
Public Class CIni
    Public No As Integer            'No
    Public Pro As String            '案件名称
    Public Sub New()
    End Sub
End Class
