Imports fileio = Microsoft.VisualBasic.FileIO
Public Class Formatconverter
    Dim outputfolder As String

    Private Sub ListBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Without a non-None effect the drop is refused and DragDrop never fires.
            e.Effect = DragDropEffects.Move
        End If
    End Sub


    Private Sub ListBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListBox1.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim ext As String
            Dim search As Boolean = False
            Dim MyFiles() As String

            MyFiles = e.Data.GetData(DataFormats.FileDrop)
            For i = 0 To MyFiles.Length - 1
                ' Only the last three characters are compared, so "a.jpeg" yields "peg" and is
                ' skipped, while "a.JPG" passes because the comparison ignores case.
                ext = Mid(MyFiles(i), Len(MyFiles(i)) - 2, 3)

                If StrComp(ext, "jpg", vbTextCompare) = 0 Or StrComp(ext, "png", vbTextCompare) = 0 Or StrComp(ext, "bmp", vbTextCompare) = 0 Or StrComp(ext, "gif", vbTextCompare) = 0 Or StrComp(ext, "ico", vbTextCompare) = 0 Then
                    If ListBox1.Items.Count <> 0 Then
                        For j = 0 To ListBox1.Items.Count - 1
                            ' A path already in the list is not added again; search only matters
                            ' once this loop has finished.
                            If ListBox1.Items(j) = MyFiles(i) Then
                                search = True
                                Exit For
                            Else
                                search = False
                            End If
                        Next
                        If search = False Then ListBox1.Items.Add(MyFiles(i))
                    Else
                        ListBox1.Items.Add(MyFiles(i))

                    End If

                End If
            Next
        End If
    End Sub

   

    Private Sub BatchFormatConverter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A missing picture file or registry failure moves on to the next statement instead of
        ' stopping the form from loading.
        On Error Resume Next
        With ComboBox1
            .Items.Add("NONE")
            .Items.Add("BMP")
            .Items.Add("JPEG")
            .Items.Add("GIF")
            .Items.Add("ICO")
            .Items.Add("PNG")
            .Items.Add("TIFF")
            .Items.Add("WMF")
            .SelectedIndex = 0
        End With
        setpics()
        ' This must run before any conversion, because it sets outputfolder, which every saved
        ' path starts with.
        setoutputfolder()
        Me.BackgroundImage = loadpic("bak1.png")
        PictureBox2.Image = loadpic("conv.png")
        PictureBox3.Image = loadpic("info.png")
        ' Loads the normal close image, since the designer gives PictureBox7 none.
        PictureBox7_MouseLeave(sender, e)
        
    End Sub
    Private Sub setpics()
        Dim icopath As String
        icopath = Application.StartupPath & "/pic/BFC/"
        Dim old As Image = PictureBox1.Image

        ' These indexes must match the order of the items added in Load, as must the cases in
        ' ConvertImage.
        Select Case ComboBox1.SelectedIndex
            Case 0
                PictureBox1.Image = Image.FromFile(icopath & "none.png")
            Case 1
                PictureBox1.Image = Image.FromFile(icopath & "bmp.png")
            Case 2
                PictureBox1.Image = Image.FromFile(icopath & "jpeg.png")
            Case 3
                PictureBox1.Image = Image.FromFile(icopath & "gif.png")
            Case 4
                PictureBox1.Image = Image.FromFile(icopath & "ico.png")
            Case 5
                PictureBox1.Image = Image.FromFile(icopath & "png.png")
            Case 6
                PictureBox1.Image = Image.FromFile(icopath & "tiff.png")
            Case 7
                PictureBox1.Image = Image.FromFile(icopath & "wmf.png")

        End Select
        ' The replaced picture is released, unless no case matched and it is still shown.
        If old IsNot Nothing AndAlso old IsNot PictureBox1.Image Then old.Dispose()

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        setpics()

    End Sub


    Private Sub ConvertImage(ByVal sourcepath As String)
        Dim imgori As New Bitmap(sourcepath)

        Dim Img As Image = Image.FromFile(sourcepath)
        Dim savepath As String
        savepath = ""
        Dim ch1 As Char
        ' Walks backwards from four characters before the end, assuming a dot and a three-letter
        ' extension. For "C:\a\pic.jpg" or "/a/pic.jpg" it collects "cip" and stops at the
        ' backslash or slash, giving "pic".
        For i = 4 To Len(sourcepath)

            ch1 = Mid(sourcepath, Len(sourcepath) - i, 1)

            If ch1 = "\" Or ch1 = "/" Then Exit For
            savepath = savepath & ch1
        Next
        savepath = outputfolder & "/" & StrReverse(savepath)
        Dim imgW As Integer = Img.Width
        Dim imgH As Integer = Img.Height

        ' Redraws the source into a new bitmap of the same size, so the saved file comes from a
        ' fresh bitmap rather than the decoded original.
        Dim imgbit As Bitmap = New Bitmap(imgW, imgH)
        Dim imggraphics As Graphics = Graphics.FromImage(imgbit)
        imggraphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        imggraphics.DrawImage(imgori, New Rectangle(0, 0, imgW, imgH), New Rectangle(0, 0, imgori.Width, imgori.Height), GraphicsUnit.Pixel)
        imggraphics.Dispose()
        Try

            Select Case ComboBox1.SelectedIndex

                ' PictureBox1_Click never calls this with index 0.
                Case 0
                    Exit Sub
                Case 1

                    ''' conversion to bmp
                    imgbit.Save(savepath & ".bmp", Imaging.ImageFormat.Bmp)

                Case 2

                    ''' conversion to jpeg
                    imgbit.Save(savepath & ".jpeg", Imaging.ImageFormat.Jpeg)


                    ''' conversion to gif

                Case 3


                    imgbit.Save(savepath & ".gif", Imaging.ImageFormat.Gif)

                Case 4

                    ''' conversion to ico: the imaging library has no icon encoder, so the PNG data
                    ''' is written behind an icon header with one entry
                    Dim png As New IO.MemoryStream
                    imgbit.Save(png, Imaging.ImageFormat.Png)
                    Dim ico As New IO.BinaryWriter(IO.File.Create(savepath & ".ico"))
                    ' Reserved, icon type, one image; width and height (0 for 256 and more), no palette,
                    ' reserved, one plane, 32 bits; then the data's size and its offset after these 22 bytes.
                    ico.Write(New Byte() {0, 0, 1, 0, 1, 0, If(imgW < 256, imgW, 0), If(imgH < 256, imgH, 0), 0, 0, 1, 0, 32, 0})
                    ico.Write(CInt(png.Length))
                    ico.Write(22)
                    png.WriteTo(ico.BaseStream)
                    ico.Close()

                Case 5
                    ''' conversion to png
                    imgbit.Save(savepath & ".png", Imaging.ImageFormat.Png)
                Case 6
                    'conversion to tiff
                    imgbit.Save(savepath & ".tiff", Imaging.ImageFormat.Tiff)


                Case 7

                    '''conversion to wmf: the imaging library has no metafile encoder either, so the
                    '''bitmap is written as the one StretchDIB record of a placeable metafile
                    Dim dib As New IO.MemoryStream
                    imgbit.Save(dib, Imaging.ImageFormat.Bmp)
                    Dim record As Integer = 14 + (dib.Length - 14) \ 2
                    Dim wmf As New IO.BinaryWriter(IO.File.Create(savepath & ".wmf"))
                    ' In words: the placeable header (key, no handle, bounds, 96 units an inch, reserved,
                    ' checksum), the metafile header (sizes in words), the window's extent, and StretchDIB
                    ' (copying source to destination) with the bitmap's header and bits after it.
                    For Each w As Integer In {&HCDD7, &H9AC6, 0, 0, 0, imgW, imgH, 96, 0, 0, &HCDD7 Xor &H9AC6 Xor imgW Xor imgH Xor 96,
                                              1, 9, &H300, (record + 17) And &HFFFF, (record + 17) >> 16, 0, record And &HFFFF, record >> 16, 0,
                                              5, 0, &H20C, imgH, imgW,
                                              record And &HFFFF, record >> 16, &HF43, &H20, &HCC, 0, imgH, imgW, 0, 0, imgH, imgW, 0, 0}
                        wmf.Write(CUShort(w))
                    Next
                    dib.Position = 14
                    dib.CopyTo(wmf.BaseStream)
                    ' The end record: three words long, function 0.
                    wmf.Write(3)
                    wmf.Write(CShort(0))
                    wmf.Close()


            End Select

            ' The listed extension is the lowercased format name, as each file is written.
            CheckedListBox1.Items.Add((savepath & "." & LCase(ComboBox1.Items(ComboBox1.SelectedIndex))), True)

        Catch ex As Exception

            ' Any exception from Save lands here, and the entry is added unchecked with the format
            ' name in capitals.
            CheckedListBox1.Items.Add(savepath & "." & (ComboBox1.Items(ComboBox1.SelectedIndex)), False)
        End Try

        ' Dispose The Bitmap
        imgori.Dispose()
        Img.Dispose()
        imgbit.Dispose()

    End Sub
    Private Sub setoutputfolder()

        ' Get Registry Key For SpecialFolder Names
        outputfolder = ""
        Dim RegKey As Microsoft.Win32.RegistryKey
        RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", False)
        ' "NULL" is returned when the value is absent and is checked below.
        Dim picturefolder As String = RegKey.GetValue("My Pictures", "NULL")
        RegKey.Close()

        If picturefolder = "NULL" Then
            ' Folder Does Not Exist
            MsgBox("Didn't find the path of the 'My Pictures' folder", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Folder not found")
        Else
            ' Folder Exists
            outputfolder = picturefolder & "/Wallpaperchanger/BFC/" & Now.Day.ToString("00") & Now.Month.ToString("00") & Now.Year
            FileIO.FileSystem.CreateDirectory(outputfolder)
        End If

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Needs at least one source file and a format other than NONE.
        If ListBox1.Items.Count = 0 Or ComboBox1.SelectedIndex = 0 Then Exit Sub
        CheckedListBox1.Items.Clear()
        For i = 0 To ListBox1.Items.Count - 1
            ConvertImage(ListBox1.Items(i))

        Next
        ' When CheckBox1 is ticked, the sources stay so they can be converted again to another
        ' format.
        If Not CheckBox1.Checked Then
            ListBox1.Items.Clear()
        End If
        ' Opens the output folder once the batch has finished.
        Call CheckedListBox1_Click(sender, e)
    End Sub

  

    Private Sub BatchFormatConverter_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Call formpaint()
    End Sub
    Private Sub PictureBox7_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox7.MouseHover
        Dim old As Image = PictureBox7.Image
        PictureBox7.Image = Image.FromFile(Application.StartupPath & "/pic/close_hover.png")
        If old IsNot Nothing Then old.Dispose()
    End Sub
    Private Sub PictureBox7_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox7.MouseLeave
        Dim old As Image = PictureBox7.Image
        PictureBox7.Image = Image.FromFile(Application.StartupPath & "/pic/close_normal.png")
        If old IsNot Nothing Then old.Dispose()
    End Sub
    Private Sub PictureBox7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox7.Click
        PictureBox7.Image = Image.FromFile(Application.StartupPath & "/pic/close_pressed.png")
        Me.Close()

    End Sub
    Sub formpaint()
        ' Rounded Rectangular Corners Creation

        Dim gr As New Drawing2D.GraphicsPath

        Dim arc1 As New Rectangle(0, Me.Height - 10, 10, 10)
        Dim arc2 As New Rectangle(Me.Width - 11, Me.Height - 10, 10, 10)
        gr.AddArc(0, 0, 10, 10, 180, 90)
        gr.AddArc(Me.Width - 11, 0, 10, 10, 270, 90)
        gr.AddRectangle(New Rectangle(0, 5, Me.Width, Me.Height - 10))
        gr.AddArc(arc1, -270, 90)
        gr.AddArc(arc2, 360, 90)

        ' The form has no border, so this region gives it 10-pixel rounded corners and is rebuilt
        ' on every paint.
        Dim old As Region = Me.Region
        Me.Region = New Region(gr)
        gr.Dispose()
        If old IsNot Nothing Then old.Dispose()

    End Sub

    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        If ListBox1.SelectedIndex >= 0 Then
            ListBox1.Items.Remove(ListBox1.Items(ListBox1.SelectedIndex))
        End If

    End Sub

    Private Sub CheckedListBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBox1.Click
        ' The quotes keep a folder path with spaces as one argument.
        Shell("explorer """ & outputfolder & """", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Dim AboutScreen As New about
        AboutScreen.Show()
    End Sub

    Private Sub PictureBox3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox3.MouseHover
        Dim old As Image = PictureBox3.Image
        PictureBox3.Image = loadpic("info1.png")
        If old IsNot Nothing Then old.Dispose()
    End Sub
    Private Sub PictureBox3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.MouseLeave
        Dim old As Image = PictureBox3.Image
        PictureBox3.Image = loadpic("info.png")
        If old IsNot Nothing Then old.Dispose()
    End Sub
    ' A copy of one of the program's pictures, so that its file is not held open while it is shown.
    Private Function loadpic(ByVal name As String) As Image
        Using ori As Image = Image.FromFile(Application.StartupPath & "/pic/" & name)
            Return ori.Clone
        End Using
    End Function
End Class
