''' <summary>
''' Makes the wallpaper on its own thread and holds the state that MainWindowForm shares with it.
''' </summary>
Module Draw
    Public setting As New Settings()
    ''' <summary>Raised to ask for a new wallpaper.</summary>
    Public start_draw As Boolean = False
    ''' <summary>A settings change: redraw the current images instead of moving to the next.</summary>
    Public is_update As Boolean = False
    ''' <summary>Set when the window closes, which ends the drawing thread.</summary>
    Public exit_flag As Boolean = False

    Sub Init(ByVal form As MainWindowForm)
        Do Until exit_flag
            If start_draw Then
                start_draw = False
                Dim screens As New List(Of KeyValuePair(Of String, Rectangle))
                For Each scr In Screen.AllScreens
                    Dim devicename = scr.DeviceName
                    If devicename.IndexOf(ControlChars.NullChar) >= 0 Then devicename = devicename.Substring(0, devicename.IndexOf(ControlChars.NullChar))
                    screens.Add(New KeyValuePair(Of String, Rectangle)(devicename, scr.Bounds))
                Next
                Using wallpaper = MakeWallpaper(screens)
                    ApplyWallpaper(wallpaper)
                End Using
                is_update = False
                form.EnableUpdateButton()
            End If
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    ''' <summary>
    ''' One bitmap over the bounding box of the monitors. The shell tiles it from the primary
    ''' monitor's top-left corner, so a monitor at (x, y) is drawn at (x mod W, y mod H).
    ''' </summary>
    Function MakeWallpaper(ByVal screens As List(Of KeyValuePair(Of String, Rectangle))) As Bitmap
        Dim box = screens(0).Value
        For Each scr In screens
            box = Rectangle.Union(box, scr.Value)
        Next

        Dim wallpaper As New Bitmap(box.Width, box.Height)
        Using g = Graphics.FromImage(wallpaper)
            For Each scr In screens
                Dim area As New Rectangle(((scr.Value.X Mod box.Width) + box.Width) Mod box.Width, ((scr.Value.Y Mod box.Height) + box.Height) Mod box.Height, scr.Value.Width, scr.Value.Height)
                g.SetClip(area)
                Using brush As New SolidBrush(setting.GetBGColor(scr.Key))
                    g.FillRectangle(brush, area)
                End Using

                Dim path As String = If(is_update, setting.GetCurrentImage(scr.Key), setting.GetNextImage(scr.Key))
                If path <> "" Then
                    ' Disposing the image releases the file, which Image.FromFile keeps open.
                    Using img = Image.FromFile(path)
                        g.DrawImage(img, ImageArea(img.Size, area, setting.GetImageSizing(scr.Key)))
                    End Using
                End If
            Next
        End Using
        Return wallpaper
    End Function

    ''' <summary>
    ''' Where an image of the given size goes on a monitor: 0 Center at its natural size, 1 Shrink
    ''' to Fit keeping its proportions, 2 Stretch to Fit the whole monitor.
    ''' </summary>
    Function ImageArea(ByVal size As Size, ByVal area As Rectangle, ByVal sizing As Integer) As Rectangle
        If sizing = 2 Then Return area
        If sizing = 1 Then
            Dim scale = Math.Min(1, Math.Min(area.Width / size.Width, area.Height / size.Height))
            size = New Size(size.Width * scale, size.Height * scale)
        End If
        Return New Rectangle(area.X + (area.Width - size.Width) \ 2, area.Y + (area.Height - size.Height) \ 2, size.Width, size.Height)
    End Function

    ''' <summary>
    ''' Saves the wallpaper as a BMP file and hands it to the shell, tiled.
    ''' </summary>
    Sub ApplyWallpaper(ByVal wallpaper As Bitmap)
        Dim path = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wandigo", "wallpaper.bmp")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        wallpaper.Save(path, Imaging.ImageFormat.Bmp)

        Dim desktop As IActiveDesktop = New ActiveDesktop()
        desktop.SetWallpaper(path, 0)
        Dim options As New _win32._tagWALLPAPEROPT
        options.dwSize = Runtime.InteropServices.Marshal.SizeOf(options)
        options.dwStyle = _win32.WPSTYLE_TILE
        desktop.SetWallpaperOptions(options, 0)
        desktop.ApplyChanges(_win32.AD_APPLY_ALL Or _win32.AD_APPLY_FORCE)
    End Sub
End Module
