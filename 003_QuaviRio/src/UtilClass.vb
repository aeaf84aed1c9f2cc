Namespace UtilClass

    ''' <summary>
    ''' One queued message: its name in Text and its arguments in Value and Value1.
    ''' </summary>
    Public Class ListValue
        Public Text As String
        Public Value As Object
        Public Value1 As Object

        Public Sub New(ByVal Text As String, Optional ByVal Value As Object = Nothing, Optional ByVal Value1 As Object = Nothing)
            Me.Text = Text
            Me.Value = Value
            Me.Value1 = Value1
        End Sub
    End Class

    ''' <summary>
    ''' Sorts list view rows by the text of one column, in ascending order.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer

        Private col As Integer

        Public Sub New(ByVal column As Integer)
            col = column
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Return String.Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
        End Function
    End Class

End Namespace
