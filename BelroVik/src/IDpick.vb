Namespace BelroVik
''' <summary>
''' Sorting here reorders only the cloned items, never the parent list.
''' </summary>
Public Class IDpick
    ' Purpose: Form to allow picking ILC/Linkable-device Insteon ID from complete device list
    Public ParentListView As ListView
    Public SelectedID As String

    ''' <summary>
    ''' ParentListView must be set before the form is shown.
    ''' </summary>
    Private Sub IDpick_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim listItem As ListViewItem

        ' Populate this form's listview with all devices from Parent listview
        For Each listItem In ParentListView.Items
            ' A ListViewItem can belong to only one ListView at a time, so each item is cloned.
            listviewPickID.Items.Add(listItem.Clone)
        Next
    End Sub

    Private Sub listviewPickID_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles listviewPickID.ColumnClick
        ' Toggle the sort order for the clicked column.
        Dim i As Integer
        Dim columnheader As System.Windows.Forms.ColumnHeader = listviewPickID.Columns(e.Column())
        ' Tag starts as Nothing, which converts to False, so the first click on a column stores
        ' True; each column keeps its own flag.
        columnheader.Tag = Not CType(columnheader.Tag, Boolean)

        ' Get the number of items in the list.
        Dim itmCount As Integer = listviewPickID.Items.Count

        ' Turn off visual updates temporarily
        listviewPickID.BeginUpdate()

        ' Create an unsorted ArrayList.
        Dim arr As ArrayList = New ArrayList
        ' Fill the ArrayList with the items from the listview
        For i = 0 To itmCount - 1
            arr.Add(New SortWrapper(listviewPickID.Items(i), e.Column))
        Next i

        ' Sort the ArrayList using a SortComparer with the appropriate sort order
        arr.sort(0, arr.count, New SortWrapper.SortComparer(CType(columnheader.Tag, Boolean)))

        ' Remove all items from the listview, then add all items from the ArrayList
        listviewPickID.Items.Clear()
        For i = 0 To itmCount - 1
            listviewPickID.Items.Add(CType(arr(i), SortWrapper).sortItem)
        Next i

        ' Turn visual updates on
        listviewPickID.EndUpdate()
    End Sub

    Private Sub btnPickOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPickOK.Click
        Dim listItem As ListViewItem

        ' store the selected item to feed back to the sender
        For Each listItem In listviewPickID.SelectedItems
            ' If several items are selected, the last one wins; if none are, SelectedID keeps its
            ' previous value.
            SelectedID = listItem.SubItems(0).Text
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub listviewPickID_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listviewPickID.DoubleClick
        ' Double-clicking with nothing selected leaves the dialog open.
        If (listviewPickID.SelectedItems.Count <> 0) Then
            btnPickOK_Click(sender, e)
        End If
    End Sub

    Private Sub btnPickCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPickCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' After Cancel or Esc, callers read an empty string rather than an old ID.
        SelectedID = ""
        Me.Close()
    End Sub

End Class
End Namespace
