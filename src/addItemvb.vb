' Adds an item to the XML item list kept in MainForm.items, using the categories in
' MainForm.categories. On load, the category combo and a parallel id list are filled. Confirm
' checks the inputs and appends an item element with the next "I"-numbered id and a Base64 JPEG
' image. It writes the XML back, then builds a panel for the item on the tab page whose index
' matches the chosen category. That panel's Delete button removes both the panel and its XML node
' and restacks the tab, and closing the dialog re-enables MainForm.
Imports System.Xml

Public Class addItemvb
    ''' <summary>
    ''' Kept parallel to categorylist.Items, so index i in both refers to the same category node;
    ''' addBackend reads the category id by SelectedIndex.
    ''' </summary>
    Dim idlist As New List(Of String)
    Private Sub loadList()
        ' Both lists are cleared together so a reload cannot leave them misaligned.
        idlist.Clear()
        categorylist.Items.Clear()
        Dim tempxml As New XmlDocument
        tempxml.LoadXml(MainForm.categories)
        For Each xnode As XmlNode In tempxml.DocumentElement.SelectNodes("category")
            categorylist.Items.Add(xnode.SelectSingleNode("value").InnerText)
            idlist.Add(xnode.SelectSingleNode("id").InnerText)
        Next
        ' Assumes at least one category; with an empty list, setting index 0 raises
        ' ArgumentOutOfRangeException.
        categorylist.SelectedIndex = 0
    End Sub

    Private Sub AddItemvb_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        loadList()
    End Sub
    Private Sub AddItemvb_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every way out of the dialog (Cancel, successful Confirm, or the window's close
        ' box), so MainForm is re-enabled each time.
        MainForm.Enabled = True
    End Sub
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles cancel.Click
        Me.Close()
    End Sub

    Private Sub SelectPicture_Click(sender As Object, e As EventArgs) Handles SelectPicture.Click
        openimage()
    End Sub
    Private Sub openimage()
        Dim fd As OpenFileDialog
        fd = New OpenFileDialog()
        fd.Filter = "Image Files|*.jpg;*.png"
        Dim result As DialogResult
        result = fd.ShowDialog()
        If (result = System.Windows.Forms.DialogResult.OK) Then
            ' Only the path is stored here; addBackend treats an empty ImageLocation as "no image
            ' chosen".
            itemimage.ImageLocation = fd.FileName
        End If
    End Sub
    ''' <summary>
    ''' Saves the image in the given format to memory and returns the bytes as Base64 text, so the
    ''' picture can be embedded in the item XML.
    ''' </summary>
    Public Function ConvertFileToBase64(ByVal realImage As Image, ByVal format As System.Drawing.Imaging.ImageFormat) As String
        Using ms As New IO.MemoryStream()
            realImage.Save(ms, format)

            Dim imageBytes = ms.ToArray()
            Dim base64String As String = Convert.ToBase64String(imageBytes)

            Return base64String
        End Using
    End Function

    Private Sub Confirm_Click(sender As Object, e As EventArgs) Handles confirm.Click
        addBackend()
    End Sub
    Private Sub addBackend()
        ' Checks run in order and stop at the first missing field; nothing is written unless all
        ' three pass.
        If itemimage.ImageLocation = "" Then
            MessageBox.Show("Select an image for the item")
        ElseIf itemName.Text = "" Then
            MessageBox.Show("Enter the item name")
        ElseIf itemCost.Text = "" Then
            MessageBox.Show("Enter the item cost")
        Else
            Dim temp As Integer
            ' Cost must parse as a whole Integer, so "12.5" or "abc" gives "Invalid Cost"; the
            ' parsed value is what gets stored.
            If Integer.TryParse(itemCost.Text, temp) Then
                Dim tempxml As New XmlDocument
                tempxml.LoadXml(MainForm.items)

                Dim newNumber As Integer
                If tempxml.DocumentElement.SelectNodes("item").Count = 0 Then
                    newNumber = 1
                Else
                    ' The next number comes from the last child's id: "I7" becomes "7", then 8,
                    ' giving "I8". This assumes the last child is the highest-numbered item.
                    newNumber = CInt(tempxml.DocumentElement.LastChild.SelectSingleNode("id").InnerText.Replace("I", "")) + 1
                End If
                Dim newitem As XmlElement = tempxml.CreateElement("item")
                Dim newid As XmlElement = tempxml.CreateElement("id")
                ' Besides the id element, each item gets a child whose tag name is the id itself,
                ' e.g. an element named I8. addFrontEnd and deleteItem find the item by that tag.
                Dim newkey As XmlElement = tempxml.CreateElement("I" & newNumber.ToString)
                Dim newname As XmlElement = tempxml.CreateElement("name")
                Dim newcost As XmlElement = tempxml.CreateElement("cost")
                Dim newcategory As XmlElement = tempxml.CreateElement("category")
                Dim newcategoryID As XmlElement = tempxml.CreateElement("catId")
                Dim newimage As XmlElement = tempxml.CreateElement("image")

                newid.InnerText = "I" & newNumber.ToString
                newkey.InnerText = "id"
                newname.InnerText = itemName.Text
                newcost.InnerText = temp.ToString
                newcategory.InnerText = CStr(categorylist.SelectedItem)
                ' Works only because idlist and the combo items share indices.
                newcategoryID.InnerText = idlist.Item(categorylist.SelectedIndex)
                Dim imgf As Imaging.ImageFormat = Imaging.ImageFormat.Jpeg
                ' The image is always re-encoded as JPEG, even when a PNG was picked.
                newimage.InnerText = ConvertFileToBase64(itemimage.Image, imgf)
                newitem.AppendChild(newid)
                newitem.AppendChild(newkey)
                newitem.AppendChild(newname)
                newitem.AppendChild(newcost)
                newitem.AppendChild(newcategory)
                newitem.AppendChild(newcategoryID)
                newitem.AppendChild(newimage)
                tempxml.DocumentElement.AppendChild(newitem)
                ' Written back before addFrontEnd, which reloads MainForm.items to find the new
                ' node.
                MainForm.items = tempxml.OuterXml
                addFrontEnd("I" & newNumber.ToString)
                MessageBox.Show("Item Added Successfully")
                Me.Close()
            Else
                MessageBox.Show("Invalid Cost")
            End If
        End If

    End Sub
    Private Sub addFrontEnd(identifier As String)
        Dim tempxml As New XmlDocument
        tempxml.LoadXml(MainForm.items)
        ' Finds the id-named element and steps up to its item node.
        Dim itemnode As XmlNode = tempxml.GetElementsByTagName(identifier)(0).ParentNode
        Dim newcPanel As New Panel
        newcPanel.Size = New Size(385, 400)
        newcPanel.Location = New Point(10, 10)
        ' The panel's Name is the item id; editItem and deleteItem rely on it to reach the XML
        ' node.
        newcPanel.Name = itemnode.SelectSingleNode("id").InnerText
        newcPanel.BackColor = Color.Gold

        Dim newcItemImage As New PictureBox
        newcItemImage.Size = New Size(358, 206)
        newcItemImage.Location = New Point(13, 11)
        newcItemImage.Image = convertbytetoimage(Convert.FromBase64String(itemnode.SelectSingleNode("image").InnerText))
        newcItemImage.SizeMode = PictureBoxSizeMode.StretchImage
        newcItemImage.Name = "cimagename"
        newcPanel.Controls.Add(newcItemImage)

        Dim newcItemName As New Label
        newcItemName.Location = New Point(19, 248)
        newcItemName.Text = itemnode.SelectSingleNode("name").InnerText
        newcItemName.AutoSize = True
        newcItemName.Name = "clabelname"
        newcPanel.Controls.Add(newcItemName)

        Dim newcItemCost As New Label
        newcItemCost.Location = New Point(19, 311)
        newcItemCost.Text = "Cost: " & itemnode.SelectSingleNode("cost").InnerText
        newcItemCost.AutoSize = True
        newcItemCost.Name = "ccostname"
        newcPanel.Controls.Add(newcItemCost)

        Dim editbutton As New Button
        editbutton.Location = New Point(19, 355)
        editbutton.Size = New Size(98, 35)
        editbutton.Text = "Edit"
        editbutton.FlatStyle = FlatStyle.Flat
        editbutton.BackColor = Color.LimeGreen
        AddHandler editbutton.Click, AddressOf editItem
        newcPanel.Controls.Add(editbutton)

        Dim deletebutton As New Button
        deletebutton.Location = New Point(259, 355)
        deletebutton.Text = "Delete"
        deletebutton.Size = New Size(98, 35)
        deletebutton.FlatStyle = FlatStyle.Flat
        deletebutton.BackColor = Color.Firebrick
        AddHandler deletebutton.Click, AddressOf deleteItem
        newcPanel.Controls.Add(deletebutton)

        ' The tab is picked by the category's combo index, so tab pages must be in the same order
        ' as the category nodes.
        MainForm.CategoriesTab.TabPages(categorylist.SelectedIndex).Controls.Add(newcPanel)
        relocate(MainForm.CategoriesTab.TabPages(categorylist.SelectedIndex))
    End Sub
    Private Sub editItem(sender As Object, e As EventArgs)
        Dim senderButton As Button = CType(sender, Button)
        Dim itemPanel As Panel = CType(senderButton.Parent, Panel)
        ' Hands the item id to MainForm via targetEdit, then disables MainForm while ItemEditor is
        ' shown.
        MainForm.targetEdit = itemPanel.Name
        MainForm.Enabled = False
        ItemEditor.Visible = True
    End Sub

    Private Sub deleteItem(sender As Object, e As EventArgs)
        Dim result = MsgBox("Are you sure you want to delete this item?", MsgBoxStyle.OkCancel)
        If result = MsgBoxResult.Ok Then
            Dim senderButton As Button = CType(sender, Button)
            Dim itemPanel As Panel = CType(senderButton.Parent, Panel)

            Dim tempxml As New XmlDocument
            tempxml.LoadXml(MainForm.items)
            ' Uses the panel name (the item id) as a tag name to find the id-named element, then
            ' its parent item.
            Dim itemnode As XmlNode = tempxml.DocumentElement.GetElementsByTagName(itemPanel.Name)(0).ParentNode
            Dim tabname As String = itemnode.SelectSingleNode("category").InnerText
            itemPanel.Parent.Controls.Remove(itemPanel)
            ' The tab page is found by a recursive name search matching the item's category text,
            ' not its index.
            relocate(MainForm.Controls.Find(tabname, True).OfType(Of TabPage)().FirstOrDefault)
            ' The XML node is removed only after the panel; both changes come from the same
            ' confirmation.
            itemnode.ParentNode.RemoveChild(itemnode)
            MainForm.items = tempxml.OuterXml
        End If
    End Sub

    Private Function convertbytetoimage(ByVal BA As Byte()) As Object
        ' The stream stays open because an Image loaded with FromStream needs its stream for as
        ' long as the image is used.
        Dim ms As New IO.MemoryStream(BA)
        Dim image As Image = Image.FromStream(ms)
        Return image
    End Function

    Private Sub relocate(ByVal tb As TabPage)
        Dim height As Integer = 10
        For Each panel As Control In tb.Controls
            ' Panels are stacked in control order: the first at y=10, the next at 10+400*1.2=490,
            ' then 970. AutoScrollPosition.Y is zero or negative, so adding it shifts positions to
            ' match the current scroll.
            panel.Location = New Point(10, height + tb.AutoScrollPosition.Y)
            Dim hei As Integer = panel.Size.Height
            height = CInt(height + hei * 1.2)
        Next
    End Sub
End Class
