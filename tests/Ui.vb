''' <summary>
''' Drives the program's windows as a user would: finds controls by name, clicks buttons and answers
''' the modal windows (message boxes, the folder dialog) that a click opens.
''' </summary>
Module Ui

    ''' <summary>
    ''' Searches every nested control. Index 0 throws when no control has the name, and CType throws
    ''' when the control is of another type.
    ''' </summary>
    Function Find(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Uses Show, not ShowDialog, so the call returns at once and the caller drives and disposes
    ''' the form.
    ''' </summary>
    Function ShowMain() As frmMain
        Dim main As New frmMain
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' Each value must lie within its NumericUpDown's Minimum and Maximum, or setting Value throws.
    ''' </summary>
    Sub SetSizes(main As Form, portraitWidth As Integer, portraitHeight As Integer, landscapeWidth As Integer, landscapeHeight As Integer)
        Find(Of NumericUpDown)(main, "iPortraitWidth").Value = portraitWidth
        Find(Of NumericUpDown)(main, "iPortraitHeight").Value = portraitHeight
        Find(Of NumericUpDown)(main, "iLandscapeWidth").Value = landscapeWidth
        Find(Of NumericUpDown)(main, "iLandscapeHeight").Value = landscapeHeight
    End Sub

    ''' <summary>
    ''' Returns the values in SetSizes' order: portrait width, portrait height, landscape width,
    ''' landscape height.
    ''' </summary>
    Function Sizes(main As Form) As Decimal()
        Return {"iPortraitWidth", "iPortraitHeight", "iLandscapeWidth", "iLandscapeHeight"}.Select(Function(n) Find(Of NumericUpDown)(main, n).Value).ToArray()
    End Function

    ''' <summary>
    ''' Clicks the named button while a timer presses the button labelled answer in each modal window
    ''' that opens; returns the texts of the message boxes so answered.
    ''' </summary>
    Function Click(form As Form, name As String, Optional answer As String = "OK") As List(Of String)
        Dim shown As New List(Of String)
        ' PerformClick blocks while a modal window runs its own message loop, and the 100 ms ticks
        ' run on that loop.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(w) w.Modal).ToList()
                                           Dim button = ButtonIn(dialog, answer)
                                           ' Skips a window whose answer button is missing or
                                           ' cannot yet take focus; a later tick tries again.
                                           If button Is Nothing OrElse Not button.CanSelect Then Continue For
                                           ' The msgbox_text field is read by reflection. Only
                                           ' forms that have it add to the list, so a folder
                                           ' dialog is answered but not recorded.
                                           Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                           If text IsNot Nothing Then shown.Add(CStr(text.GetValue(dialog)))
                                           button.PerformClick()
                                       Next
                                   End Sub
            timer.Start()
            ' Ticks continue only until the click returns and the timer is disposed.
            Find(Of Button)(form, name).PerformClick()
        End Using
        Return shown
    End Function

    ''' <summary>
    ''' Depth-first search by exact text; the first match wins.
    ''' </summary>
    Private Function ButtonIn(parent As Control, text As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text = text Then Return CType(child, Button)
            Dim inner = ButtonIn(child, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Function NewFolder() As String
        ' The GUID's N format gives 32 hex digits with no hyphens, so each call makes a new
        ' folder. Nothing here deletes it.
        Dim folder = Path.Combine(Path.GetTempPath(), "resizer-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Sub SavePicture(file As String, width As Integer, height As Integer, format As ImageFormat)
        ' The new bitmap's pixels are blank; only its size and format matter to the tests.
        Using picture As New Bitmap(width, height)
            picture.Save(file, format)
        End Using
    End Sub

    Function SizeOf(file As String) As Size
        ' Disposing the image releases the file so later steps can use it.
        Using picture = Image.FromFile(file)
            Return picture.Size
        End Using
    End Function

End Module
