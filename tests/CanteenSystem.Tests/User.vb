<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's own forms as a user would. Each test starts fresh default forms, in a
''' working folder of its own that holds the Database files it gives and the server's scripts.
''' </summary>
Module User
    Public Const Meals As String = "<?xml version=""1.0""?><categories><category><id>c1</id><c1>id</c1><value>Meals</value></category><category><id>c2</id><c2>id</c2><value>Drinks</value></category></categories>"
    Public Const NoItems As String = "<?xml version=""1.0""?><Items></Items>"

    ''' <summary>An Items file holding Tea (cost 5) in Drinks.</summary>
    Function Tea() As String
        Return "<?xml version=""1.0""?><Items>" & Record("I1", "Tea", 5, "Drinks", "c2") & "</Items>"
    End Function

    ''' <summary>An item record as the program writes it, with a JPEG photo of 20 by 10.</summary>
    Function Record(id As String, name As String, cost As Integer, category As String, categoryId As String) As String
        Using picture As New Bitmap(20, 10), jpeg As New MemoryStream()
            picture.Save(jpeg, Imaging.ImageFormat.Jpeg)
            Return "<item><id>" & id & "</id><" & id & ">id</" & id & "><name>" & name & "</name><cost>" & cost & "</cost><category>" & category & "</category><catId>" & categoryId & "</catId><image>" & Convert.ToBase64String(jpeg.ToArray()) & "</image></item>"
        End Using
    End Function

    Public ReadOnly Property Main As Canteen_System.MainForm
        Get
            Return Canteen_System.My.Forms.MainForm
        End Get
    End Property

    ''' <summary>
    ''' Writes the Database files (Nothing leaves one out), starts MainForm, runs the steps, closes
    ''' every form and returns the working folder.
    ''' </summary>
    Function Run(categories As String, items As String, steps As Action) As String
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(folder, "Database"))
        If categories IsNot Nothing Then File.WriteAllText(Path.Combine(folder, "Database", "Categories.dta"), categories)
        If items IsNot Nothing Then File.WriteAllText(Path.Combine(folder, "Database", "Items.dta"), items)
        Environment.CurrentDirectory = folder
        For Each script In {"StartServer.bat", "server.js"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, script), Path.Combine(folder, script))
        Next
        Dim failure As Exception = Nothing
        Dim done As New Threading.ManualResetEvent(False)
        Work.Add(
            Sub()
                Try
                    Main.Show()
                    steps()
                Catch ex As Exception
                    failure = ex
                End Try
                For Each open As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                    open.Close()
                Next
                done.Set()
            End Sub)
        done.WaitOne()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
        Return folder
    End Function

    ''' <summary>
    ''' The tests' steps, run in turn on one UI thread, as the program has: Mono hands the result of
    ''' an asynchronous load, such as a photo's, to the first UI thread alone.
    ''' </summary>
    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)

    Sub New()
        Dim ui As New Threading.Thread(
            Sub()
                For Each steps In Work.GetConsumingEnumerable()
                    steps()
                Next
            End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(Threading.ApartmentState.STA)
        ui.Start()
    End Sub

    ''' <summary>
    ''' Runs the action and answers the modal boxes it opens, in turn, with the replies: a button's
    ''' text, or "OK:text" to type the text into the box first; the last one only once ready holds.
    ''' Returns all the text the boxes showed.
    ''' </summary>
    Function Answer(action As Action, replies As String(), Optional ready As Func(Of Boolean) = Nothing) As String
        Dim shown As String = ""
        Dim answered As New List(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso Not answered.Contains(f))
                If box Is Nothing OrElse answered.Count = replies.Length Then Return
                Dim reply = replies(answered.Count).Split({":"c}, 2)
                answered.Add(box)
                If answered.Count = replies.Length AndAlso ready IsNot Nothing Then WaitFor(ready)
                Dim message = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                shown &= String.Join(" ", Controls(box).Select(Function(c) c.Text)) & " " & message?.GetValue(box) & vbLf
                If reply.Length = 2 Then Controls(box).First(Function(c) TypeOf c Is TextBox OrElse TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = reply(1)
                Controls(box).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = reply(0)).PerformClick()
            End Sub
        timer.Start()
        action()
        timer.Stop()
        Return shown
    End Function

    ''' <summary>All controls inside a control, at any depth.</summary>
    Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    ''' <summary>Lets the forms work until the condition holds, five seconds at most.</summary>
    Sub WaitFor(condition As Func(Of Boolean))
        Dim deadline = DateTime.Now.AddSeconds(5)
        While Not condition() AndAlso DateTime.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Writes a photo file of one colour and returns its full path. It lies in a folder of its own:
    ''' Mono's file dialog, opened on the working folder, would make its thumbnail on another thread.
    ''' </summary>
    Function Photo(name As String, colour As Color) As String
        Dim file = Path.GetFullPath(Path.Combine(Directory.CreateDirectory("Photos").FullName, name))
        Using picture As New Bitmap(40, 30)
            Graphics.FromImage(picture).Clear(colour)
            picture.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function
End Module
