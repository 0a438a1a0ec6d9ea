' Lets the user delete one category after confirming. The list box is filled from
' MainForm.categories, with a parallel id list kept alongside it. The selected index is then used
' three ways: to find the category's XML node by its id, to remove that node from the root, and to
' drop the tab page at the same index from MainForm.CategoriesTab.
Imports System.ComponentModel
Imports System.Xml

Public Class RemoveCategory
    Dim idlist As New List(Of String)
    Private Sub RemoveCategory_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        MainForm.Enabled = True
    End Sub

    Private Sub RemoveCategory_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        loadList()

    End Sub
    Private Sub loadList()
        idlist.Clear()
        categoryList.Items.Clear()
        Dim objDoc = New XmlDocument
        objDoc.LoadXml(MainForm.categories)
        For Each objNodeInList As XmlNode In objDoc.DocumentElement.SelectNodes("category")
            With objNodeInList
                categoryList.Items.Add(.SelectSingleNode("value").InnerText)
                idlist.Add(.SelectSingleNode("id").InnerText)

            End With
        Next
        ' With no categories, setting index 0 raises an exception.
        categoryList.SelectedIndex = 0
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        removeCat()
    End Sub
    Private Sub removeCat()
        Dim msg = MsgBox("Are you sure you want to delete " + categoryList.SelectedItem.ToString, MsgBoxStyle.OkCancel)
        If msg = MsgBoxResult.Ok Then
            Dim Doc As New XmlDocument
            Doc.LoadXml(MainForm.categories)
            ' This relies on idlist and categoryList sharing order, since both are filled in the
            ' same loop.
            Dim target As String = idlist.Item(categoryList.SelectedIndex).ToString
            Dim parent As XmlNode = Doc.DocumentElement.GetElementsByTagName(target)(0).ParentNode
            ' RemoveChild works because each category element is a direct child of the root, the
            ' same level loadList read them from.
            Doc.DocumentElement.RemoveChild(parent)
            MainForm.categories = Doc.OuterXml
            ' This assumes the tab pages appear in the same order as the categories in the XML.
            MainForm.CategoriesTab.TabPages.Remove(MainForm.CategoriesTab.TabPages.Item(categoryList.SelectedIndex))
            MessageBox.Show("Deleted Successfully")
            Me.Close()
        End If
    End Sub
End Class
