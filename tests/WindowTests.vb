''' <summary>
''' Tests for the main window's monitor list and its start-at-logon helpers, which share one
''' WindowFixture through the "Window" collection. Because the tests share the fixture, xUnit runs
''' them one after another. Form reads and changes go through fixture.Ui. Labels and ClickLabel read
''' and drive the ScreenLabel controls, and each test checks selection, the settings shown, or
''' startup state.
''' </summary>
<Collection("Window")>
Public Class WindowTests
    Private ReadOnly fixture As WindowFixture

    Public Sub New(ByVal fixture As WindowFixture)
        Me.fixture = fixture
    End Sub

    ''' <summary>
    ''' Find with True also searches nested controls. First throws if no ScreensPanel exists, and
    ''' Cast throws if any child is not a ScreenLabel.
    ''' </summary>
    Private Function Labels() As List(Of ScreenLabel)
        Return fixture.Ui(Function() fixture.Form.Controls.Find("ScreensPanel", True).First().Controls.Cast(Of ScreenLabel).ToList())
    End Function

    Private Sub ClickLabel(ByVal index As Integer)
        Dim label = Labels()(index)
        ' OnClick is protected on Control, so it is called by reflection. This raises Click as a
        ' real mouse click would.
        fixture.Ui(Sub() GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(label, {EventArgs.Empty}))
    End Sub

    <Fact>
    Public Sub StartLaysOutOneLabelPerMonitorWithThePrimarySelected()
        ' Labels are expected in AllScreens order, so the label at the primary's index should be
        ' the only one selected.
        Dim primary = Array.IndexOf(Screen.AllScreens, Screen.PrimaryScreen)
        Dim found = Labels()
        Assert.Equal(Screen.AllScreens.Length, found.Count)
        For i = 0 To found.Count - 1
            Assert.Equal(WindowFixture.ScreenName(i), found(i).ScreenName)
            Assert.Equal(i = primary, found(i).Selected)
        Next
    End Sub

    <SkippableFact>
    Public Sub ClickingAMonitorSelectsItAloneAndShowsItsSettings()
        Skip.If(Screen.AllScreens.Length < 2, "the display has one monitor")
        Dim first = WindowFixture.ScreenName(0), second = WindowFixture.ScreenName(1)
        ' Each setting differs between the two monitors, so showing the wrong monitor's values
        ' makes an assertion fail.
        fixture.Ui(Sub()
                       fixture.Form.Visible = True
                       setting.SetImageSizing(first, 1)
                       setting.SetBGColor(first, Color.Navy)
                       WindowFixture.ListOnly(second, "/pictures/second")
                       setting.SetImageSizing(second, 2)
                       setting.SetBGColor(second, Color.Olive)
                       setting.SetShuffle(second, True)
                   End Sub)
        ClickLabel(1)

        ' Only the first two labels are compared, because the test set up just those monitors.
        Assert.Equal({False, True}, Labels().Select(Function(l) l.Selected).Take(2).ToArray())
        fixture.Ui(Sub()
                       Assert.Equal({"/pictures/second"}, fixture.Form.ResourcesListBox.Items.Cast(Of String).ToArray())
                       Assert.True(fixture.Form.ImageSizingRadio2.Checked)
                       Assert.Equal(Color.Olive.ToArgb, fixture.Form.BGColorLabel.BackColor.ToArgb)
                       Assert.True(fixture.Form.ShuffleCheckBox.Checked)
                       ' Showing the second monitor's settings wrote none of them over the first's.
                       Assert.Equal(1, CInt(setting.GetImageSizing(first)))
                       Assert.Equal(2, CInt(setting.GetImageSizing(second)))
                       Assert.Equal(Color.Navy.ToArgb, setting.GetBGColor(first).ToArgb)
                       fixture.Form.Visible = False
                   End Sub)

        ' A rebuild that finds the selected monitor gone (unplugged) selects the primary again.
        fixture.Ui(Sub()
                       ' AllScreens.Length is one past the last index. With two monitors it stores
                       ' 2, a monitor that no longer exists.
                       GetType(MainWindowForm).GetField("selected_screen", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(fixture.Form, Screen.AllScreens.Length)
                       GetType(MainWindowForm).GetMethod("UpdateScreens", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(fixture.Form, Nothing)
                   End Sub)
        Dim primary = Array.IndexOf(Screen.AllScreens, Screen.PrimaryScreen)
        Assert.Equal(Enumerable.Range(0, Screen.AllScreens.Length).Select(Function(i) i = primary), Labels().Select(Function(l) l.Selected))
        fixture.Settle()
    End Sub

    <Fact>
    Public Sub StartAtLogonKeepsTheProgramsPathUnderTheRunKey()
        ' Removing the entry first keeps the test independent of any entry left by an earlier run.
        RemoveFromStartup("Wandigo")
        Assert.False(IsStartup("Wandigo", "/opt/wandigo/Wandigo.exe"))
        RunAtStartup("Wandigo", "/opt/wandigo/Wandigo.exe")
        Assert.True(IsStartup("Wandigo", "/opt/wandigo/Wandigo.exe"))
        ' IsStartup also compares the stored path, so the same name with another path counts as
        ' not registered.
        Assert.False(IsStartup("Wandigo", "/elsewhere/Wandigo.exe"))
        RemoveFromStartup("Wandigo")
        Assert.False(IsStartup("Wandigo", "/opt/wandigo/Wandigo.exe"))
    End Sub
End Class
