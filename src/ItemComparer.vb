''' <summary>
''' Orders the rows of frmSET.lstSAV by column 0 (enm項目.ソート, the zero-padded start), in the
''' given order.
''' </summary>
Public Class ItemComparer
    Implements IComparer
    Private ordSRT As SortOrder

    Public Sub New(ByVal ordWRK As SortOrder)
        ordSRT = ordWRK
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim intRET As Integer
        intRET = String.Compare(CType(x, ListViewItem).SubItems(enm項目.ソート).Text, _
                                CType(y, ListViewItem).SubItems(enm項目.ソート).Text)
        If ordSRT = SortOrder.Descending Then intRET = -intRET
        Return intRET
    End Function
End Class
