Imports fileio = Microsoft.VisualBasic.FileIO
Public Class Formatconverter
    Dim mypicturefolder As String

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
        ' This must run before any conversion, because it sets mypicturefolder, which every saved
        ' path starts with.
        regaccessfortemp()
        Me.BackgroundImage = Image.FromFile(Application.StartupPath & "/pic/bak1.png").Clone
        PictureBox2.Image = Image.FromFile(Application.StartupPath & "/pic/conv.png").Clone
        PictureBox3.Image = Image.FromFile(Application.StartupPath & "/pic/info.png").Clone
        ' Loads the normal close image, since the designer gives PictureBox7 none.
        PictureBox7_MouseLeave(sender, e)
        
    End Sub
    Private Sub setpics()
        Dim icopath As String
        icopath = Application.StartupPath & "/pic/BFC/"

        ' These indexes must match the order of the items added in Load, as must the cases in
        ' ImageFormat.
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

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        setpics()

    End Sub


    Private Sub ImageFormat(ByVal strr As String)
        Dim savetranslucency As Boolean = False
        Dim imgori As New Bitmap(strr)

        Dim Img As Image = Image.FromFile(strr)
        Dim savepath As String
        savepath = ""
        Dim ch1 As Char
        ch1 = ""
        ' Walks backwards from four characters before the end, assuming a dot and a three-letter
        ' extension. For "C:\a\pic.jpg" or "/a/pic.jpg" it collects "cip" and stops at the
        ' backslash or slash, giving "pic".
        For i = 4 To Len(strr)

            ch1 = Mid(strr, Len(strr) - i, 1)

            If ch1 = "\" Or ch1 = "/" Then Exit For
            savepath = savepath & ch1
        Next
        savepath = mypicturefolder & "/" & StrReverse(savepath)
        Dim imgW As Integer = Img.Width
        Dim imgH As Integer = Img.Height

        ' Redraws the source into a new bitmap of the same size, so the saved file comes from a
        ' fresh bitmap rather than the decoded original.
        Dim imgbit As Bitmap = New Bitmap(imgW, imgH)
        Dim GHD As Graphics = Graphics.FromImage(imgbit)
        GHD.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        GHD.DrawImage(imgori, New Rectangle(0, 0, imgW, imgH), New Rectangle(0, 0, imgori.Width, imgori.Height), GraphicsUnit.Pixel)
        GHD.Dispose()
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
                    imgbit.Save(savepath & ".jpg", Imaging.ImageFormat.Jpeg)


                    ''' conversion to gif

                Case 3


                    imgbit.Save(savepath & ".gif", Imaging.ImageFormat.Gif)

                Case 4

                    ''' conversion to ico
                    imgbit.Save(savepath & ".ico", Imaging.ImageFormat.Icon)

                Case 5
                    ''' conversion to png
                    imgbit.Save(savepath & ".png", Imaging.ImageFormat.Png)
                Case 6
                    'conversion to tiff
                    imgbit.Save(savepath & ".tiff", Imaging.ImageFormat.Tiff)


                Case 7

                    '''conversion to wmf
                    imgbit.Save(savepath & ".wmf", Imaging.ImageFormat.Wmf)


            End Select

            ' The listed extension is the lowercased format name, so JPEG is shown as ".jpeg"
            ' while the file is written as ".jpg".
            CheckedListBox1.Items.Add((savepath & "." & LCase(ComboBox1.Items(ComboBox1.SelectedIndex))), True)

        Catch ex As Exception

            ' Any exception from Save lands here, and the entry is added unchecked with the format
            ' name in capitals.
            CheckedListBox1.Items.Add(savepath & "." & (ComboBox1.Items(ComboBox1.SelectedIndex)), False)
        End Try

        ' Dispose The Bitmap
        imgori.Dispose()
        imgbit.Dispose()

    End Sub
    Private Sub regaccessfortemp()

        ' Get Registry Key For SpecialFolder Names
        mypicturefolder = ""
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
            mypicturefolder = picturefolder & "/Wallpaperchanger/BFC/" & Now.Day & Now.Month & Now.Year
            ' Day, month and year are joined without padding, so day 1 of month 12 and day 11 of
            ' month 2 in the same year share one folder.
            FileIO.FileSystem.CreateDirectory(mypicturefolder)
        End If

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Needs at least one source file and a format other than NONE.
        If ListBox1.Items.Count = 0 Or ComboBox1.SelectedIndex = 0 Then Exit Sub
        CheckedListBox1.Items.Clear()
        For i = 0 To ListBox1.Items.Count - 1
            ImageFormat(ListBox1.Items(i))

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
        PictureBox7.Image = Image.FromFile(Application.StartupPath & "/pic/close_hover.png")
    End Sub
    Private Sub PictureBox7_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox7.MouseLeave
        PictureBox7.Image = Image.FromFile(Application.StartupPath & "/pic/close_normal.png")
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
        Me.Region = New Region(gr)

    End Sub

    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        If ListBox1.SelectedIndex >= 0 Then
            ListBox1.Items.Remove(ListBox1.Items(ListBox1.SelectedIndex))
        End If

    End Sub

    Private Sub CheckedListBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBox1.Click
        ' The quotes keep a folder path with spaces as one argument.
        Shell("explorer """ & mypicturefolder & """", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Dim AboutScreen As New about
        AboutScreen.Show()
    End Sub

    Private Sub PictureBox3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox3.MouseHover
        PictureBox3.Image = Image.FromFile(Application.StartupPath & "/pic/info1.png").Clone
    End Sub
    Private Sub PictureBox3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.MouseLeave
        PictureBox3.Image = Image.FromFile(Application.StartupPath & "/pic/info.png").Clone
    End Sub
End Class
