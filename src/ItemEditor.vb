' Provides a form for editing one stored item, such as its name, cost, category and picture,
' inside the XML text held in MainForm.items. On load, the item is found by looking up an element
' whose tag name is MainForm.targetEdit, and its parent node's fields fill the controls. On
' confirm, the same string is parsed again and the edited fields are written back. The result is
' saved to MainForm.items, and then the matching panel on MainForm is refreshed from that saved
' string.
Imports System.IO
Imports System.Xml

Public Class ItemEditor
    ''' <summary>
    ''' Category ids, kept in the same order as the entries in categorylist, so index i in one
    ''' matches index i in the other.
    ''' </summary>
    Dim idlist As New List(Of String)
    ''' <summary>
    ''' Rebuilds both lists from MainForm.categories, reading the value and id of each category
    ''' child of the root in document order.
    ''' </summary>
    Private Sub loadList()
        idlist.Clear()
        categorylist.Items.Clear()
        Dim objDoc = New XmlDocument
        objDoc.LoadXml(MainForm.categories)
        For Each objNodeInList As XmlNode In objDoc.DocumentElement.SelectNodes("category")
            With objNodeInList
                categorylist.Items.Add(.SelectSingleNode("value").InnerText)
                idlist.Add(.SelectSingleNode("id").InnerText)

            End With
        Next
    End Sub
    Private Sub openimage()
        Dim fdlg As OpenFileDialog = New OpenFileDialog
        fdlg.Filter = "Image Files|*.jpg;*.png"
        Dim result As DialogResult = fdlg.ShowDialog
        If result = DialogResult.OK Then
            itemimage.ImageLocation = fdlg.FileName
        End If
    End Sub
    ''' <summary>
    ''' Decodes image bytes, such as the decoded Base64 payload from an item's image node, into an
    ''' Image.
    ''' </summary>
    Private Function convertbytetoimage(BA As Byte()) As Object
        Dim memstream As New MemoryStream(BA)
        Dim image As Image = Image.FromStream(memstream)
        Return image
    End Function
    Private Sub EditItem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        loadList()
        Dim target As String = MainForm.targetEdit
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(MainForm.items)
        ' The first element named after the target id marks the item, and its parent holds the
        ' name, cost, category and image nodes. If no element matches, indexing yields Nothing and
        ' the ParentNode access throws.
        Dim parent As XmlNode = doc.DocumentElement.GetElementsByTagName(target)(0).ParentNode
        itemimage.Image = convertbytetoimage(Convert.FromBase64String(parent.SelectSingleNode("image").InnerText))
        itemName.Text = parent.SelectSingleNode("name").InnerText
        itemCost.Text = parent.SelectSingleNode("cost").InnerText
        ' Selects by text, so this only has an effect when the stored category string equals one
        ' of the loaded values.
        categorylist.SelectedItem = parent.SelectSingleNode("category").InnerText
    End Sub
    Function ConvertFileToBase64(realImage As Image, format As Imaging.ImageFormat) As String
        Using ms As New MemoryStream()
            realImage.Save(ms, format)
            Dim imageBytes As Byte() = ms.ToArray()
            Dim base64String As String = Convert.ToBase64String(imageBytes)
            Return base64String
        End Using
    End Function
    Private Sub editBackend()
        Try
            If itemName.Text = "" Then
                MessageBox.Show("Enter the item name")
                Return
            End If
            If itemCost.Text = "" Then
                MessageBox.Show("Enter the item cost")
                Return
            End If
            Dim GetInt As Integer
            ' This only validates the cost. The raw text is what gets stored, so " 12 " passes,
            ' because TryParse allows surrounding whitespace, and is saved with its spaces, while
            ' "12.5" is rejected.
            If Integer.TryParse(itemCost.Text, GetInt) Then

            Else
                MessageBox.Show("Invalid Item Cost")
                Return
            End If


            Dim target As String = MainForm.targetEdit
            Dim doc As XmlDocument = New XmlDocument
            ' The XML is parsed afresh, so only this final write changes MainForm.items, and any
            ' exception before it leaves the stored data untouched.
            doc.LoadXml(MainForm.items)
            Dim parent As XmlNode = doc.DocumentElement.GetElementsByTagName(target)(0).ParentNode
            parent.SelectSingleNode("name").InnerText = itemName.Text
            parent.SelectSingleNode("cost").InnerText = itemCost.Text
            ' With nothing selected, the item keeps its existing category.
            If categorylist.SelectedItem IsNot Nothing Then parent.SelectSingleNode("category").InnerText = categorylist.SelectedItem
            Dim imgFmt = System.Drawing.Imaging.ImageFormat.Jpeg
            ' The picture is always re-encoded as JPEG, even if a PNG was chosen.
            parent.SelectSingleNode("image").InnerText = ConvertFileToBase64(itemimage.Image, imgFmt)

            MessageBox.Show("Item Edited Successfully")
            ' This must precede editFrontEnd, which reloads MainForm.items to fill the panel.
            MainForm.items = doc.OuterXml
            editFrontEnd(target)
            Me.Close()
        Catch
            MessageBox.Show("An error Occured")
        End Try
    End Sub
    Private Sub editFrontEnd(target As String)
        Dim doc As XmlDocument = New XmlDocument
        doc.LoadXml(MainForm.items)
        Dim parent As XmlNode = doc.DocumentElement.GetElementsByTagName(target)(0).ParentNode

        ' The panel is found by a recursive search of MainForm's controls for one whose Name
        ' equals the item's id.
        Dim Panel As Panel = MainForm.Controls.Find(target, True).OfType(Of Panel)().FirstOrDefault
        Panel.Controls.Find("cimagename", True).OfType(Of PictureBox)().FirstOrDefault().Image = convertbytetoimage(Convert.FromBase64String(parent.SelectSingleNode("image").InnerText))
        Panel.Controls.Find("clabelname", True).OfType(Of Label)().FirstOrDefault().Text = parent.SelectSingleNode("name").InnerText
        Panel.Controls.Find("ccostname", True).OfType(Of Label)().FirstOrDefault().Text = "Cost: " + parent.SelectSingleNode("cost").InnerText
    End Sub


    Private Sub ItemEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Re-enables the main form however this one closes, whether by Cancel, after a successful
        ' edit or by the window's close button.
        MainForm.Enabled = True
    End Sub

    Private Sub SelectPicture_Click(sender As Object, e As EventArgs) Handles SelectPicture.Click
        openimage()
    End Sub

    Private Sub Confirm_Click(sender As Object, e As EventArgs) Handles confirm.Click
        editBackend()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles cancel.Click
        Me.Close()
    End Sub
End Class
