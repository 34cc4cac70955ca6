' Lets the user choose a folder, shows its pictures as thumbnails, and writes resized copies of
' them into a new "Resized" subfolder, picking the target size by whether each picture is
' landscape or portrait. Changing the folder text box fires TextChanged, which rebuilds the
' preview, and the Go button runs AdjustImages, which afterwards saves the four size settings to
' the registry and refreshes the preview. On load the form sets My Pictures as the folder,
' restores the sizes from HKLM, and registers a folder context-menu verb. That verb starts the
' program with /c and a folder path, which resizes that folder and ends the process.
Imports System.IO

Public Class frmMain

    ''' <summary>
    ''' Opens the folder dialog at the typed folder, or at My Pictures when the box is empty. A bad
    ''' path in the box is swallowed by the Try, so the dialog still opens.
    ''' </summary>
    Private Sub btnDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDirectory.Click

        Try
            If txtDirectory.Text = "" Then
                Directories.SelectedPath = Environment.GetFolderPath(System.Environment.SpecialFolder.MyPictures)
            Else
                Directories.SelectedPath = txtDirectory.Text
            End If
        Catch ex As Exception

        End Try
        ' Only OK changes the text, and that change rebuilds the preview through TextChanged.
        ' Cancel leaves everything as it was.
        If Directories.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDirectory.Text = Directories.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' Fires on every edit of the box, including each keystroke and the assignment in frmMain_Load,
    ''' so the preview can be rebuilt many times while a path is typed.
    ''' </summary>
    Private Sub txtDirectory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDirectory.TextChanged

        PreviewPictures()

    End Sub

    ''' <summary>
    ''' Rebuilds the thumbnail list only when cbPreview is checked. When it is unchecked, nothing is
    ''' cleared and the old items stay.
    ''' </summary>
    Public Sub PreviewPictures()

        If cbPreview.Checked = True Then

            Dim gPictureDirectory As String = txtDirectory.Text

            Dim gPicture As String
            Dim gNewImage As Image
            Dim lstItem As ListViewItem
            Dim gPictures() As String

            ' Both lists are cleared together, so the ImageIndex values set below match ImageList
            ' positions from zero. A missing folder therefore leaves an empty preview.
            lstPictures.Items.Clear()
            ImageList.Images.Clear()

            If Directory.Exists(gPictureDirectory) = False Then
                Exit Sub
            End If

            gPictures = Directory.GetFiles(gPictureDirectory)

            For Each gPicture In gPictures
                ' The extension is upper-cased, so "photo.Jpg" matches ".JPG". Only these six
                ' extensions count, so a ".jpeg" file is ignored.
                If Path.GetExtension(gPicture).ToUpper = ".JPG" _
                Or Path.GetExtension(gPicture).ToUpper = ".BMP" _
                Or Path.GetExtension(gPicture).ToUpper = ".TIF" _
                Or Path.GetExtension(gPicture).ToUpper = ".TIFF" _
                Or Path.GetExtension(gPicture).ToUpper = ".PNG" _
                Or Path.GetExtension(gPicture).ToUpper = ".GIF" Then
                    ' The image is disposed once it is added, so the file is not held open. A file
                    ' that can't be read as a picture is left out.
                    Try
                        gNewImage = Image.FromFile(gPicture, False)
                    Catch ex As Exception
                        Continue For
                    End Try
                    ImageList.Images.Add(gNewImage)
                    lstItem = New ListViewItem
                    ' The index is taken from the count right after each Add.
                    lstItem.ImageIndex = ImageList.Images.Count - 1
                    ' Name keeps the full path, while Text shows only the file name under the
                    ' thumbnail.
                    lstItem.Name = gPicture
                    lstItem.Text = Path.GetFileName(gPicture)
                    lstPictures.Items.Add(lstItem)
                    gNewImage.Dispose()
                End If
            Next

            lstPictures.Refresh()

        End If

    End Sub

    ''' <summary>
    ''' Adds a trailing directory separator unless one is already there, so a root such as C:\ does
    ''' not get two. gValue must not be empty, or Substring gets a negative start.
    ''' </summary>
    Private Function AddSlash(ByVal gValue As String) As String

        ' Compares the last character, so "C:\Pics" becomes "C:\Pics\" and "C:\Pics\" comes back
        ' unchanged.
        If gValue.Substring(gValue.Length - 1, 1) = Path.DirectorySeparatorChar Then
            Return gValue
        Else
            Return gValue & Path.DirectorySeparatorChar
        End If

    End Function

    ''' <summary>
    ''' Checks the folder and the size settings, then chooses a fresh output folder. Each picture is
    ''' resized and saved there under its original name and format, with the progress bar stepping
    ''' once per file.
    ''' </summary>
    Public Sub AdjustImages()

        Dim gdirectory As String = txtDirectory.Text

        Dim gImage As Bitmap
        Dim gPicture As String
        Dim gResizeImage As Bitmap
        Dim gPictureResize As Graphics

        Dim gPictures() As String

        Dim gInputHeight As Integer
        Dim gInputWidth As Integer

        Dim gOutputHeight As Integer
        Dim gOutputWidth As Integer

        Dim gNewDirectory As String
        Dim gIterator As Integer

        ProgressBar.Value = 0

        If Directory.Exists(gdirectory) = False Then
            MsgBox("The selected directory does not exist", MsgBoxStyle.Critical, "Picture resizer")
            Exit Sub
        End If

        ' In VB, And binds tighter than Or. This reads as landscape both zero or portrait both
        ' zero, so either orientation with no size at all is rejected.
        If iLandscapeWidth.Value = 0 And iLandscapeHeight.Value = 0 Or _
           iPortraitWidth.Value = 0 And iPortraitHeight.Value = 0 Then
            MsgBox("Both specified heights and widths cannot be zero", MsgBoxStyle.Critical, "Picture resizer")
            Exit Sub
        End If

        ' Rejects a single set dimension below 16 when the other is zero. Landscape width 10 with
        ' height 0 fails, width 10 with height 200 passes, and exactly 16 is accepted.
        If iLandscapeHeight.Value = 0 And iLandscapeWidth.Value < 16 Or _
           iPortraitWidth.Value = 0 And iPortraitHeight.Value < 16 Or _
           iLandscapeHeight.Value < 16 And iLandscapeWidth.Value = 0 Or _
           iPortraitWidth.Value < 16 And iPortraitHeight.Value = 0 Then
            MsgBox("The height or width must be greater than 16 pixels", MsgBoxStyle.Critical, "Picture resizer")
            Exit Sub
        End If

        ' Tries "Resized", then "Resized1", "Resized2" and so on until a name is free, so earlier
        ' output is never written into. If Resized and Resized1 exist, the result is Resized2.
        gNewDirectory = AddSlash(gdirectory) & "Resized"
        Do While Directory.Exists(gNewDirectory) = True
            gIterator += 1
            gNewDirectory = AddSlash(gdirectory) & "Resized" & gIterator.ToString
        Loop
        ' File names are appended directly at save time, so the path must end in a separator.
        gNewDirectory = gNewDirectory & Path.DirectorySeparatorChar

        ' GetFiles lists only the top level, so subfolders, including earlier Resized output
        ' folders, are not processed.
        gPictures = Directory.GetFiles(gdirectory)

        ' Maximum counts every file, not just pictures. Each file adds exactly one step, either at
        ' the skip below or at the end of the loop, so the bar ends full.
        ProgressBar.Maximum = gPictures.Count

        For Each gPicture In gPictures

            If Path.GetExtension(gPicture).ToUpper = ".JPG" _
            Or Path.GetExtension(gPicture).ToUpper = ".BMP" _
            Or Path.GetExtension(gPicture).ToUpper = ".TIF" _
            Or Path.GetExtension(gPicture).ToUpper = ".TIFF" _
            Or Path.GetExtension(gPicture).ToUpper = ".PNG" _
            Or Path.GetExtension(gPicture).ToUpper = ".GIF" Then

                ' A file that can't be read as a picture is skipped.
                Try
                    ' A Bitmap built from a path keeps the file open until it is disposed.
                    gImage = New Bitmap(gPicture)
                Catch ex As Exception
                    ProgressBar.Value += 1
                    Continue For
                End Try

                gInputWidth = gImage.Width
                gInputHeight = gImage.Height

                ' A square picture, with width equal to height, is treated as landscape.
                If gInputWidth >= gInputHeight Then
                    'landscape image
                    If iLandscapeWidth.Value > 0 And iLandscapeHeight.Value = 0 Then
                        'resize width and maintain aspect ratio
                        gOutputWidth = Convert.ToInt32(iLandscapeWidth.Value)
                        ' The division gives a Double and CInt rounds it. A 4000x3000 picture with
                        ' landscape width 2000 and height 0 gets 3000/4000*2000 = 1500.
                        gOutputHeight = CInt(gInputHeight / gInputWidth * iLandscapeWidth.Value)
                    End If
                    If iLandscapeHeight.Value > 0 And iLandscapeWidth.Value = 0 Then
                        'resize height and maintain aspect ratio
                        gOutputHeight = Convert.ToInt32(iLandscapeHeight.Value)
                        gOutputWidth = CInt(gInputWidth / gInputHeight * iLandscapeHeight.Value)
                    End If
                    ' With both values set, the picture is stretched to exactly that size and its
                    ' aspect ratio is not kept. The three cases in each branch exclude each other.
                    If iLandscapeHeight.Value > 0 And iLandscapeWidth.Value > 0 Then
                        gOutputWidth = Convert.ToInt32(iLandscapeWidth.Value)
                        gOutputHeight = Convert.ToInt32(iLandscapeHeight.Value)
                    End If
                Else
                    'portrait image
                    If iPortraitWidth.Value > 0 And iPortraitHeight.Value = 0 Then
                        'resize width and maintain aspect ratio
                        gOutputWidth = Convert.ToInt32(iPortraitWidth.Value)
                        ' A 3000x4000 picture with portrait width 1500 and height 0 gets
                        ' 4000/3000*1500 = 2000.
                        gOutputHeight = CInt(gInputHeight / gInputWidth * iPortraitWidth.Value)
                    End If
                    If iPortraitHeight.Value > 0 And iPortraitWidth.Value = 0 Then
                        'resize height and maintain aspect ratio
                        gOutputHeight = Convert.ToInt32(iPortraitHeight.Value)
                        gOutputWidth = CInt(gInputWidth / gInputHeight * iPortraitHeight.Value)
                    End If
                    If iPortraitHeight.Value > 0 And iPortraitWidth.Value > 0 Then
                        gOutputWidth = Convert.ToInt32(iPortraitWidth.Value)
                        gOutputHeight = Convert.ToInt32(iPortraitHeight.Value)
                    End If
                End If

                'now resize the image
                gResizeImage = New Bitmap(gOutputWidth, gOutputHeight, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
                ' The canvas is 24-bit RGB with no alpha channel, so transparency in PNG or GIF
                ' sources is not kept.
                gPictureResize = Graphics.FromImage(gResizeImage)
                gPictureResize.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
                ' Scales the whole source picture into the full output rectangle.
                gPictureResize.DrawImage(gImage, 0, 0, gOutputWidth, gOutputHeight)

                'create the output directory
                Directory.CreateDirectory(gNewDirectory)

                ' The output folder has just been created, so it only appears once at least one
                ' picture has been decoded. Disposing the source here releases its file before the
                ' copy is saved.
                gPictureResize.Dispose()
                gImage.Dispose()

                ' The format follows the source extension, so each copy keeps its type. ".TIF" and
                ' ".TIFF" both save as TIFF.
                Select Case Path.GetExtension(gPicture).ToUpper
                    Case ".JPG"
                        gResizeImage.Save(gNewDirectory & Path.GetFileName(gPicture), System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case ".GIF"
                        gResizeImage.Save(gNewDirectory & Path.GetFileName(gPicture), System.Drawing.Imaging.ImageFormat.Gif)
                    Case ".BMP"
                        gResizeImage.Save(gNewDirectory & Path.GetFileName(gPicture), System.Drawing.Imaging.ImageFormat.Bmp)
                    Case ".TIF", ".TIFF"
                        gResizeImage.Save(gNewDirectory & Path.GetFileName(gPicture), System.Drawing.Imaging.ImageFormat.Tiff)
                    Case ".PNG"
                        gResizeImage.Save(gNewDirectory & Path.GetFileName(gPicture), System.Drawing.Imaging.ImageFormat.Png)
                End Select
                gResizeImage.Dispose()

            End If


            ProgressBar.Value += 1
            ' Lets the form repaint the progress bar during the loop. It also lets other clicks be
            ' handled in the middle of a run.
            Application.DoEvents()
        Next

        MsgBox("Resizing complete", MsgBoxStyle.OkOnly, "Picture Resizer")

        ProgressBar.Value = 0
        ' The sizes are stored only after a run reaches the end.
        SaveRegistry()

        PreviewPictures()

    End Sub
    ''' <summary>
    ''' Adds a "Resize all pictures..." verb under HKCR\Folder\shell whose command runs this program
    ''' with /c and the clicked folder. CreateSubKey also opens an existing key, so repeated calls
    ''' are harmless. Any failure, such as lacking rights to write HKCR, is silently ignored.
    ''' </summary>
    Private Sub InstallContext()
        Dim regKey As Microsoft.Win32.RegistryKey

        Try
            regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Folder\shell", True)
            regKey.CreateSubKey("Resize all pictures...")
            regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Folder\shell\Resize all pictures...", True)
            regKey.CreateSubKey("command")
            regKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Folder\shell\Resize all pictures...\command", True)
            ' An empty name sets the key's default value. The quotes keep an executable path or
            ' folder path that contains spaces as one argument.
            regKey.SetValue("", ControlChars.Quote & Application.ExecutablePath & ControlChars.Quote & " /c " & ControlChars.Quote & "%1" & ControlChars.Quote)
            regKey.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Stores the four sizes as strings under HKLM\Software\&lt;ProductName&gt;. Errors are
    ''' swallowed, so without write access the settings are simply not kept.
    ''' </summary>
    Private Sub SaveRegistry()
        Dim regKey As Microsoft.Win32.RegistryKey

        'create a folder for the software in registry if one doesnt exist
        Try
            ' Makes sure the product key exists before the second block opens it for writing.
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software", True)
            regKey.CreateSubKey(Application.ProductName)
        Catch ex As Exception

        End Try

        'save information into register
        Try
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" & Application.ProductName, True)
            regKey.SetValue("PortraitWidth", iPortraitWidth.Value.ToString)
            regKey.SetValue("PortraitHeight", iPortraitHeight.Value.ToString)
            regKey.SetValue("LandscapeWidth", iLandscapeWidth.Value.ToString)
            regKey.SetValue("LandscapeHeight", iLandscapeHeight.Value.ToString)
            regKey.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads the sizes back. Missing widths default to 1500 (portrait) and 2000 (landscape), and
    ''' missing heights give Nothing, which converts to 0. If the key is absent, the first GetValue
    ''' throws, so none of the controls change.
    ''' </summary>
    Private Sub LoadRegistry()
        Dim regKey As Microsoft.Win32.RegistryKey

        Try
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\" & Application.ProductName, True)
            iPortraitWidth.Value = CType(regKey.GetValue("PortraitWidth", "1500"), Decimal)
            iPortraitHeight.Value = CType(regKey.GetValue("PortraitHeight"), Decimal)
            iLandscapeWidth.Value = CType(regKey.GetValue("LandscapeWidth", "2000"), Decimal)
            iLandscapeHeight.Value = CType(regKey.GetValue("LandscapeHeight"), Decimal)
            regKey.Close()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click

        AdjustImages()

    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click

        ' Shows the VB default instance of frmAbout.
        frmAbout.Show()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        frmHelp.Show()
    End Sub

    ''' <summary>
    ''' Setting the folder here fires TextChanged, so a preview is built before the settings are
    ''' loaded. InstallContext runs on every start.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim gOptionC As Boolean = False

        txtDirectory.Text = Environment.GetFolderPath(System.Environment.SpecialFolder.MyPictures)

        LoadRegistry()

        InstallContext()

        ' The first entry is the program path, which is skipped: it may itself begin with /c or /i.
        Dim CmdArgs() As String = Environment.GetCommandLineArgs
        ' "/c" sets a flag, and the next argument is taken as the folder, which is resized before
        ' End stops the process. For example, /c "D:\Photos" resizes D:\Photos and exits. A
        ' trailing /c with nothing after it just opens the form.
        For Each CmdLine In CmdArgs.Skip(1)
            If gOptionC Then
                txtDirectory.Text = CmdLine
                AdjustImages()
                End
            End If

            ' Only the prefix is checked, so an argument such as "/cx" also counts as /c.
            If Not CmdLine Is Nothing And CmdLine.StartsWith("/c") Then
                'resize images
                gOptionC = True
            End If

            ' "/i" writes the context-menu entry again and ends before the form is ever shown.
            If Not CmdLine Is Nothing And CmdLine.StartsWith("/i") Then
                'install context menu only
                InstallContext()
                End
            End If
        Next


    End Sub

    ''' <summary>
    ''' Checking the box rebuilds the preview, while unchecking it leaves the current thumbnails in
    ''' place.
    ''' </summary>
    Private Sub cbPreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPreview.CheckedChanged
        PreviewPictures()
    End Sub
End Class
