''' <summary>
''' Checks Draw's wallpaper on the shared window fixture in two ways. MakeWallpaper and ImageArea
''' are called directly with made-up monitor rectangles. The other test follows the whole path from
''' the Update button through the drawing thread to the stub shell's printed line and the saved BMP.
''' Changes to the shared setting run on the window's thread through fixture.Ui, as the window's own
''' handlers do.
''' </summary>
<Collection("Window")>
Public Class DrawTests
    Private ReadOnly fixture As WindowFixture

    Public Sub New(ByVal fixture As WindowFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>
    ''' Compares by ToArgb, since Color equality also weighs the name and a pixel read back carries
    ''' none; the message names the pixel so a failure shows where.
    ''' </summary>
    Private Shared Sub AssertColor(ByVal expected As Color, ByVal wallpaper As Bitmap, ByVal x As Integer, ByVal y As Integer)
        Assert.True(expected.ToArgb = wallpaper.GetPixel(x, y).ToArgb, "pixel (" & x & ", " & y & ") is " & wallpaper.GetPixel(x, y).ToString & ", not " & expected.ToString)
    End Sub

    ''' <summary>
    ''' A 200x100 primary monitor and a 120x100 one left of it, which the tiled wallpaper shows
    ''' from x = 200 on; a 400x100 image in quadrants.
    ''' </summary>
    <SkippableFact>
    Public Sub EachSizingPutsTheImageWhereItBelongsOnEachMonitor()
        ' Settings are keyed by device name, so two real monitors are needed for two separate
        ' entries, though the rectangles below are made up.
        Skip.If(Screen.AllScreens.Length < 2, "the display has one monitor")
        Dim primary = WindowFixture.ScreenName(0), left = WindowFixture.ScreenName(1)
        Dim image = WindowFixture.MakeImage(IO.Path.Combine(WindowFixture.NewFolder(), "quadrants.png"), 400, 100)
        ' Their union is (-120, 0, 320, 100), so the wallpaper is 320x100; the primary is drawn at
        ' x = 0 and the left monitor at ((-120 Mod 320) + 320) Mod 320 = 200, which is why its
        ' checks sit between x 205 and 315.
        Dim screens As New List(Of KeyValuePair(Of String, Rectangle)) From {
            New KeyValuePair(Of String, Rectangle)(left, New Rectangle(-120, 0, 120, 100)),
            New KeyValuePair(Of String, Rectangle)(primary, New Rectangle(0, 0, 200, 100))}

        fixture.Ui(Sub()
                       WindowFixture.ListOnly(primary, image)
                       WindowFixture.ListOnly(left, image)
                       setting.SetBGColor(primary, Color.Gray)
                       setting.SetBGColor(left, Color.Purple)

                       ' Center: natural size, cut at each monitor's edges.
                       setting.SetImageSizing(primary, 0)
                       setting.SetImageSizing(left, 0)
                       ' The primary's image lands at x = (200 - 400) \ 2 = -100, so its columns
                       ' 100 to 300 show: red then green on top, blue then yellow below; the left
                       ' monitor's lands at 200 + (120 - 400) \ 2 = 60, so its columns 140 to 260
                       ' fill x 200 to 320.
                       Using wallpaper = Draw.MakeWallpaper(screens)
                           Assert.Equal(New Size(320, 100), wallpaper.Size)
                           AssertColor(Color.Red, wallpaper, 5, 5)
                           AssertColor(Color.Yellow, wallpaper, 195, 95)
                           AssertColor(Color.Red, wallpaper, 205, 5)
                           AssertColor(Color.Yellow, wallpaper, 315, 95)
                       End Using

                       ' Shrink to Fit: 200x50 on the primary, 120x30 on the left monitor, centred.
                       setting.SetImageSizing(primary, 1)
                       setting.SetImageSizing(left, 1)
                       ' The scales are Min(1, 200/400, 100/100) = 0.5 and Min(1, 120/400,
                       ' 100/100) = 0.3, giving image rows 25 to 75 on the primary and 35 to 65 on
                       ' the left monitor, with each background colour above and below.
                       Using wallpaper = Draw.MakeWallpaper(screens)
                           AssertColor(Color.Gray, wallpaper, 100, 10)
                           AssertColor(Color.Red, wallpaper, 5, 30)
                           AssertColor(Color.Yellow, wallpaper, 195, 70)
                           AssertColor(Color.Gray, wallpaper, 100, 90)
                           AssertColor(Color.Purple, wallpaper, 260, 20)
                           AssertColor(Color.Red, wallpaper, 205, 40)
                           AssertColor(Color.Yellow, wallpaper, 310, 60)
                           AssertColor(Color.Purple, wallpaper, 260, 80)
                       End Using

                       ' Stretch to Fit: the whole of each monitor.
                       setting.SetImageSizing(primary, 2)
                       setting.SetImageSizing(left, 2)
                       ' Each monitor now holds the whole image, so its corners show the four
                       ' quadrants; (315, 5) is the top right of the left monitor, hence green.
                       Using wallpaper = Draw.MakeWallpaper(screens)
                           AssertColor(Color.Red, wallpaper, 5, 5)
                           AssertColor(Color.Blue, wallpaper, 5, 95)
                           AssertColor(Color.Yellow, wallpaper, 195, 95)
                           AssertColor(Color.Red, wallpaper, 205, 5)
                           AssertColor(Color.Lime, wallpaper, 315, 5)
                           AssertColor(Color.Yellow, wallpaper, 315, 95)
                       End Using

                       ' A smaller image keeps its size under Shrink to Fit.
                       Assert.Equal(New Rectangle(80, 40, 40, 20), Draw.ImageArea(New Size(40, 20), New Rectangle(0, 0, 200, 100), 1))
                   End Sub)
        ' Waits out any wallpaper the drawing thread was asked for, so it is done with the shared
        ' setting before the next test changes it.
        fixture.Settle()
    End Sub

    <Fact>
    Public Sub ChangeWallpaperNowHandsTheShellATiledBitmapOfTheImage()
        ' Every monitor shows the image, stretched: Xvfb puts them all at (0, 0), over each other.
        Dim primary = Screen.PrimaryScreen.Bounds
        ' 40x20 is smaller than the monitors, so Stretch to Fit scales it up and each quadrant
        ' covers a quarter of every monitor.
        Dim image = WindowFixture.MakeImage(IO.Path.Combine(WindowFixture.NewFolder(), "quadrants.png"), 40, 20)
        fixture.Ui(Sub()
                       For i = 0 To Screen.AllScreens.Length - 1
                           WindowFixture.ListOnly(WindowFixture.ScreenName(i), image)
                           setting.SetImageSizing(WindowFixture.ScreenName(i), 2)
                       Next
                   End Sub)
        ' Lets any drawing that these changes started finish first, so the line read later comes
        ' from the click.
        fixture.Settle()

        ' Only output from the click is kept, so the last line is the stub shell's report of this
        ' wallpaper.
        fixture.Output.Clear()
        ' Taken before the click, to check afterwards that the panel was replaced.
        Dim panel = fixture.Ui(Function() fixture.Form.Controls.Find("ScreensPanel", True).First())
        fixture.Ui(Sub()
                       ' PerformClick does nothing unless the button can be selected, which needs
                       ' its form visible; the click turns the button off at once, and the drawing
                       ' thread turns it back on through EnableUpdateButton after applying the
                       ' wallpaper.
                       fixture.Form.Visible = True
                       fixture.Form.UpdateButton.PerformClick()
                       Assert.False(fixture.Form.UpdateButton.Enabled)
                   End Sub)
        ' WaitFor polls from the test thread, each check running on the window's thread through
        ' Ui.
        WindowFixture.WaitFor(Function() fixture.Ui(Function() fixture.Form.UpdateButton.Enabled), "the button to come back")
        fixture.Ui(Sub() fixture.Form.Visible = False)
        ' The tick rebuilt the screens panel and disposed the old one.
        Assert.True(panel.IsDisposed)

        ' RemoveEmptyEntries and Trim drop the trailing newline and any carriage return, leaving
        ' the ApplyChanges line printed last.
        Dim line = fixture.Output.ToString().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Last().Trim()
        Dim shown = Text.RegularExpressions.Regex.Match(line, "^ActiveDesktop: wallpaper (.+\.bmp) style (\d+)$")
        Assert.True(shown.Success, line)
        ' MakeWallpaper's layout counts on the tile style: the shell repeats the bitmap from the
        ' primary monitor's corner.
        Assert.Equal(_win32.WPSTYLE_TILE, CInt(shown.Groups(2).Value))
        Using wallpaper As New Bitmap(shown.Groups(1).Value)
            ' With the image stretched over the primary's rectangle at the origin, its quarter
            ' points fall in the middle of each quadrant, for example (W/4, H/4) in red.
            AssertColor(Color.Red, wallpaper, primary.Width \ 4, primary.Height \ 4)
            AssertColor(Color.Lime, wallpaper, primary.Width * 3 \ 4, primary.Height \ 4)
            AssertColor(Color.Blue, wallpaper, primary.Width \ 4, primary.Height * 3 \ 4)
            AssertColor(Color.Yellow, wallpaper, primary.Width * 3 \ 4, primary.Height * 3 \ 4)
        End Using
    End Sub
End Class
