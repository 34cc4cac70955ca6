''' <summary>
''' Tests a resize run from start to finish. Go fills a fresh main window's folder and four sizes,
''' clicks Go and returns the message-box texts that Click answered. FolderWithPictures supplies a
''' 400×300 JPEG, a 300×400 PNG and a text file, and SizeOf reads back the results from the Resized
''' subfolder. The last three tests start the program as a separate mono process with the /i or /c
''' switch, and AnswerUntilExit presses Return in its message box until it exits. Saved sizes live
''' in the registry key named after the product, so one test's completed run can affect another's
''' start.
''' </summary>
Public Class ResizeTests

    ''' <summary>
    ''' Text of the message box a successful run shows.
    ''' </summary>
    Private Const Complete As String = "Resizing complete"

    Private Shared Function FolderWithPictures() As String
        Dim folder = NewFolder()
        SavePicture(Path.Combine(folder, "land.jpg"), 400, 300, ImageFormat.Jpeg)
        SavePicture(Path.Combine(folder, "port.png"), 300, 400, ImageFormat.Png)
        ' A non-picture file that must not appear in Resized.
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "not a picture")
        Return folder
    End Function

    Private Shared Function Go(folder As String, portraitWidth As Integer, portraitHeight As Integer, landscapeWidth As Integer, landscapeHeight As Integer) As List(Of String)
        Using main = ShowMain()
            Find(Of TextBox)(main, "txtDirectory").Text = folder
            SetSizes(main, portraitWidth, portraitHeight, landscapeWidth, landscapeHeight)
            Return Click(main, "btnGo")
        End Using
    End Function

    <Fact>
    Public Sub GoResizesEveryPictureIntoANewResizedFolder()
        Dim folder = FolderWithPictures()
        File.WriteAllText(Path.Combine(folder, "damaged.gif"), "not a picture")
        ' A zero side follows the picture's aspect ratio. Portrait 0×200 turns 300×400 into
        ' 150×200, and landscape 200×0 turns 400×300 into 200×150. damaged.gif holds text and must
        ' be skipped, leaving completion as the only message.
        Assert.Equal({Complete}, Go(folder, 0, 200, 200, 0))
        Dim resized = Path.Combine(folder, "Resized")
        Assert.Equal({"land.jpg", "port.png"}, Directory.GetFiles(resized).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n).ToArray())
        Assert.Equal(New Size(200, 150), SizeOf(Path.Combine(resized, "land.jpg")))
        Assert.Equal(New Size(150, 200), SizeOf(Path.Combine(resized, "port.png")))
    End Sub

    <Fact>
    Public Sub BothSidesSetStretchAndASquareCountsAsLandscape()
        Dim folder = FolderWithPictures()
        SavePicture(Path.Combine(folder, "square.bmp"), 100, 100, ImageFormat.Bmp)
        ' With both sides set, each picture is stretched to exactly that size whatever its ratio.
        ' The 100×100 square takes the landscape size, 70×20.
        Go(folder, 50, 60, 70, 20)
        Dim resized = Path.Combine(folder, "Resized")
        Assert.Equal(New Size(70, 20), SizeOf(Path.Combine(resized, "land.jpg")))
        Assert.Equal(New Size(50, 60), SizeOf(Path.Combine(resized, "port.png")))
        Assert.Equal(New Size(70, 20), SizeOf(Path.Combine(resized, "square.bmp")))
    End Sub

    <Fact>
    Public Sub OutputFormatFollowsTheExtensionAndASecondRunGoesToResized1()
        Dim folder = NewFolder()
        Dim formats As New Dictionary(Of String, ImageFormat) From {
            {"a.jpg", ImageFormat.Jpeg}, {"b.bmp", ImageFormat.Bmp}, {"c.gif", ImageFormat.Gif},
            {"d.tif", ImageFormat.Tiff}, {"e.TIFF", ImageFormat.Tiff}, {"f.png", ImageFormat.Png}}
        For Each name In formats.Keys
            ' Every file is saved as PNG whatever its name. The format read back therefore shows
            ' that output is encoded by extension, including .tif and upper-case .TIFF.
            SavePicture(Path.Combine(folder, name), 40, 30, ImageFormat.Png)
        Next
        Go(folder, 20, 0, 20, 0)
        ' The first run fills Resized; the second must write to Resized1 instead of overwriting,
        ' and no Resized2 may appear.
        Go(folder, 20, 0, 20, 0)
        For Each name In formats.Keys
            Using picture = Image.FromFile(Path.Combine(folder, "Resized1", name))
                Assert.Equal(formats(name).Guid, picture.RawFormat.Guid)
            End Using
        Next
        Assert.False(Directory.Exists(Path.Combine(folder, "Resized2")))
    End Sub

    <Fact>
    Public Sub RefusalsShowTheirMessageAndWriteNothing()
        Dim folder = FolderWithPictures()
        ' Each refusal yields exactly one message. A missing folder is refused, as is a portrait
        ' or landscape pair that is all zero, and so is a non-zero side of 15.
        Assert.Equal({"The selected directory does not exist"}, Go(Path.Combine(folder, "missing"), 1500, 0, 2000, 0))
        Assert.Equal({"Both specified heights and widths cannot be zero"}, Go(folder, 0, 0, 2000, 0))
        Assert.Equal({"Both specified heights and widths cannot be zero"}, Go(folder, 1500, 0, 0, 0))
        Assert.Equal({"The height or width must be greater than 16 pixels"}, Go(folder, 1500, 0, 15, 0))
        Assert.Equal({"The height or width must be greater than 16 pixels"}, Go(folder, 0, 15, 2000, 0))
        ' No refused run may have created any subfolder.
        Assert.Empty(Directory.GetDirectories(folder))
        ' Sides of 16 are accepted, so 16 is the smallest allowed value.
        Assert.Equal({Complete}, Go(folder, 16, 0, 0, 16))
    End Sub

    <Fact>
    Public Sub SizesOfACompletedRunComeBackAtTheNextStart()
        ' Go's window is closed when Go returns, and the next frmMain must show that run's sizes
        ' again.
        Go(FolderWithPictures(), 1000, 0, 1200, 0)
        Using main = ShowMain()
            Assert.Equal(New Decimal() {1000, 0, 1200, 0}, Sizes(main))
        End Using
    End Sub

    Private Shared Function RunProgram(arguments As String) As Process
        Dim exe = GetType(frmMain).Assembly.Location
        ' Starts the built executable under mono from its own folder, with UseShellExecute off so
        ' mono is run directly.
        Return Process.Start(New ProcessStartInfo("mono", Path.GetFileName(exe) & " " & arguments) With {
            .WorkingDirectory = Path.GetDirectoryName(exe), .UseShellExecute = False})
    End Function

    <Fact>
    Public Sub SwitchIRegistersTheFolderMenuEntryAndExits()
        Dim program = RunProgram("/i")
        ' /i must register the menu entry and exit by itself, without any answer, within 60
        ' seconds.
        Assert.True(program.WaitForExit(60000))
        Dim command = Registry.ClassesRoot.OpenSubKey("Folder\shell\Resize all pictures...\command")
        ' The command quotes the executable path and passes the folder (%1) after /c, so the
        ' folder menu entry runs the program on that folder.
        Assert.Equal("""" & GetType(frmMain).Assembly.Location & """ /c ""%1""", command.GetValue(""))
    End Sub

    ''' <summary>The message box is the program's only window: answers it until the program exits.</summary>
    Private Shared Sub AnswerUntilExit(program As Process)
        ' Waits up to 60 one-second rounds. In each round the program has not exited, xdotool
        ' focuses the window titled exactly Picture Resizer and presses Return.
        For attempt = 1 To 60
            If program.WaitForExit(1000) Then Exit For
            Process.Start("xdotool", "search --name ""^Picture Resizer$"" windowfocus key Return").WaitForExit()
        Next
        Assert.True(program.HasExited)
    End Sub

    <Fact>
    Public Sub SwitchCResizesTheFolderWithTheSavedSizesAndExits()
        ' The settings key is named from the program assembly's product attribute.
        Dim product = GetType(frmMain).Assembly.GetCustomAttributes(GetType(AssemblyProductAttribute), False).Cast(Of AssemblyProductAttribute).Single().Product
        Using saved = Registry.LocalMachine.CreateSubKey("Software\" & product)
            ' Sizes are stored as strings. /c shows no main window to set them, so the expected
            ' 100×75 and 75×100 can come only from these saved values.
            saved.SetValue("PortraitWidth", "0")
            saved.SetValue("PortraitHeight", "100")
            saved.SetValue("LandscapeWidth", "100")
            saved.SetValue("LandscapeHeight", "0")
        End Using
        Dim folder = FolderWithPictures()
        AnswerUntilExit(RunProgram("/c """ & folder & """"))
        Assert.Equal(New Size(100, 75), SizeOf(Path.Combine(folder, "Resized", "land.jpg")))
        Assert.Equal(New Size(75, 100), SizeOf(Path.Combine(folder, "Resized", "port.png")))
    End Sub

    <Fact>
    Public Sub SwitchCRunsForAUserWhoMayNotWriteTheRegistry()
        ' The user nobody runs a copy of the program, with a registry in a folder only root may write.
        Dim copy = NewFolder(), folder = FolderWithPictures()
        ' Copies every file beside the assembly so the copy can run on its own.
        For Each file In Directory.GetFiles(Path.GetDirectoryName(GetType(frmMain).Assembly.Location))
            IO.File.Copy(file, Path.Combine(copy, Path.GetFileName(file)))
        Next
        Dim display = Path.Combine(copy, "Xauthority")
        ' The copied X authority file lets nobody open windows on the test's display.
        IO.File.Copy(Environment.GetEnvironmentVariable("XAUTHORITY"), display)
        ' Makes the copy and the picture folder readable and writable by all users, so nobody can
        ' write Resized there.
        Process.Start("chmod", "-R a+rwX """ & copy & """ """ & folder & """").WaitForExit()
        Dim program = Process.Start(New ProcessStartInfo("runuser", String.Format(
            "-u nobody -- env XAUTHORITY=""{0}"" MONO_REGISTRY_PATH=""{1}"" mono ""{2}"" /c ""{3}""",
            display, Path.Combine(NewFolder(), "registry"), Path.Combine(copy, "PictureResizer.exe"), folder)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        ' Reading of the output starts before the wait, so a full output pipe cannot stall the
        ' program.
        Dim output = program.StandardOutput.ReadToEndAsync()
        AnswerUntilExit(program)
        Assert.Equal({"land.jpg", "port.png"}, Directory.GetFiles(Path.Combine(folder, "Resized")).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n).ToArray())
        ' The run must not report a SecurityException on its standard output.
        Assert.DoesNotContain("SecurityException", output.Result)
    End Sub

End Class
