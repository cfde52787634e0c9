''' <summary>
''' Drives the form end to end: each test shows a new Form1 through Start, gives it folders of
''' generated JPEG pictures from Pictures, presses its buttons with PerformClick and checks the list
''' box, the text boxes and the files written to Pic. Modal dialogs opened by a click are answered
''' by Answer, whose timer finds a button on any open form. Split instead polls from the test thread
''' and reads the private worker thread field t by reflection, so that it can wait for the worker to
''' finish. All tests share the one Pic folder beside the test binary.
''' </summary>
Public Class Form1Tests

    ''' <summary>
    ''' Tile checks list every file in this folder, so whatever is in it counts.
    ''' </summary>
    Private Shared ReadOnly Pic As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Pic")

    ' Shows the window, as Module1.Main does.
    Private Shared Function Start() As Form1
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    ' A new folder holding a black picture of each given size, named p<index>.jpg.
    Private Shared Function Pictures(ByVal ParamArray sizes As Size()) As String
        ' A new Guid per call gives each test its own folder, so no test sees another's pictures.
        Dim dir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pictures", Guid.NewGuid().ToString())
        Directory.CreateDirectory(dir)
        For i As Integer = 0 To sizes.Length - 1
            Using bm As New Bitmap(sizes(i).Width, sizes(i).Height)
                bm.Save(Path.Combine(dir, "p" & i & ".jpg"), Imaging.ImageFormat.Jpeg)
            End Using
        Next
        Return dir
    End Function

    ' The selectable button with the given text on an open form, if there is one.
    Private Shared Function Find(ByVal text As String) As Button
        ' CanSelect drops buttons that are hidden or disabled, so only a button that can really be
        ' pressed is returned.
        Return Application.OpenForms.Cast(Of Form).ToList().SelectMany(Function(o) o.Controls.OfType(Of Button)).FirstOrDefault(Function(x) x.Text = text AndAlso x.CanSelect)
    End Function

    ' Clicks the button with the given text on the next dialog that opens, after fill has run on it.
    Private Shared Sub Answer(ByVal text As String, Optional ByVal fill As Action(Of Form) = Nothing)
        ' The click that opens a dialog does not return until the dialog closes, so Answer must be
        ' called before that click; the ticks then run inside the dialog's own message loop.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick,
            Sub()
                Dim b As Button = Find(text)
                If b IsNot Nothing Then
                    ' Stopping before the click keeps a later tick from pressing a button on some
                    ' other dialog.
                    tm.Stop()
                    If fill IsNot Nothing Then fill(b.FindForm())
                    b.PerformClick()
                End If
            End Sub
        tm.Start()
    End Sub

    Private Shared Function Worker(ByVal f As Form1) As Threading.Thread
        ' The field holds Nothing until the first split starts a worker.
        Return GetType(Form1).GetField("t", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    ' Clicks 开始分割 twice, as a quick double click does, and checks that one worker starts.
    ' Answers No to the done message, waits for the worker to stop and returns the message. The
    ' test thread pumps no messages meanwhile, as Mono's X11 driver is not safe for two loops.
    Private Shared Function Split(ByVal f As Form1) As String
        f.Button1.PerformClick()
        Dim first As Threading.Thread = Worker(f)
        f.Button1.PerformClick()
        ' Same checks identity: the second click must leave the running worker in place rather
        ' than start another.
        Assert.Same(first, Worker(f))
        Dim no As Button = Nothing
        Do While no Is Nothing
            Threading.Thread.Sleep(20)
            no = Find("No")
        Loop
        ' The message text is read from a private field of the dialog's form, by reflection,
        ' before No closes it.
        Dim text As String = no.FindForm().GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(no.FindForm())
        no.PerformClick()
        ' Joining makes every tile exist on disk before callers list Pic.
        first.Join()
        Return text
    End Function

    ' The names of the files in Pic, in order.
    Private Shared Function Tiles() As IEnumerable(Of String)
        Return Directory.GetFiles(Pic).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x)
    End Function

    Private Shared Function Bright(ByVal bm As Bitmap) As Boolean
        For y As Integer = 0 To bm.Height - 1
            For x As Integer = 0 To bm.Width - 1
                ' Only the red channel is tested; one pixel above 128 is enough.
                If bm.GetPixel(x, y).R > 128 Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub Starts_as_the_limited_edition_with_its_load_defaults()
        Dim f As Form1 = Start()
        Assert.EndsWith(" - 限制版", f.Text)
        Assert.Equal({"jpg", "按大小分割", "jpg"}, {f.ComboBox1.Text, f.ComboBox2.Text, f.ComboBox3.Text})
        ' In the limited edition all three combo boxes are disabled.
        Assert.False(f.ComboBox1.Enabled Or f.ComboBox2.Enabled Or f.ComboBox3.Enabled)
        Assert.Equal({"分割的宽度", "分割的高度", "100", "100"}, {f.Label1.Text, f.Label2.Text, f.TextBox1.Text, f.TextBox2.Text})
    End Sub

    <Fact>
    Public Sub Choosing_a_folder_lists_its_jpg_files_in_any_case_and_renames_none()
        Dim dir As String = Pictures()
        Directory.CreateDirectory(Path.Combine(dir, "sub"))
        ' The upper-case extension and the file in sub are listed, and c.png is not, which checks
        ' both matching that ignores case and the walk into subfolders.
        File.WriteAllText(Path.Combine(dir, "A.JPG"), "")
        File.WriteAllText(Path.Combine(dir, "sub", "B.Jpg"), "")
        File.WriteAllText(Path.Combine(dir, "c.png"), "")
        Dim f As Form1 = Start()
        f.FBD1.SelectedPath = dir
        Answer("OK")
        f.Button2.PerformClick()
        Dim expected As String() = {Path.Combine(dir, "A.JPG"), Path.Combine(dir, "sub", "B.Jpg")}
        Assert.Equal(expected, f.ListBox1.Items.Cast(Of String))
        ' The listed paths must still exist under their original names.
        Assert.True(expected.All(AddressOf File.Exists))
    End Sub

    <Fact>
    Public Sub Insert_adds_the_file_picked_in_the_open_dialog()
        Dim picked As String = Path.Combine(Pictures(New Size(10, 10)), "p0.jpg")
        Dim f As Form1 = Start()
        ' Of the open dialog's combo boxes, the one with empty text takes the chosen path before
        ' Open is pressed.
        Answer("Open", Sub(d) d.Controls.OfType(Of ComboBox).Single(Function(c) c.Text = "").Text = picked)
        f.B_Insert.PerformClick()
        Assert.Equal({picked}, f.ListBox1.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub Delete_removes_only_the_selected_entries()
        Dim f As Form1 = Start()
        f.ListBox1.Items.AddRange({"/a.jpg", "/b.jpg", "/c.jpg", "/d.jpg"})
        ' Indices 0 and 2 are selected, so /a.jpg and /c.jpg go and /b.jpg and /d.jpg stay.
        f.ListBox1.SetSelected(0, True)
        f.ListBox1.SetSelected(2, True)
        f.B_Delete.PerformClick()
        Assert.Equal({"/b.jpg", "/d.jpg"}, f.ListBox1.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub Clear_empties_the_list()
        Dim f As Form1 = Start()
        f.ListBox1.Items.AddRange({"/a.jpg", "/b.jpg"})
        f.B_Clear.PerformClick()
        Assert.Empty(f.ListBox1.Items)
    End Sub

    <Fact>
    Public Sub Split_saves_the_tiles_of_every_listed_picture_in_Pic()
        Directory.CreateDirectory(Pic)
        ' This old tile must be gone after the split, since the expected names exclude it.
        File.WriteAllText(Path.Combine(Pic, "Pic_9_9_9.jpg"), "")
        Dim dir As String = Pictures(New Size(250, 120), New Size(200, 200))
        Dim f As Form1 = Start()
        f.ListBox1.Items.AddRange({Path.Combine(dir, "p0.jpg"), Path.Combine(dir, "p1.jpg")})
        f.TextBox1.Text = "60"
        f.TextBox2.Text = "70"
        Split(f)
        Dim expected As New Dictionary(Of String, Size)
        ' Tiles are named Pic_<list index>_<row>_<column>, and edge tiles keep the remainder: 250
        ' wide by 60 gives 60,60,60,60,10 and 120 high by 70 gives 70,50, while 200 by 200 gives
        ' columns 60,60,60,20 and rows 70,70,60.
        For Each p In {New With {.c = 0, .widths = {60, 60, 60, 60, 10}, .heights = {70, 50}},
                       New With {.c = 1, .widths = {60, 60, 60, 20}, .heights = {70, 70, 60}}}
            For b As Integer = 0 To p.heights.Length - 1
                For a As Integer = 0 To p.widths.Length - 1
                    expected.Add("Pic_" & p.c & "_" & b & "_" & a & ".jpg", New Size(p.widths(a), p.heights(b)))
                Next
            Next
        Next
        Assert.Equal(expected.Keys.OrderBy(Function(x) x), Tiles())
        For Each tile In expected
            Using bm As New Bitmap(Path.Combine(Pic, tile.Key))
                Assert.Equal(tile.Value, bm.Size)
                ' Only tiles in column 0 are expected to hold a bright pixel.
                Assert.Equal(tile.Key.EndsWith("_0.jpg"), Bright(bm))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Split_rules_even_and_0_sizes_an_unreadable_file_and_an_empty_list()
        Dim f As Form1 = Start()
        f.Button1.PerformClick()
        ' With an empty list no worker thread is started.
        Assert.Null(Worker(f))
        Dim dir As String = Pictures(New Size(120, 140))
        File.WriteAllText(Path.Combine(dir, "q.jpg"), "")
        f.ListBox1.Items.AddRange({Path.Combine(dir, "p0.jpg"), Path.Combine(dir, "q.jpg")})
        f.TextBox1.Text = "60"
        f.TextBox2.Text = "70"
        ' 120 by 140 divides evenly into 60 by 70, so exactly 2 by 2 tiles come out with no empty
        ' edge tile; the empty q.jpg cannot be read, and its path opens the failure message.
        Assert.StartsWith("以下图片分割失败：" & vbCrLf & Path.Combine(dir, "q.jpg") & vbCrLf, Split(f))
        Assert.Equal({"Pic_0_0_0.jpg", "Pic_0_0_1.jpg", "Pic_0_1_0.jpg", "Pic_0_1_1.jpg"}, Tiles())
        f.TextBox1.Text = "0"
        Split(f)
        ' With a width of 0 each row yields one tile, and the earlier four tiles are gone.
        Assert.Equal({"Pic_0_0_0.jpg", "Pic_0_1_0.jpg"}, Tiles())
    End Sub

    <Fact>
    Public Sub A_negative_size_in_either_box_comes_back_as_100_and_0_stays()
        Dim f As Form1 = Start()
        ' A negative value in either box is turned back into 100.
        f.TextBox1.Text = "-5"
        f.TextBox2.Text = "-5"
        Assert.Equal({"100", "100"}, {f.TextBox1.Text, f.TextBox2.Text})
        f.TextBox1.Text = "0"
        f.TextBox2.Text = "0"
        Assert.Equal({"0", "0"}, {f.TextBox1.Text, f.TextBox2.Text})
    End Sub

End Class
