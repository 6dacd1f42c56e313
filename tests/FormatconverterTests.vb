''' <summary>
''' Drives the Formatconverter form through xUnit facts without user input. Each fact builds a shown
''' form with Loaded, then raises its protected On... event methods by reflection, as if files were
''' dragged or pictures clicked. The constructor points the current user's "My Pictures" shell
''' folder value at a fresh temp path, so any conversion output lands there. Dispose puts the value
''' back and deletes that folder. xUnit builds a new instance for each fact, so every fact gets its
''' own folder.
''' </summary>
Public Class FormatconverterTests
    Implements IDisposable

    Private Const ShellFolders As String = "Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders"
    ''' <summary>
    ''' This path is not created here, which is why Dispose checks that the folder exists before
    ''' deleting it.
    ''' </summary>
    Private ReadOnly pictures As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Holds Nothing when the user had no "My Pictures" value, and Dispose then deletes the value
    ''' instead of restoring it.
    ''' </summary>
    Private ReadOnly previous As Object

    ' Points the "My Pictures" value, which the form reads on Load, at a folder of the test's own.
    Public Sub New()
        ' CreateSubKey opens the key writable and creates it if it is absent.
        Using key = Registry.CurrentUser.CreateSubKey(ShellFolders)
            previous = key.GetValue("My Pictures")
            key.SetValue("My Pictures", pictures)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Using key = Registry.CurrentUser.CreateSubKey(ShellFolders)
            If previous Is Nothing Then key.DeleteValue("My Pictures") Else key.SetValue("My Pictures", previous)
        End Using
        If Directory.Exists(pictures) Then Directory.Delete(pictures, True)
    End Sub

    ' Raises a control's event as Windows Forms does, through its protected On... method.
    Private Shared Sub Raise(ByVal control As Object, ByVal method As String, ByVal e As EventArgs)
        ' GetMethod returns Nothing for a name that matches no non-public instance method, and
        ' Invoke then fails.
        control.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, New Object() {e})
    End Sub

    Private Shared Function Loaded() As Formatconverter
        Dim form As New Formatconverter
        ' Show is needed because Load only fires when a form is first displayed.
        form.Show()
        Return form
    End Function

    Private Shared Function Dropped(ByVal ParamArray files() As String) As DragEventArgs
        ' Builds a drop at point 0,0 with no keys held, all effects allowed and none chosen yet,
        ' carrying the paths as a FileDrop list.
        Return New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
    End Function

    Private Shared Function Listed(ByVal items As IEnumerable) As String()
        ' Converting the items to strings lets Assert.Equal compare them with a plain array.
        Return items.Cast(Of Object)().Select(Function(item) item.ToString()).ToArray()
    End Function

    <Fact>
    Public Sub LoadListsTheFormatsWithNoneSelected()
        Using form = Loaded()
            Assert.Equal({"NONE", "BMP", "JPEG", "GIF", "ICO", "PNG", "TIFF", "WMF"}, Listed(form.ComboBox1.Items))
            ' Index 0 is "NONE", so a fresh form has no output format picked.
            Assert.Equal(0, form.ComboBox1.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub DropListsEachPictureOnce()
        Using form = Loaded()
            Dim enter = Dropped("/p/a.jpg")
            Raise(form.ListBox1, "OnDragEnter", enter)
            Assert.Equal(DragDropEffects.Move, enter.Effect)

            ' Of these seven paths, five are listed. The check is case-insensitive for jpg, PNG,
            ' bmp, Gif and ico, but f.txt and the .jpeg file are dropped.
            Raise(form.ListBox1, "OnDragDrop", Dropped("/p/a.jpg", "/p/b.PNG", "/p/c.bmp", "/p/d.Gif", "/p/e.ico", "/p/f.txt", "/p/g.jpeg"))
            ' Both paths are already listed, so this drop adds nothing and the count stays at
            ' five.
            Raise(form.ListBox1, "OnDragDrop", Dropped("/p/e.ico", "/p/a.jpg"))
            Assert.Equal({"/p/a.jpg", "/p/b.PNG", "/p/c.bmp", "/p/d.Gif", "/p/e.ico"}, Listed(form.ListBox1.Items))
        End Using
    End Sub

    <Fact>
    Public Sub RemoveTakesTheSelectedSourceOnly()
        Using form = Loaded()
            Raise(form.ListBox1, "OnDragDrop", Dropped("/p/a.jpg", "/p/b.png"))
            ' With nothing selected, SelectedIndex is -1 and the click removes nothing.
            form.RemoveToolStripMenuItem.PerformClick()
            Assert.Equal(2, form.ListBox1.Items.Count)

            form.ListBox1.SelectedIndex = 0
            form.RemoveToolStripMenuItem.PerformClick()
            Assert.Equal({"/p/b.png"}, Listed(form.ListBox1.Items))
        End Using
    End Sub

    <Fact>
    Public Sub InfoPictureOpensTheAboutScreen()
        Using form = Loaded()
            Raise(form.PictureBox3, "OnClick", EventArgs.Empty)
            ' Single also asserts that exactly one about form is open, and the Using closes it
            ' afterwards.
            Using shown = Application.OpenForms.OfType(Of about)().Single()
                Assert.Equal("Batch Image Format Converter", shown.Label1.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PickingAFormatShowsItsPicture()
        Using form = Loaded()
            Dim none = CType(form.PictureBox1.Image, Bitmap).GetPixel(0, 0)
            ' Index 5 is "PNG" in the list checked above.
            form.ComboBox1.SelectedIndex = 5
            Assert.NotEqual(none, CType(form.PictureBox1.Image, Bitmap).GetPixel(0, 0))
        End Using
    End Sub

    <Fact>
    Public Sub ClosePictureClosesTheForm()
        Using form = Loaded()
            Raise(form.PictureBox7, "OnClick", EventArgs.Empty)
            ' Closing a form that was opened with Show disposes it.
            Assert.True(form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub ConvertWritesTheBatchInThePickedFormat()
        Dim sources = Path.Combine(pictures, "sources")
        Directory.CreateDirectory(sources)
        Dim one = Path.Combine(sources, "one.png"), two = Path.Combine(sources, "two.bmp")
        Using picture As New Bitmap(4, 3)
            picture.Save(one, Imaging.ImageFormat.Png)
            picture.Save(two, Imaging.ImageFormat.Bmp)
        End Using
        ' The output folder is My Pictures, then Wallpaperchanger/BFC, then the day, month and
        ' four-digit year with no separators.
        Dim folder = pictures & "/Wallpaperchanger/BFC/" & Now.ToString("ddMMyyyy")
        Using form = Loaded()
            Raise(form.ListBox1, "OnDragDrop", Dropped(one, two))
            ' With CheckBox1 ticked the sources stay listed after converting, as the count of 2
            ' below shows. With it cleared they are emptied.
            form.CheckBox1.Checked = True
            form.ComboBox1.SelectedIndex = 5
            Raise(form.PictureBox1, "OnClick", EventArgs.Empty)
            ' Each output keeps the source's base name and takes the new extension, so two.bmp
            ' becomes two.png.
            Assert.Equal({folder & "/one.png", folder & "/two.png"}, Listed(form.CheckedListBox1.CheckedItems))
            Assert.Equal(2, form.ListBox1.Items.Count)

            ' These clicks convert the same two files to ICO (4) and WMF (7). After CheckBox1 is
            ' cleared they convert to JPEG (2).
            form.ComboBox1.SelectedIndex = 4
            Raise(form.PictureBox1, "OnClick", EventArgs.Empty)
            form.ComboBox1.SelectedIndex = 7
            Raise(form.PictureBox1, "OnClick", EventArgs.Empty)
            form.CheckBox1.Checked = False
            form.ComboBox1.SelectedIndex = 2
            Raise(form.PictureBox1, "OnClick", EventArgs.Empty)
            Assert.Equal(2, form.CheckedListBox1.CheckedItems.Count)
            Assert.Equal(0, form.ListBox1.Items.Count)
        End Using
        For Each name In {"one.png", "two.png", "one.jpeg", "two.jpeg"}
            Using written = Image.FromFile(Path.Combine(folder, name))
                Assert.Equal(If(name.EndsWith("png"), Imaging.ImageFormat.Png, Imaging.ImageFormat.Jpeg), written.RawFormat)
            End Using
        Next
        ' An icon file: reserved, icon type, one image of 4 by 3, with its PNG data's size and offset.
        Dim icon = File.ReadAllBytes(Path.Combine(folder, "one.ico"))
        Assert.Equal(New Byte() {0, 0, 1, 0, 1, 0, 4, 3}, icon.Take(8).ToArray())
        ' Offset 14 is the entry's data size and offset 18 its data offset. 22 is the 6-byte
        ' header plus one 16-byte entry.
        Assert.Equal({icon.Length - 22, 22}, {BitConverter.ToInt32(icon, 14), BitConverter.ToInt32(icon, 18)})
        ' The embedded image is read from offset 22 to the end and must still be 4 by 3.
        Using written = Image.FromStream(New MemoryStream(icon, 22, icon.Length - 22))
            Assert.Equal(New Size(4, 3), written.Size)
        End Using
        Using written = Image.FromFile(Path.Combine(folder, "one.wmf"))
            Assert.Equal(Imaging.ImageFormat.Wmf, written.RawFormat)
            Assert.Equal(New Size(4, 3), written.Size)
        End Using
    End Sub

    <Fact>
    Public Sub ConvertNeedsAFormatAndASource()
        Using form = Loaded()
            ' None of the three clicks below should add to this list. The first has no format and
            ' no source, the second has a source but "NONE", and the third has a format but no
            ' source.
            form.CheckedListBox1.Items.Add("earlier")
            Raise(form.PictureBox1, "OnClick", EventArgs.Empty)
            Raise(form.ListBox1, "OnDragDrop", Dropped("/p/a.jpg"))
            Raise(form.PictureBox1, "OnClick", EventArgs.Empty)
            form.ListBox1.Items.Clear()
            form.ComboBox1.SelectedIndex = 5
            Raise(form.PictureBox1, "OnClick", EventArgs.Empty)
            Assert.Equal({"earlier"}, Listed(form.CheckedListBox1.Items))
        End Using
    End Sub

    <Fact>
    Public Sub FailedSaveIsListedUnticked()
        Dim source = Path.Combine(pictures, "one.png")
        Using form = Loaded()
            Using picture As New Bitmap(4, 3)
                picture.Save(source, Imaging.ImageFormat.Png)
            End Using
            ' Load has already created this folder, so deleting it leaves the save with no target
            ' directory.
            Directory.Delete(pictures & "/Wallpaperchanger", True)
            Raise(form.ListBox1, "OnDragDrop", Dropped(source))
            form.ComboBox1.SelectedIndex = 5
            Raise(form.PictureBox1, "OnClick", EventArgs.Empty)
            ' The failed save is still listed, with the upper-case extension, but left unticked.
            Assert.Equal({pictures & "/Wallpaperchanger/BFC/" & Now.ToString("ddMMyyyy") & "/one.PNG"}, Listed(form.CheckedListBox1.Items))
            Assert.Empty(form.CheckedListBox1.CheckedItems)
        End Using
    End Sub
End Class
