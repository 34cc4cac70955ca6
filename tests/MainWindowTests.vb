''' <summary>
''' Checks the main window through the Ui helpers. Each test opens a frmMain with ShowMain, drives
''' its controls by name and inspects the result; the first test instead starts the program through
''' its assembly entry point. Pictures are written with SavePicture into fresh folders from
''' NewFolder, so tests share no files. Modal windows such as the folder dialog are answered by
''' Click's timer. The about and help windows stay open after their click, so the test finds them in
''' Application.OpenForms and closes them itself.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub StartShowsTheMainWindowThroughMyApplication()
        ' Removes any saved settings key so the start shows the default sizes asserted below; the
        ' False argument means a missing key raises no error.
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\" & Application.ProductName, False)
        Dim title As String = Nothing, folder As String = Nothing, image As Image = Nothing, sizes As Decimal() = Nothing
        ' Invoke blocks in the program's message loop until its main window closes, so the reading
        ' has to happen in timer ticks on that loop. Each 200 ms tick waits until a frmMain is
        ' visible, then records its values and closes it, which ends the run.
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       Dim main = Application.OpenForms.OfType(Of frmMain).FirstOrDefault()
                                       If main Is Nothing OrElse Not main.Visible Then Return
                                       timer.Stop()
                                       title = main.Text
                                       folder = Find(Of TextBox)(main, "txtDirectory").Text
                                       image = Find(Of Button)(main, "btnDirectory").Image
                                       sizes = Ui.Sizes(main)
                                       main.Close()
                                   End Sub
            timer.Start()
            ' The empty string array means the program starts with no command-line switches.
            GetType(frmMain).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
        End Using
        Assert.Equal("Picture Resizer v2.0", title)
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.MyPictures), folder)
        Assert.NotNull(image)
        Assert.Equal(New Decimal() {1500, 0, 2000, 0}, sizes)
    End Sub

    <Fact>
    Public Sub FolderButtonOpensTheDialogAtPicturesAndOkTakesTheFolder()
        Dim pictures = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        Directory.CreateDirectory(pictures)
        Dim other = NewFolder()
        Using main = ShowMain()
            Dim box = Find(Of TextBox)(main, "txtDirectory")
            box.Text = other
            ' Cancel must leave the text box as it was. OK on an empty box must take the dialog's
            ' starting folder, which is expected to be My Pictures, created above so it exists.
            Click(main, "btnDirectory", "Cancel")
            Assert.Equal(other, box.Text)
            box.Text = ""
            Click(main, "btnDirectory", "OK")
            Assert.Equal(pictures, box.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewListsOnlyPicturesOfAnyCaseWithThumbnails()
        Dim folder = NewFolder()
        SavePicture(Path.Combine(folder, "a.jpg"), 40, 30, ImageFormat.Jpeg)
        SavePicture(Path.Combine(folder, "b.PNG"), 30, 40, ImageFormat.Png)
        File.WriteAllText(Path.Combine(folder, "c.txt"), "not a picture")
        ' d.jpg has a picture extension but holds text, and b.PNG has an upper-case extension. The
        ' expected list keeps b.PNG and drops d.jpg, so the preview must skip files that fail to
        ' load, not just filter by extension.
        File.WriteAllText(Path.Combine(folder, "d.jpg"), "not a picture")
        Using main = ShowMain()
            Find(Of TextBox)(main, "txtDirectory").Text = folder
            Find(Of CheckBox)(main, "cbPreview").Checked = True
            Dim list = Find(Of ListView)(main, "lstPictures")
            Assert.Equal({"a.jpg", "b.PNG"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
            For Each item As ListViewItem In list.Items
                ' Each listed item's ImageIndex must point at a thumbnail in the list's
                ' LargeImageList.
                Assert.NotNull(list.LargeImageList.Images(item.ImageIndex))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub PreviewRelistsWhenTheFolderIsEditedAndEmptiesForAMissingFolder()
        Dim first = NewFolder(), second = NewFolder()
        SavePicture(Path.Combine(first, "a.bmp"), 20, 20, ImageFormat.Bmp)
        SavePicture(Path.Combine(second, "b.gif"), 20, 20, ImageFormat.Gif)
        SavePicture(Path.Combine(second, "c.tiff"), 20, 20, ImageFormat.Tiff)
        Using main = ShowMain()
            Dim box = Find(Of TextBox)(main, "txtDirectory")
            Dim list = Find(Of ListView)(main, "lstPictures")
            box.Text = first
            Find(Of CheckBox)(main, "cbPreview").Checked = True
            Assert.Equal(1, list.Items.Count)
            ' Changing only the text, with the check box still ticked, must relist the pictures. A
            ' path that does not exist must empty the list.
            box.Text = second
            Assert.Equal({"b.gif", "c.tiff"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
            box.Text = Path.Combine(second, "missing")
            Assert.Empty(list.Items)
        End Using
    End Sub

    <Fact>
    Public Sub AboutButtonOpensTheAboutWindow()
        Using main = ShowMain()
            Click(main, "btnAbout")
            ' Single fails if the click opened no about window or more than one.
            Dim about = Application.OpenForms.OfType(Of frmAbout).Single()
            Assert.True(about.Visible)
            Assert.Contains("Picture Resizer v2.0", Find(Of Label)(about, "lblAbout").Text)
            about.Close()
        End Using
    End Sub

    <Fact>
    Public Sub HelpButtonOpensTheHelpWindow()
        Using main = ShowMain()
            Click(main, "btnHelp")
            Dim help = Application.OpenForms.OfType(Of frmHelp).Single()
            Assert.True(help.Visible)
            Assert.Contains("Resized folder", Find(Of TextBox)(help, "txtHelp").Text)
            help.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExitButtonClosesTheProgram()
        ' There is no Using here because the exit button is expected to close, and so dispose, the
        ' form.
        Dim main = ShowMain()
        Click(main, "btnExit")
        Assert.True(main.IsDisposed)
    End Sub

End Class
