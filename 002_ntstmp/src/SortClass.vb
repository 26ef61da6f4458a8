' Two IComparer classes that order ListViewItem objects by the text of one subitem column.
' ListLineSort fixes the column and direction when it is constructed. ListViewItemComparer keeps a
' column, order and mode that can be changed between sorts. Its Column setter flips the direction
' when the same column is set again. An optional per-column mode array decides at compare time
' whether the text is compared as a string, an integer or a date.
Imports System.Windows.Forms
Imports System.Collections

'ListView
Public Class ListLineSort
    Implements IComparer
    Private p_col As Integer
    Private p_sortFlag As Boolean
    Public Sub New(ByVal iCol As Integer, ByVal iFlag As Boolean)
        p_col = iCol
        p_sortFlag = iFlag
    End Sub

    Public Function Compare( _
        ByVal x As Object, ByVal y As Object) As Integer _
        Implements IComparer.Compare
        Dim iInt As Integer
        Dim itemX As ListViewItem
        Dim itemY As ListViewItem
        itemX = CType(x, ListViewItem)
        itemY = CType(y, ListViewItem)
        ' String.CompareTo is culture-sensitive. A column index beyond an item's subitems throws.
        iInt = itemX.SubItems(p_col).Text.CompareTo(itemY.SubItems(p_col).Text)
        If p_sortFlag Then
            Return (iInt)
        Else
            ' Negating the result reverses the order, so a False flag gives a descending sort.
            Return (iInt * -1)
        End If
    End Function

End Class


Public Class ListViewItemComparer
    Implements IComparer
    Private _column As Integer
    Private _order As SortOrder
    Private _mode As ComparerMode
    Private _columnModes As ComparerMode()

    Enum ComparerMode
        [String]
        [Integer]
        [DateTime]
    End Enum

    Public Property Column() As Integer
        Set(ByVal value As Integer)
            ' Setting the current column again toggles between Ascending and Descending, so
            ' repeated sorts on one column alternate. None stays None. A different column keeps
            ' the existing order.
            If _column = value Then
                If _order = SortOrder.Ascending Then
                    _order = SortOrder.Descending
                ElseIf _order = SortOrder.Descending Then
                    _order = SortOrder.Ascending
                End If
            End If
            _column = value
        End Set
        Get
            Return _column
        End Get
    End Property

    Public Property Order() As SortOrder
        Set(ByVal value As SortOrder)
            _order = value
        End Set
        Get
            Return _order
        End Get
    End Property

    Public Property Mode() As ComparerMode
        Set(ByVal value As ComparerMode)
            _mode = value
        End Set
        Get
            Return _mode
        End Get
    End Property

    Public WriteOnly Property ColumnModes() As ComparerMode()
        Set(ByVal value As ComparerMode())
            _columnModes = value
        End Set
    End Property

    Public Sub New(ByVal col As Integer, ByVal ord As SortOrder, ByVal cmod As ComparerMode)
        _column = col
        _order = ord
        _mode = cmod
    End Sub

    Public Sub New()
        _column = 0
        _order = SortOrder.Ascending
        _mode = ComparerMode.String
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim result As Integer = 0
        Dim lvix As ListViewItem = DirectCast(x, ListViewItem)
        Dim lviy As ListViewItem = DirectCast(y, ListViewItem)

        ' The array entry overrides Mode and is written into _mode. A later column outside the
        ' array reuses whatever mode was last stored.
        If Not _columnModes Is Nothing AndAlso _columnModes.Length > _column Then
            _mode = _columnModes(_column)
        End If

        Select Case _mode
            Case ComparerMode.String
                result = String.Compare(lvix.SubItems(_column).Text, lviy.SubItems(_column).Text)
            Case ComparerMode.Integer
                ' Integer.Parse throws on empty or non-numeric text such as "" or "1.5".
                result = Integer.Parse(lvix.SubItems(_column).Text).CompareTo(Integer.Parse(lviy.SubItems(_column).Text))
            Case ComparerMode.DateTime
                result = DateTime.Compare(DateTime.Parse(lvix.SubItems(_column).Text), DateTime.Parse(lviy.SubItems(_column).Text))
        End Select

        If _order = SortOrder.Descending Then
            ' A result of 3 becomes -3, which reverses the order.
            result = 0 - result
        ElseIf _order = SortOrder.None Then
            ' None makes every pair compare equal.
            result = 0
        End If
        Return result
    End Function
End Class
