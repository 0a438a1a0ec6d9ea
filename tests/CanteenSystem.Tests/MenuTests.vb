''' <summary>The menu jobs, through MainForm and the dialogs it opens, as a user does them.</summary>
Public Class MenuTests
    ''' <summary>
    ''' Collects the tab captions in TabPages order, so the asserts check both which categories show
    ''' and in what order: those from the file first, added ones after.
    ''' </summary>
    Private Shared Function Tabs() As String()
        Return Main.CategoriesTab.TabPages.Cast(Of TabPage)().Select(Function(t) t.Text).ToArray()
    End Function

    ''' <summary>
    ''' Searches MainForm recursively for a Panel whose Name is the item id, such as "I1". It
    ''' returns Nothing once the tile is gone, which the delete tests rely on.
    ''' </summary>
    Private Shared Function Tile(id As String) As Panel
        Return Main.Controls.Find(id, True).OfType(Of Panel)().FirstOrDefault()
    End Function

    ''' <summary>Chooses a new photo file through Select Photo and waits until the form shows it.</summary>
    Private Shared Sub ChoosePhoto(selectPhoto As Button, shown As PictureBox, name As String, colour As Color)
        ' The reply "Open:<path>" is split only at its first colon. The full path, drive colon
        ' included, goes into the dialog's text box, and then Open is pressed.
        Answer(Sub() selectPhoto.PerformClick(), {"Open:" & Photo(name, colour)})
        ' Photo writes 40-pixel-wide images, while Record's stored photos are 20 wide. A width of
        ' 40 therefore shows that the newly chosen file has loaded, and not the old picture.
        WaitFor(Function() shown.Image IsNot Nothing AndAlso shown.Image.Width = 40)
    End Sub

    ''' <summary>Opens the tab that holds the tile and presses the tile's button.</summary>
    Private Shared Sub Press(id As String, button As String)
        ' The tab holding the tile is selected first. PerformClick does nothing on a button that
        ' cannot be selected, and a tile on a hidden page is not visible.
        Main.CategoriesTab.SelectedTab = CType(Tile(id).Parent, TabPage)
        ' The tile is looked up again after the switch. First throws if the tile has no button
        ' with that caption, which fails the test.
        Tile(id).Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
    End Sub

    ''' <summary>
    ''' Tea sits in Drinks, so its tile must be on the second tab. Its controls come in a fixed
    ''' order: the picture with empty text, the name, the cost, then Edit and Delete.
    ''' </summary>
    <Fact>
    Sub StartShowsEachCategoryAsATabAndEachItemAsATile()
        Run(Meals, Tea(),
            Sub()
                Assert.Equal({"Meals", "Drinks"}, Tabs())
                Dim teaTile = Tile("I1")
                Assert.Same(Main.CategoriesTab.TabPages("Drinks"), teaTile.Parent)
                Assert.Equal({"", "Tea", "Cost: 5", "Edit", "Delete"}, teaTile.Controls.Cast(Of Control)().Select(Function(c) c.Text))
                Assert.NotNull(CType(teaTile.Controls("cimagename"), PictureBox).Image)
            End Sub)
    End Sub

    ''' <summary>
    ''' Two runs cover the fallback. The first gives Categories.dta that is not XML and no
    ''' Items.dta, and then checks that defaults were written to both files. The second gives a
    ''' category record without a value and expects only Meals.
    ''' </summary>
    <Fact>
    Sub StartWritesTheDefaultsOverAFileThatIsNotXmlOrNotCategoriesOrMissing()
        Dim folder = Run("not xml", Nothing, Sub() Assert.Equal({"Meals"}, Tabs()))
        Assert.Contains("<value>Meals</value>", File.ReadAllText(Path.Combine(folder, "Database", "Categories.dta")))
        Assert.Contains("<Items></Items>", File.ReadAllText(Path.Combine(folder, "Database", "Items.dta")))
        Run("<?xml version=""1.0""?><categories><category><id>c1</id><c1>id</c1></category></categories>", NoItems, Sub() Assert.Equal({"Meals"}, Tabs()))
    End Sub

    ''' <summary>
    ''' "OK:Snacks" types Snacks into the input box and presses OK. The new record takes id c3,
    ''' after c1 and c2. The empty name "OK:" gets an error box, dismissed by the second "OK", and
    ''' the tab count stays at 3.
    ''' </summary>
    <Fact>
    Sub AddCategoryAddsATabAndARecordAndRejectsAnEmptyName()
        Run(Meals, NoItems,
            Sub()
                Assert.Contains("Enter the name of the category", Answer(Sub() Main.addCat.PerformClick(), {"OK:Snacks"}))
                Assert.Equal({"Meals", "Drinks", "Snacks"}, Tabs())
                Assert.Contains("<category><id>c3</id><c3>id</c3><value>Snacks</value></category>", Main.categories)
                Assert.Contains("Please Enter a valid name", Answer(Sub() Main.addCat.PerformClick(), {"OK:", "OK"}))
                Assert.Equal(3, Tabs().Length)
            End Sub)
    End Sub

    ''' <summary>
    ''' RCat is pressed outside Answer, so the RemoveCategory dialog must open without blocking. Its
    ''' confirm box and success box are then answered in turn, and the last assert checks that
    ''' MainForm can be used again.
    ''' </summary>
    <Fact>
    Sub RemoveCategoryRemovesTheChosenOne()
        Run(Meals, NoItems,
            Sub()
                Main.RCat.PerformClick()
                Canteen_System.My.Forms.RemoveCategory.categoryList.SelectedItem = "Drinks"
                Dim shown = Answer(Sub() Canteen_System.My.Forms.RemoveCategory.Button1.PerformClick(), {"OK", "OK"})
                Assert.Contains("Are you sure you want to delete Drinks", shown)
                Assert.Contains("Deleted Successfully", shown)
                Assert.Equal({"Meals"}, Tabs())
                Assert.DoesNotContain("Drinks", Main.categories)
                Assert.True(Main.Enabled)
            End Sub)
    End Sub

    ''' <summary>
    ''' With an empty categories file, RCat only shows a message box and opens no dialog.
    ''' </summary>
    <Fact>
    Sub RemoveCategoryWithNoneSaysSo()
        Run("<?xml version=""1.0""?><categories></categories>", NoItems,
            Sub() Assert.Contains("No categories to remove", Answer(Sub() Main.RCat.PerformClick(), {"OK"})))
    End Sub

    ''' <summary>
    ''' "12.5" is rejected as a cost and "12" is accepted. The record takes id I2 after Tea's I1 and
    ''' catId c2 for Drinks. The chosen PNG must be stored as base64 JPEG.
    ''' </summary>
    <Fact>
    Sub AddItemStoresTheRecordAndShowsItsTileAndRejectsACostThatIsNotWhole()
        Run(Meals, Tea(),
            Sub()
                Main.addItem.PerformClick()
                Dim dialog = Canteen_System.My.Forms.addItemvb
                ChoosePhoto(dialog.SelectPicture, dialog.itemimage, "soup.png", Color.Red)
                dialog.itemName.Text = "Soup"
                dialog.itemCost.Text = "12.5"
                dialog.categorylist.SelectedItem = "Drinks"
                Assert.Contains("Invalid Cost", Answer(Sub() dialog.confirm.PerformClick(), {"OK"}))
                dialog.itemCost.Text = "12"
                Assert.Contains("Item Added Successfully", Answer(Sub() dialog.confirm.PerformClick(), {"OK"}))
                ' The text is cut at the I2 record, so StartsWith is not thrown off by Tea's
                ' record before it.
                Dim soup = Main.items.Substring(Main.items.IndexOf("<item><id>I2</id>"))
                Assert.StartsWith("<item><id>I2</id><I2>id</I2><name>Soup</name><cost>12</cost><category>Drinks</category><catId>c2</catId><image>", soup)
                ' Splitting on both image tags gives the text before, the base64 photo and the
                ' text after; index 1 is the photo.
                Dim photoBytes = Convert.FromBase64String(soup.Split({"<image>", "</image>"}, StringSplitOptions.None)(1))
                Assert.Equal(Imaging.ImageFormat.Jpeg, Image.FromStream(New MemoryStream(photoBytes)).RawFormat)
                Assert.Same(Main.CategoriesTab.TabPages("Drinks"), Tile("I2").Parent)
                Assert.Equal("Cost: 12", Tile("I2").Controls("ccostname").Text)
                Assert.True(Main.Enabled)
            End Sub)
    End Sub

    ''' <summary>
    ''' The editor opens filled with Tea's values. An empty name is refused, and the name, cost,
    ''' category and photo are all changed before saving.
    ''' </summary>
    <Fact>
    Sub EditItemSavesTheChangesToTheRecordAndTileAndRejectsAnEmptyName()
        Run(Meals, Tea(),
            Sub()
                Press("I1", "Edit")
                Dim editor = Canteen_System.My.Forms.ItemEditor
                Assert.Equal({"Tea", "5", "Drinks"}, {editor.itemName.Text, editor.itemCost.Text, editor.categorylist.Text})
                editor.itemName.Text = ""
                Assert.Contains("Enter the item name", Answer(Sub() editor.confirm.PerformClick(), {"OK"}))
                editor.itemName.Text = "Green Tea"
                editor.itemCost.Text = "7"
                editor.categorylist.SelectedItem = "Meals"
                ChoosePhoto(editor.SelectPicture, editor.itemimage, "green.png", Color.Green)
                Assert.Contains("Item Edited Successfully", Answer(Sub() editor.confirm.PerformClick(), {"OK"}))
                Assert.Contains("<name>Green Tea</name><cost>7</cost><category>Meals</category>", Main.items)
                Assert.Equal("Green Tea", Tile("I1").Controls("clabelname").Text)
                Assert.Equal("Cost: 7", Tile("I1").Controls("ccostname").Text)
                Dim saved = CType(Tile("I1").Controls("cimagename"), PictureBox).Image
                ' Pixel (20, 15) is the middle of the 40 by 30 green photo. Its green channel
                ' shows that the tile took the new image.
                Assert.Equal(Color.Green.G, CType(saved, Bitmap).GetPixel(20, 15).G, 8)
                Assert.True(Main.Enabled)
            End Sub)
    End Sub

    <Fact>
    Sub DeleteItemRemovesTheTileAndTheRecord()
        Run(Meals, Tea(),
            Sub()
                Assert.Contains("Are you sure you want to delete this item?", Answer(Sub() Press("I1", "Delete"), {"OK"}))
                Assert.Null(Tile("I1"))
                Assert.DoesNotContain("<item>", Main.items)
            End Sub)
    End Sub

    ''' <summary>
    ''' Drinks is the only category, and the category list is not touched. The first item added gets
    ''' id I1, and deleting it must work even though its category did not come from the file.
    ''' </summary>
    <Fact>
    Sub DeleteItemOfACategoryAddedInTheSameRun()
        Run("<?xml version=""1.0""?><categories></categories>", NoItems,
            Sub()
                Answer(Sub() Main.addCat.PerformClick(), {"OK:Drinks"})
                Main.addItem.PerformClick()
                Dim dialog = Canteen_System.My.Forms.addItemvb
                ChoosePhoto(dialog.SelectPicture, dialog.itemimage, "juice.png", Color.Orange)
                dialog.itemName.Text = "Juice"
                dialog.itemCost.Text = "3"
                Answer(Sub() dialog.confirm.PerformClick(), {"OK"})
                Answer(Sub() Press("I1", "Delete"), {"OK"})
                Assert.Null(Tile("I1"))
                Assert.DoesNotContain("<item>", Main.items)
            End Sub)
    End Sub

    ''' <summary>
    ''' The first run adds Snacks and closes every form. The files as they then stand are fed to a
    ''' second run, which must show all three tabs and Tea's tile.
    ''' </summary>
    <Fact>
    Sub ClosingSavesTheMenuThatTheNextStartShows()
        Dim folder = Run(Meals, Tea(), Sub() Answer(Sub() Main.addCat.PerformClick(), {"OK:Snacks"}))
        Dim categories = File.ReadAllText(Path.Combine(folder, "Database", "Categories.dta"))
        Dim items = File.ReadAllText(Path.Combine(folder, "Database", "Items.dta"))
        Run(categories, items,
            Sub()
                Assert.Equal({"Meals", "Drinks", "Snacks"}, Tabs())
                Assert.Equal("Tea", Tile("I1").Controls("clabelname").Text)
            End Sub)
    End Sub
End Class
