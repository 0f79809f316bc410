''' <summary>
''' Removes all selected rows of a ListView, then selects and scrolls to the row now at the first
''' selected row's old index, or to row 0 when that index equals the new count. An emptied list gets
''' no selection, and the list takes focus either way.
''' </summary>
Public NotInheritable Class ListViewHelper
    Public Shared Sub RemoveSelectedItems(ByVal list As ListView)
        Dim selectedIndex As Short
        If list.SelectedItems.Count > 0 Then
            ' First selected index; after removal it lies between 0 and Count. The Short throws
            ' above 32767.
            selectedIndex = list.SelectedItems(0).Index
            For Each item As ListViewItem In list.SelectedItems
                item.Remove()
            Next
            If list.Items.Count > 0 Then
                If selectedIndex <> list.Items.Count Then
                    list.Items(selectedIndex).EnsureVisible()
                    list.Items(selectedIndex).Selected = True
                Else
                    list.Items(0).EnsureVisible()
                    list.Items(0).Selected = True
                End If
            End If
            list.Focus()
        End If
    End Sub
End Class
