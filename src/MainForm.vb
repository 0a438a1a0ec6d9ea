' Runs a Windows Forms editor for a menu of categories and items, kept as XML strings in memory
' and saved to Database/Categories.dta and Database/Items.dta when the form closes. On load, both
' files are read or replaced with defaults. Each category becomes a tab page, and each item
' becomes a panel (image, name, cost, Edit/Delete buttons) placed on the tab whose name matches
' its category text. Starting the server writes menu.html from the same strings, launches
' StartServer.bat and points an embedded Chromium browser at port 4444 on the host's first
' address; stopping kills that process and shows a local placeholder page. The running field
' drives both the toggle in changestatus and the button look in loadStatus.
Imports System.IO
Imports System.Net
Imports System.Xml
Imports CefSharp
Public Class MainForm
    ''' <summary>
    ''' 0 means stopped and any other value means started; changestatus flips it between 0 and 1 and
    ''' loadStatus reads it to style the toggle button.
    ''' </summary>
    Private running = 0
    ''' <summary>
    ''' Whole categories XML document as text, root categories with category children; the form
    ''' edits this string, not the file, and it reaches disk only in FormClosing or the error
    ''' handlers.
    ''' </summary>
    Public categories As String
    ''' <summary>
    ''' Whole items XML document as text, root Items with item children holding id, name, cost,
    ''' category and a base64 image; edited in memory and saved on close like categories.
    ''' </summary>
    Public items As String
    ''' <summary>
    ''' Handle to the StartServer.bat process; set by startServer and killed by changestatus when
    ''' the server is stopped.
    ''' </summary>
    Private node As Process
    ''' <summary>
    ''' One browser instance is reused for both the placeholder page and the live server page.
    ''' </summary>
    Dim browser As New CefSharp.WinForms.ChromiumWebBrowser()
    ''' <summary>
    ''' Name of the item panel, which is the item's id, whose Edit button was last pressed.
    ''' </summary>
    Public targetEdit As String = ""
    Private Sub startServer()

        ' The path is relative, so it resolves against the current working directory, as do
        ' menu.html and the Database files.
        node = Process.Start("StartServer.bat")

    End Sub

    ''' <summary>
    ''' Looks for the Node.js key under HKEY_CURRENT_USER and only asks when it is absent; only Yes
    ''' launches the installer. Whatever the answer, control returns to changestatus, which goes on
    ''' to start the server.
    ''' </summary>
    Private Sub installDecide()

        Dim key As Microsoft.Win32.RegistryKey
        key = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Node.js")
        If key Is Nothing Then
            Try


                ' Any exception from the dialog or the installer launch is caught by the empty
                ' Catch and ignored.
                Select Case MessageBox.Show("Install Node.js to use this feature", "caption", MessageBoxButtons.YesNoCancel)
                    Case System.Windows.Forms.DialogResult.Yes
                        installNode()
                    Case System.Windows.Forms.DialogResult.No
                        Return
                    Case System.Windows.Forms.DialogResult.Cancel
                        Return

                End Select
            Catch
            End Try

        Else
            'Do nothing, its already installed
        End If


    End Sub

    Private Sub installNode()
        ' Process.Start returns as soon as the installer is launched; it does not wait for
        ' installation to finish.
        Process.Start("NodeJsInstaller\node-v12.13.1-x64.msi")
    End Sub

    ''' <summary>
    ''' Styles the toggle to show the action it will perform next: green Start when stopped, red
    ''' Stop when running.
    ''' </summary>
    Private Sub loadStatus()

        If running = 0 Then
            ServerStatus.Text = "Start Server"
            ServerStatus.BackColor = Color.LimeGreen
        Else
            ServerStatus.Text = "Stop Server"
            ServerStatus.BackColor = Color.Firebrick
        End If

    End Sub

    ''' <summary>
    ''' On start, menu.html is written before StartServer.bat launches, so the file exists when the
    ''' server process begins, and running is set before the live page loads. On stop, WaitForExit
    ''' ensures the process has ended before the placeholder page is shown and the button is
    ''' restyled.
    ''' </summary>
    Private Sub changestatus()

        If running = 0 Then
            installDecide()
            createHTMLFile()
            startServer()
            running = 1
            MessageBox.Show("Server is running")
            runningBrowserDisplay()
        Else
            running = 0
            ' node is only set by startServer, which always runs before running becomes 1, so this
            ' branch has a process to kill.
            node.Kill()
            node.WaitForExit()
            MessageBox.Show("Server has stopped")
            notRunningBrowserDisplay()
        End If
        loadStatus()

    End Sub

    ''' <summary>
    ''' Handles the ServerStatus button despite its name; every click toggles the server.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ServerStatus.Click

        changestatus()

    End Sub

    ''' <summary>
    ''' Fills the orders container with the browser and shows the stopped placeholder, matching
    ''' running's initial value of 0.
    ''' </summary>
    Private Sub addBrowserCefSharp()
        browser.Name = "MyOrders"
        browser.Dock = DockStyle.Fill
        orders.Controls.Add(browser)
        notRunningBrowserDisplay()
    End Sub

    Private Sub notRunningBrowserDisplay()
        ' Loads inline HTML instead of a URL: a centred "not running" message above a four-dot CSS
        ' ellipsis animation.
        browser.LoadHtml("
<!DOCTYPE html><html><head><meta name=""viewport"" content=""width=device-width, initial-scale=1""><style>
.lds-ellipsis {
  display: inline-block;
  position: relative;
  width: 84px;
  height: 84px;
margin-left:48.5%;
}
.lds-ellipsis div {
  position: absolute;
  top: 27px;
  width: 11px;
  height: 11px;
  border-radius: 50%;
  background: firebrick;
  animation-timing-function: cubic-bezier(0, 1, 1, 0);
}
.lds-ellipsis div:nth-child(1) {
  left: 6px;
  animation: lds-ellipsis1 0.6s infinite;
}
.lds-ellipsis div:nth-child(2) {
  left: 6px;
  animation: lds-ellipsis2 0.6s infinite;
}
.lds-ellipsis div:nth-child(3) {
  left: 26px;
  animation: lds-ellipsis2 0.6s infinite;
}
.lds-ellipsis div:nth-child(4) {
  left: 45px;
  animation: lds-ellipsis3 0.6s infinite;
}
@keyframes lds-ellipsis1 {
  0% {
    transform: scale(0);
  }
  100% {
    transform: scale(1);
  }
}
@keyframes lds-ellipsis3 {
  0% {
    transform: scale(1);
  }
  100% {
    transform: scale(0);
  }
}
@keyframes lds-ellipsis2 {
  0% {
    transform: translate(0, 0);
  }
  100% {
    transform: translate(19px, 0);
  }
}

</style>

</head>

<body >
<div class=information >            

                <pre style = ""font-family:Arial;text-align:Center;font-size:38px;word-wrap: break-word;background-color:White;color:Black;font-style:normal;white-space:pre-line;margin-top:15%;"">       The Server is not Running                 </pre >  



                



</div></div>

			<div class=""lds-ellipsis""><div></div><div></div><div></div><div></div></div>




<script>



</script></body></html>", False)
    End Sub

    Private Sub runningBrowserDisplay()

        ' The page is requested through the address from GetIPAddress on port 4444 rather than
        ' through localhost.
        Dim ip As String = GetIPAddress()
        browser.Load("http://" & ip & ":4444/")

    End Sub

    ''' <summary>
    ''' Resolves the machine's own host name and returns the first entry of its address list as
    ''' text; which address that is depends on the order the lookup returns them.
    ''' </summary>
    Private Function GetIPAddress()
        Dim strHostName As String
        Dim strIPAddress As String
        strHostName = System.Net.Dns.GetHostName()
        strIPAddress = System.Net.Dns.GetHostByName(strHostName).AddressList(0).ToString()
        Return strIPAddress
    End Function


    ''' <summary>
    ''' The two errorFileHandler calls must fill categories and items before anything parses them.
    ''' Tabs must exist before loadItems places panels on them by name, and the browser comes last,
    ''' showing the placeholder.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        errorFileHandlerCategories()
        errorFileHandlerItems()

        loadStatus()

        loadCategories()
        loadItems()
        addBrowserCefSharp()


        WindowState = FormWindowState.Maximized

    End Sub

    Private Sub loadCategories()   'this is to load categories from Categories.dta

        Try

            ' Clearing first lets the Catch branch call this method again without duplicating
            ' tabs. Each tab's Name is the category text so loadItems and deleteItem can find it
            ' with Controls.Find.
            CategoriesTab.TabPages.Clear()
            Dim xmlDoc As New XmlDocument()
            xmlDoc.LoadXml(categories)

            ' get a list of nodes '
            ' in this case, this node '
            Dim categoryList As XmlNodeList = xmlDoc.DocumentElement.SelectNodes("category")
            ' loop through the node list '
            ' display the contents of each node '
            For Each category As XmlNode In categoryList
                Dim newtab As New TabPage()
                newtab.Text = (category.SelectSingleNode("value").InnerText)
                newtab.AutoScroll = True
                newtab.Name = (category.SelectSingleNode("value").InnerText)
                CategoriesTab.TabPages.Add(newtab)

            Next
        Catch

            ' The file could not be read as categories, so it is deleted, errorFileHandlerCategories
            ' replaces categories with the default and the load is run again on that.
            File.Delete("Database/Categories.dta")
            errorFileHandlerCategories()
            loadCategories()


        End Try
    End Sub


    ''' <summary>
    ''' Builds a flat HTML menu: an h2 per category, then a paragraph for every item whose category
    ''' text equals that category's value. Example: categories Meals and Drinks with item Burger
    ''' (Meals, cost 5) give &lt;h2&gt;Meals&lt;/h2&gt;&lt;p&gt;Burger Cost:
    ''' 5&lt;/p&gt;&lt;h2&gt;Drinks&lt;/h2&gt;. There is no Catch, so an XML error here propagates
    ''' to changestatus.
    ''' </summary>
    Private Sub createHTMLFile()

        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(categories)
        Dim menuList As String = ""

        ' get a list of nodes '
        ' in this case, this node '
        Dim categoryList As XmlNodeList = xmlDoc.DocumentElement.SelectNodes("category")
        ' loop through the node list '
        ' display the contents of each node '
        Dim itemDoc As New XmlDocument()
        itemDoc.LoadXml(items)
        For Each category As XmlNode In categoryList
            menuList &= "<h2>" & category.SelectSingleNode("value").InnerText & "</h2>"
            ' Items are rescanned for every category, so an item whose category matches no
            ' category value never appears in the page.
            For Each item As XmlNode In itemDoc.DocumentElement.SelectNodes("item")
                If item.SelectSingleNode("category").InnerText = category.SelectSingleNode("value").InnerText Then
                    menuList &= "<p>" & item.SelectSingleNode("name").InnerText & " Cost: " & item.SelectSingleNode("cost").InnerText & "</p>"
                End If
            Next
        Next
        ' server.js, which StartServer.bat starts, serves this file from the same folder.
        File.WriteAllText("menu.html", "<!DOCTYPE html><html><body>" & menuList & "</body></html>")

    End Sub

    ''' <summary>
    ''' Creates one fixed-size panel per item at (10,10) on the tab named by the item's category
    ''' text, then stacks each tab's panels with relocate.
    ''' </summary>
    Private Sub loadItems()


        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(items)

        ' get a list of nodes '
        ' in this case, this node '
        Dim itemList As XmlNodeList = xmlDoc.DocumentElement.SelectNodes("item")
        ' loop through the node list '
        ' display the contents of each node '

        For Each item As XmlNode In itemList
            Try    'Handling for errors but nothing I can do
                Dim newitemPanel As New Panel
                newitemPanel.Size = New Size(385, 400)
                newitemPanel.Location = New Point(10, 10)
                ' The panel name carries the item id; editItem and deleteItem read it back through
                ' the clicked button's Parent.
                newitemPanel.Name = (item.SelectSingleNode("id").InnerText)
                newitemPanel.BackColor = Color.Gold
                Dim cimage As New PictureBox
                cimage.Size = New Size(358, 206)
                cimage.Location = New Point(13, 11)
                ' The image is stored as base64 text; an invalid string or undecodable image
                ' throws, and the item is skipped by the Catch below.
                cimage.Image = convertbytetoimage(Convert.FromBase64String(item.SelectSingleNode("image").InnerText))
                cimage.SizeMode = PictureBoxSizeMode.StretchImage
                cimage.Name = "cimagename"
                newitemPanel.Controls.Add(cimage)
                Dim clabel As New Label
                clabel.Location = New Point(19, 248)
                clabel.Text = (item.SelectSingleNode("name").InnerText)
                clabel.AutoSize = True
                clabel.Name = "clabelname"

                newitemPanel.Controls.Add(clabel)

                Dim ccost As New Label
                ccost.Location = New Point(19, 311)
                ccost.Text = "Cost: " + (item.SelectSingleNode("cost").InnerText)
                ccost.AutoSize = True

                ccost.Name = "ccostname"

                newitemPanel.Controls.Add(ccost)
                Dim cedit As New Button
                cedit.Location = New Point(19, 355)
                cedit.Size = New Size(98, 35)
                cedit.Text = "Edit"
                cedit.FlatStyle = FlatStyle.Flat
                cedit.BackColor = Color.LimeGreen
                AddHandler cedit.Click, AddressOf editItem
                newitemPanel.Controls.Add(cedit)

                Dim cdel As New Button
                cdel.Location = New Point(259, 355)
                cdel.Text = "Delete"
                cdel.Size = New Size(98, 35)
                cdel.FlatStyle = FlatStyle.Flat
                cdel.BackColor = Color.Firebrick
                AddHandler cdel.Click, AddressOf deleteItem
                newitemPanel.Controls.Add(cdel)

                ' Controls.Find searches the whole form for controls with the category's name. If
                ' no TabPage matches, FirstOrDefault gives Nothing, the Add throws and that item
                ' is not shown.
                Me.Controls.Find(item.SelectSingleNode("category").InnerText, True).OfType(Of TabPage)().FirstOrDefault().Controls.Add(newitemPanel)




            Catch

            End Try
        Next
        ' Every panel was placed at (10,10), so relocate must run afterwards to spread them out.
        For Each tp As TabPage In CategoriesTab.TabPages
            relocate(tp)
        Next

    End Sub

    ''' <summary>
    ''' Records the clicked item's id for ItemEditor and disables this form; nothing in this method
    ''' enables it again.
    ''' </summary>
    Private Sub editItem(ByVal sender As Object, ByVal e As EventArgs)
        Dim targetButton As Button = sender
        Dim parentPanel As Panel = targetButton.Parent
        targetEdit = parentPanel.Name
        Me.Enabled = False
        ItemEditor.Visible = True


    End Sub

    ''' <summary>
    ''' After confirmation, the item node is found as the parent of the first element whose tag name
    ''' equals the panel name. For panel i3 that is an element named i3 inside the item, the same
    ''' id-named element shape categories carry.
    ''' </summary>
    Private Sub deleteItem(ByVal sender As Object, ByVal e As EventArgs)



        Dim result As MsgBoxResult = MsgBox("Are you sure you want to delete this item?", MsgBoxStyle.OkCancel)
        If result = MsgBoxResult.Ok Then
            Dim targetButton As Button = sender
            Dim parentPanel As Panel = targetButton.Parent

            Dim xmlDoc As New XmlDocument()
            xmlDoc.LoadXml(items)
            Dim selectedNode As XmlNode = xmlDoc.DocumentElement.GetElementsByTagName(parentPanel.Name)(0).ParentNode

            Dim category = selectedNode.SelectSingleNode("category").InnerText

            ' The panel is removed before relocate so the remaining panels close the gap it
            ' leaves.
            parentPanel.Parent.Controls.Remove(parentPanel)

            relocate(Me.Controls.Find(category, True).OfType(Of TabPage)().FirstOrDefault())

            selectedNode.ParentNode.RemoveChild(selectedNode)

            ' Only the in-memory string changes; Items.dta is rewritten when the form closes.
            items = xmlDoc.OuterXml

        End If


    End Sub

    ''' <summary>
    ''' Stacks a tab's controls from y=10, each placed 1.2 times the previous control's height
    ''' further down, rounded to whole pixels. For 400-pixel panels: 10, 490, 970. Adding
    ''' AutoScrollPosition.Y, which is zero or negative, offsets positions by the current scroll
    ''' amount.
    ''' </summary>
    Private Sub relocate(ByVal tb As TabPage)

        Dim thisy = 10
        For Each c As Control In tb.Controls
            c.Location = New Point(10, thisy + tb.AutoScrollPosition.Y)
            Dim y = c.Size.Height
            thisy += y * 1.2

        Next

    End Sub

    ''' <summary>
    ''' Image.FromStream requires its stream to stay open for the image's lifetime, so the
    ''' MemoryStream is left open here.
    ''' </summary>
    Private Function convertbytetoimage(ByVal BA() As Byte)
        Dim MS As System.IO.MemoryStream = New System.IO.MemoryStream(BA)
        Dim i As System.Drawing.Image = System.Drawing.Image.FromStream(MS)

        Return i

    End Function


    ''' <summary>
    ''' Opens RemoveCategory only when at least one category exists, disabling this form and placing
    ''' the dialog at the form's top-left corner.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles RCat.Click

        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(categories)
        Dim node_list As XmlNodeList = xmlDoc.DocumentElement.SelectNodes("category")
        Dim numberOfCategory As Integer = node_list.Count
        If numberOfCategory = 0 Then
            MessageBox.Show("No categories to remove")

        Else
            Me.Enabled = False
            RemoveCategory.Location = New Point(Me.Location.X, Me.Location.Y)
            RemoveCategory.Show()

        End If


    End Sub

    ''' <summary>
    ''' Appends a category to the categories string and adds a matching tab. The new category gets
    ''' both &lt;id&gt;cN&lt;/id&gt; and an element named cN containing the text id, the same shape
    ''' as the default category. The tab is named by the category text that items use to match.
    ''' </summary>
    Private Sub addCategory()

        Try

            Dim newCat As String = InputBox("Enter the name of the category")


            ' InputBox returns an empty string on Cancel too, so cancelling also shows the
            ' warning.
            If Not newCat = "" Then
                Dim xmlDoc As New XmlDocument()
                xmlDoc.LoadXml(categories)
                ' The root's LastChild is used, so numbering follows document order, not the
                ' highest existing id.
                Dim lastNode As XmlNode = xmlDoc.DocumentElement.LastChild
                Dim lastNumber As Integer = Nothing
                Try
                    ' The new id is one more than the number in the last category's id, e.g. "c7"
                    ' gives 7 and the new one is "c8". If that id is absent or not numeric,
                    ' lastNumber is 0 and the new id is "c1".
                    lastNumber = CInt(lastNode.SelectSingleNode("id").InnerText.Replace("c", ""))

                Catch
                    lastNumber = 0
                End Try

                Dim newcatNode As XmlElement = xmlDoc.CreateElement("category")
                Dim newIdNode As XmlElement = xmlDoc.CreateElement("id")
                Dim newIdNode2 As XmlElement = xmlDoc.CreateElement("c" & (lastNumber + 1).ToString())
                Dim newValNode As XmlElement = xmlDoc.CreateElement("value")

                newIdNode.InnerText = ("c" & (lastNumber + 1).ToString())
                newIdNode2.InnerText = "id"
                newValNode.InnerText = newCat

                newcatNode.AppendChild(newIdNode)
                newcatNode.AppendChild(newIdNode2)
                newcatNode.AppendChild(newValNode)

                xmlDoc.DocumentElement.AppendChild(newcatNode)
                categories = xmlDoc.OuterXml


                Dim newTab As New TabPage
                newTab.Text = newCat
                newTab.Name = newCat
                CategoriesTab.TabPages.Add(newTab)

            Else
                MessageBox.Show("Please Enter a valid name")
            End If

        Catch
            ' On any failure the categories string is reloaded from the file, replacing in-memory
            ' additions made since the last save.
            errorFileHandlerCategories()

        End Try

    End Sub

    Private Sub AddCat_Click(sender As Object, e As EventArgs) Handles addCat.Click
        addCategory()
    End Sub

    ''' <summary>
    ''' Overwrites both files with the in-memory strings; edits made since load exist only in memory
    ''' until this runs.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        File.WriteAllText("Database/Categories.dta", categories)
        File.WriteAllText("Database/Items.dta", items)

    End Sub

    ''' <summary>
    ''' Ensures categories holds parseable XML: reads the file if present. If it is missing or fails
    ''' to parse, uses a single default Meals category with id c1 and writes that default back to
    ''' disk.
    ''' </summary>
    Private Sub errorFileHandlerCategories()

        If System.IO.File.Exists("Database/Categories.dta") = True Then
            categories = System.IO.File.ReadAllText("Database/Categories.dta")

            Try
                Dim xmlDoc As New XmlDocument()
                xmlDoc.LoadXml(categories)

            Catch ex As Exception
                File.Delete("Database/Categories.dta")
                categories = "<?xml version=""1.0""?><categories><category><id>c1</id><c1>id</c1><value>Meals</value></category></categories>"
                File.WriteAllText("Database/Categories.dta", categories)
            End Try

        Else
            categories = "<?xml version=""1.0""?><categories><category><id>c1</id><c1>id</c1><value>Meals</value></category></categories>"
            File.WriteAllText("Database/Categories.dta", categories)

        End If


    End Sub

    ''' <summary>
    ''' Same check for items, using an empty Items root as the default.
    ''' </summary>
    Private Sub errorFileHandlerItems()

        If System.IO.File.Exists("Database/Items.dta") = True Then
            items = System.IO.File.ReadAllText("Database/Items.dta")

            Try
                Dim xmlDoc As New XmlDocument()
                xmlDoc.LoadXml(items)

            Catch ex As Exception
                File.Delete("Database/Items.dta")
                items = "<?xml version=""1.0""?><Items></Items>"
                File.WriteAllText("Database/Items.dta", items)
            End Try

        Else
            items = "<?xml version=""1.0""?><Items></Items>"
            File.WriteAllText("Database/Items.dta", items)

        End If


    End Sub

    ''' <summary>
    ''' Disables this form while addItemvb is shown.
    ''' </summary>
    Private Sub AddItem_Click(sender As Object, e As EventArgs) Handles addItem.Click
        Me.Enabled = False
        addItemvb.Show()
    End Sub

    ''' <summary>
    ''' Starts the batch file without changing running, the button or the browser; no Handles clause
    ''' ties it to a control event.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        startServer()
    End Sub
End Class
