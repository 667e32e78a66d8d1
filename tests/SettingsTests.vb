''' <summary>
''' Settings as the window uses it, on the window's thread, each test with a config folder of its own.
''' </summary>
<Collection("Window")>
Public Class SettingsTests
    Private ReadOnly fixture As WindowFixture
    ''' <summary>
    ''' Cut at the first null character, as Draw does, so it is the key the drawing thread uses for
    ''' the first monitor.
    ''' </summary>
    Private ReadOnly name As String = WindowFixture.ScreenName(0)

    Public Sub New(ByVal fixture As WindowFixture)
        Me.fixture = fixture
        ' A new Settings reads config.xml from this folder's Wandigo subfolder, as the last test
        ' shows, so each test starts with no saved settings.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", WindowFixture.NewFolder())
    End Sub

    ''' <summary>A new folder holding empty files of these names.</summary>
    Private Shared Function FolderOf(ByVal ParamArray files() As String) As String
        ' Empty files are enough: ListImages goes by extension only, and nothing here opens them.
        Dim folder = WindowFixture.NewFolder()
        For Each file In files
            IO.File.WriteAllText(IO.Path.Combine(folder, file), "")
        Next
        Return folder
    End Function

    <Fact>
    Public Sub AFileAndAFolderCycleThroughEveryImageInOrder()
        ' notes.txt is dropped by its extension, and c.BMP stays because the extension is
        ' uppercased first; the rest sort ordinally to a, b, c.
        Dim folder = FolderOf("b.jpg", "a.png", "c.BMP", "notes.txt")
        Dim lone = IO.Path.Combine(FolderOf("lone.png"), "lone.png")
        Dim a = IO.Path.Combine(folder, "a.png"), b = IO.Path.Combine(folder, "b.jpg"), c = IO.Path.Combine(folder, "c.BMP")

        fixture.Ui(Sub()
                       Dim s As New Settings()
                       ' An empty list gives an empty string rather than an error.
                       Assert.Equal("", s.GetNextImage(name))
                       s.AddImageResource(name, lone)
                       s.AddImageResource(name, folder)
                       ' The second add of the same path is dropped, so lone is listed once.
                       s.AddImageResource(name, lone)
                       Assert.Equal({lone, folder}, s.ListImageResources(name))

                       ' The images are lone, a, b, c; ImageIndex goes from -1 through 0, 1, 2, 3
                       ' and wraps to 0 and 1, leaving a as the current image.
                       Assert.Equal({lone, a, b, c, lone, a}, Enumerable.Range(0, 6).Select(Function(i) s.GetNextImage(name)))
                       Assert.Equal(a, s.GetCurrentImage(name))

                       ' Removing lone leaves a, b, c with ImageIndex still 1, so the next images
                       ' are (1 + 1) Mod 3 = 2 (c), then a, b, c.
                       s.RemoveImageResource(name, 0)
                       Assert.Equal({folder}, s.ListImageResources(name))
                       Assert.Equal({c, a, b, c}, Enumerable.Range(0, 4).Select(Function(i) s.GetNextImage(name)))
                       ' A removal that leaves the index beyond the list wraps.
                       s.RemoveImageResource(name, 0)
                       s.AddImageResource(name, lone)
                       ' ImageIndex is 2 after that, and with one image CurrentPosition gives
                       ' Max(2, 0) Mod 1 = 0, the lone file.
                       Assert.Equal(lone, s.GetCurrentImage(name))
                   End Sub)
        fixture.Settle()
    End Sub

    <Fact>
    Public Sub WhatOneSettingsSavesANewOneReadsBack()
        Dim folder = FolderOf("a.png", "b.png", "c.png")
        Dim updated = New Date(2026, 3, 4, 5, 6, 7, DateTimeKind.Local)
        fixture.Ui(Sub()
                       Dim s As New Settings()
                       s.AddImageResource(name, folder)
                       ' This path need not exist: it stays in the resource list, but ListImages
                       ' skips it, so the two calls land on a.png then b.png.
                       s.AddImageResource(name, "/pictures/one.png")
                       s.GetNextImage(name)
                       s.GetNextImage(name)
                       s.SetImageSizing(name, 2)
                       s.SetBGColor(name, Color.Teal)
                       s.SetShuffle(name, True)
                       s.Interval = 3
                       s.LastUpdate = updated
                   End Sub)

        fixture.Ui(Sub()
                       ' A second Settings built from the saved config; no save is called above,
                       ' so each change was stored as it was made, ImageIndex included.
                       Dim again As New Settings()
                       Assert.Equal({folder, "/pictures/one.png"}, again.ListImageResources(name))
                       Assert.Equal(IO.Path.Combine(folder, "b.png"), again.GetCurrentImage(name))
                       Assert.Equal(2, CInt(again.GetImageSizing(name)))
                       ' Compared by ToArgb because Teal is a named colour, and a colour rebuilt
                       ' from its ARGB value is not Equal to it.
                       Assert.Equal(Color.Teal.ToArgb, again.GetBGColor(name).ToArgb)
                       Assert.True(again.GetShuffle(name))
                       Assert.Equal(3, again.Interval)
                       Assert.Equal(updated, again.LastUpdate)
                   End Sub)
        fixture.Settle()
    End Sub

    <Fact>
    Public Sub ShuffleGivesAnotherListedImageEachTime()
        Dim folder = FolderOf("a.png", "b.png", "c.png")
        fixture.Ui(Sub()
                       Dim s As New Settings()
                       s.AddImageResource(name, folder)
                       s.SetShuffle(name, True)
                       ' ImageIndex is still -1, so the current image is the first, a.png.
                       Dim previous = s.GetCurrentImage(name)
                       For i = 1 To 30
                           ' random.Next(2) gives 0 or 1, and values at or above the current
                           ' position move up one, so the current image is never picked again;
                           ' thirty rounds give a repeat many chances to show.
                           Dim image = s.GetNextImage(name)
                           Assert.NotEqual(previous, image)
                           Assert.StartsWith(folder, image)
                           previous = image
                       Next
                   End Sub)
        fixture.Settle()
    End Sub

    <Fact>
    Public Sub AConfigNamingAMonitorThatIsNotAttachedLoads()
        Dim config = IO.Path.Combine(Environment.GetEnvironmentVariable("XDG_CONFIG_HOME"), "Wandigo")
        IO.Directory.CreateDirectory(config)
        ' DISPLAY9 names a monitor that is not attached; its entry must not stop the attached
        ' monitor's entry from loading. BGColor -65536 is &HFFFF0000, opaque red.
        IO.File.WriteAllText(IO.Path.Combine(config, "config.xml"),
            "<Settings><Global><Interval>2</Interval><LastUpdate>0</LastUpdate></Global><Screens>" &
            "<Screen><Name>\\.\DISPLAY9</Name><ImageIndex>0</ImageIndex><ImageSizing>1</ImageSizing><BGColor>-1</BGColor><Shuffle>True</Shuffle><Resources><Resource>/gone</Resource></Resources></Screen>" &
            "<Screen><Name>" & name & "</Name><ImageIndex>0</ImageIndex><ImageSizing>2</ImageSizing><BGColor>-65536</BGColor><Shuffle>False</Shuffle><Resources><Resource>/here</Resource></Resources></Screen>" &
            "</Screens></Settings>")

        fixture.Ui(Sub()
                       Dim s As New Settings()
                       ' Only the attached monitor's values are checked; /here need not exist,
                       ' because the list keeps resources as written.
                       Assert.Equal({"/here"}, s.ListImageResources(name))
                       Assert.Equal(2, CInt(s.GetImageSizing(name)))
                       Assert.Equal(Color.Red.ToArgb, s.GetBGColor(name).ToArgb)
                       Assert.Equal(2, s.Interval)
                   End Sub)
    End Sub
End Class
