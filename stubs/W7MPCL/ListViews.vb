' Stand-in for W7MPCL, the maker's support library (not to be had): the list views' right-click
' menu, column sorting and find.
Namespace W7MPCL
    ''' <summary>A right-click menu on a list's items, with one entry per bar button.</summary>
    Public Class CreateDevContextMenu
        Private ReadOnly list As ListView
        Private ReadOnly buttons As DevComponents.DotNetBar.ButtonItem()
        Private ReadOnly menu As New ContextMenuStrip

        Public Sub New(listView As ListView, bar As DevComponents.DotNetBar.Bar, owner As Object, buttonItems As DevComponents.DotNetBar.ButtonItem())
            list = listView
            buttons = buttonItems
        End Sub

        ''' <summary>Opens the menu on a right click over an item, each entry as its button is at that time.</summary>
        Public Sub ContextMenuForListViewItem()
            AddHandler list.MouseUp, AddressOf List_MouseUp
        End Sub

        Private Sub List_MouseUp(sender As Object, e As MouseEventArgs)
            If e.Button <> MouseButtons.Right OrElse list.GetItemAt(e.X, e.Y) Is Nothing Then Return
            menu.Items.Clear()
            For Each button As DevComponents.DotNetBar.ButtonItem In buttons
                Dim entry As New ToolStripMenuItem(button.Text.Replace(vbCrLf, " "), button.Image)
                entry.Enabled = button.Enabled
                AddHandler entry.Click, AddressOf button.PerformClick
                menu.Items.Add(entry)
            Next
            menu.Show(list, e.Location)
        End Sub
    End Class

    ''' <summary>Orders a list by the text of one column; a second click on that column reverses it.</summary>
    Public Class clsListViewItemSorter
        Implements IComparer

        Private ReadOnly column As Integer
        Private ReadOnly order As SortOrder

        Private Sub New(column As Integer, order As SortOrder)
            Me.column = column
            Me.order = order
        End Sub

        Public Shared Sub sortListView(listView As ListView, e As ColumnClickEventArgs)
            Dim current As clsListViewItemSorter = TryCast(listView.ListViewItemSorter, clsListViewItemSorter)
            Dim order As SortOrder = SortOrder.Ascending
            If current IsNot Nothing AndAlso current.column = e.Column AndAlso current.order = SortOrder.Ascending Then order = SortOrder.Descending
            listView.ListViewItemSorter = New clsListViewItemSorter(e.Column, order)
            listView.Sort()
        End Sub

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Dim result As Integer = String.Compare(CellText(x), CellText(y), StringComparison.CurrentCultureIgnoreCase)
            Return If(order = SortOrder.Descending, -result, result)
        End Function

        Private Function CellText(item As Object) As String
            Dim cells As ListViewItem.ListViewSubItemCollection = CType(item, ListViewItem).SubItems
            Return If(column < cells.Count, cells(column).Text, "")
        End Function
    End Class

    Public Class ListViewMatch
        ''' <summary>
        ''' Marks, in yellow, the items whose given columns hold the text (case ignored), unmarks the
        ''' others, and returns how many were found. An empty text finds nothing.
        ''' </summary>
        Public Shared Function GetMatchedFromListView(listView As ListView, text As String, columns As Byte()) As String
            Dim found As Integer = 0
            For Each item As ListViewItem In listView.Items
                Dim match As Boolean = False
                For Each column As Byte In columns
                    If text <> "" AndAlso column < item.SubItems.Count AndAlso item.SubItems(column).Text.IndexOf(text, StringComparison.CurrentCultureIgnoreCase) >= 0 Then match = True
                Next
                item.BackColor = If(match, Color.Yellow, listView.BackColor)
                If match Then found += 1
            Next
            Return found.ToString
        End Function
    End Class
End Namespace
