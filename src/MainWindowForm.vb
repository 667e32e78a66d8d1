' Runs the settings window of a per-monitor wallpaper tool that mostly stays hidden in the tray.
' It draws a scaled map of all attached monitors and lets the user pick one. It then edits that
' monitor's image list, sizing mode, background color and shuffle flag through the shared setting
' object, keyed by the monitor's device name. Load starts a separate STA thread for the drawing
' code, then arms MainTimer so the first change comes once the chosen interval since the saved
' LastUpdate has passed. Wallpaper work is only requested by raising the start_draw flag (plus
' is_update after a monitor change), never drawn here.
Imports System.Math
Imports System.IO

Public Class MainWindowForm

    ''' <summary>
    ''' Index into Screen.AllScreens. Because labels are added to ScreensPanel in the same order, it
    ''' also indexes the panel's Controls.
    ''' </summary>
    Dim selected_screen = Array.IndexOf(Screen.AllScreens, Screen.PrimaryScreen)

    ''' <summary>
    ''' Interval choices in milliseconds, indexed by IntervalCombobox.SelectedIndex: 1, 5, 15, 30
    ''' and 60 minutes, then 86,400,000 ms for one day.
    ''' </summary>
    Dim interval_preset As New List(Of Integer)({60000, 5 * 60000, 15 * 60000, 30 * 60000, 60 * 60000, 86400 * 1000})

    ''' <summary>
    ''' Let DisableUpdateButton and EnableUpdateButton re-enter themselves on the form's thread when
    ''' called from another thread.
    ''' </summary>
    Private Delegate Sub DisableUpdateButtonDelegate()
    Private Delegate Sub EnableUpdateButtonDelegate()

    ''' <summary>
    ''' Set only by the Exit menu item; until then a user close just hides the window.
    ''' </summary>
    Dim can_exit = False

    ''' <summary>
    ''' Snapshot compared by ScreenUpdateTimer_Tick to detect a change in the monitor set.
    ''' </summary>
    Dim screens_state = Screen.AllScreens.GetHashCode()

    Private Sub MainWindowForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Raises the shared exit flag for code outside this form.
        exit_flag = True
        ' Mono's NotifyIcon does not join the components container, so it is disposed here: left to
        ' its finalizer, it fails after the window system has shut down.
        NotifyIcon1.Dispose()
    End Sub

    Private Sub MainWindowForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The screen panel must exist first, because RefreshResources and every handler look up
        ' the selected label in it.
        UpdateScreens()

        ' The drawing code gets its own STA thread with a reference to this form.
        Dim draw_thread As New System.Threading.Thread(Sub() Draw.Init(Me))
        draw_thread.SetApartmentState(Threading.ApartmentState.STA)
        draw_thread.Start()

        ' Assigning SelectedIndex raises IntervalCombobox_SelectedIndexChanged, which sets a full
        ' interval; the code below then overrides it.
        IntervalCombobox.SelectedIndex = setting.Interval

        ' Assigning Checked raises AutoStartCheckBox_CheckedChanged, which writes the same startup
        ' state back.
        AutoStartCheckBox.Checked = IsStartup("Wandigo", Application.ExecutablePath)

        Dim elapsed As TimeSpan = DateTime.Now() - setting.LastUpdate

        ' Example: with index 2 (900,000 ms) and the last update 10 minutes ago, the timer is set
        ' to 300,000 ms. If it was 20 minutes ago, a change runs right away.
        If elapsed.TotalMilliseconds >= interval_preset.Item(setting.Interval) Then
            MainTimer.Interval = interval_preset.Item(setting.Interval)
            ' Called directly so an overdue change does not wait a full interval.
            MainTimer_Tick(MainTimer, EventArgs.Empty)
        Else
            MainTimer.Interval = interval_preset.Item(setting.Interval) - elapsed.TotalMilliseconds
        End If

        MainTimer.Start()

        ScreenUpdateTimer.Start()

    End Sub

    Private Sub ResourcesAddFolderButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResourcesAddFolderButton.Click

        Dim rt As DialogResult = FolderBrowserDialog1.ShowDialog()
        If rt = DialogResult.OK Then

            setting.AddImageResource(Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen).ScreenName, FolderBrowserDialog1.SelectedPath)

            RefreshResources()

        End If

    End Sub

    Private Sub UpdateScreens()
        Dim rect As Rectangle
        Dim point As Point

        ' The old panel is disposed with its labels and their fonts, so no rebuild leaves handles behind.
        For Each old_panel As Control In Me.Controls.Find("ScreensPanel", False)
            For Each old_label As Control In old_panel.Controls
                old_label.Font.Dispose()
            Next
            old_panel.Dispose()
        Next
        Me.Controls.RemoveByKey("ScreensPanel")

        Dim ScreensPanel As New Panel()
        ScreensPanel.Name = "ScreensPanel"
        ScreensPanel.Width = PanelPlaceholder.Width
        ScreensPanel.Height = PanelPlaceholder.Height
        ScreensPanel.Location = PanelPlaceholder.Location
        ScreensPanel.BorderStyle = PanelPlaceholder.BorderStyle
        ScreensPanel.BackColor = PanelPlaceholder.BackColor
        Me.Controls.Add(ScreensPanel)

        point = New Point(0, 0)

        ' Builds the virtual desktop's bounds. rect.X/Y track the smallest left/top edge, never
        ' above 0, and Width/Height track the largest right/bottom edge. point keeps the same
        ' minimum left/top edge for shifting negative coordinates.
        For Each scr As Screen In Screen.AllScreens
            point.X = Min(point.X, scr.Bounds.X)
            point.Y = Min(point.Y, scr.Bounds.Y)

            rect.X = Min(rect.X, scr.Bounds.X)
            rect.Y = Min(rect.Y, scr.Bounds.Y)
            rect.Width = Max(rect.Width, scr.Bounds.X + scr.Bounds.Width)
            rect.Height = Max(rect.Height, scr.Bounds.Y + scr.Bounds.Height)

        Next

        ' Turns edges into a size at origin 0,0. Example: a 1920x1080 monitor at 0,0 and a
        ' 1280x1024 monitor at -1280,0 give 3200x1080.
        rect = New Rectangle(0, 0, rect.Width - rect.X, rect.Height - rect.Y)

        Dim newScale As Double

        'calculate scale
        If (ScreensPanel.Width / ScreensPanel.Height > rect.Width / rect.Height) Then
            newScale = (ScreensPanel.Height - 20) / rect.Height
        Else
            newScale = (ScreensPanel.Width - 20) / rect.Width
        End If

        ' Offset in unscaled desktop units: it cancels negative edges and centers the scaled map.
        ' In the example, X = 1280 + 10/0.0875 ≈ 1394 and Y = 0 + 52.75/0.0875 ≈ 603 after
        ' rounding to Point's integers.
        point.X = Abs(point.X) + ((ScreensPanel.Width - rect.Width * newScale) / 2 / newScale)
        point.Y = Abs(point.Y) + ((ScreensPanel.Height - rect.Height * newScale) / 2 / newScale)

        Dim screen_name As String
        Dim i = 0

        ' A selected monitor that is no longer attached gives way to the primary.
        If selected_screen >= Screen.AllScreens.Length Then selected_screen = Array.IndexOf(Screen.AllScreens, Screen.PrimaryScreen)

        For Each scr As Screen In Screen.AllScreens
            Dim label As ScreenLabel = New ScreenLabel()
            label.Name = "ScreenLabel" & i
            ' Example: the left monitor lands at (-1280 + 1394) × 0.0875 ≈ 10 pixels in from the
            ' panel's left side.
            label.Location = New System.Drawing.Point((scr.Bounds.X + point.X) * newScale, (scr.Bounds.Y + point.Y) * newScale)
            label.Cursor = System.Windows.Forms.Cursors.Hand
            label.Width = scr.Bounds.Width * newScale
            label.Height = scr.Bounds.Height * newScale
            label.TextAlign = ContentAlignment.MiddleCenter
            label.Text = scr.Bounds.Width & "x" & scr.Bounds.Height
            screen_name = scr.DeviceName()

            ' Cuts the device name at the first NUL, so the settings key holds only the visible
            ' name.
            If screen_name.IndexOf(ControlChars.NullChar) >= 0 Then screen_name = screen_name.Substring(0, screen_name.IndexOf(ControlChars.NullChar))

            label.ScreenName = screen_name
            label.Index = i
            label.Font = New Drawing.Font(Font.FontFamily, 7)
            AddHandler label.Click, AddressOf ScreenLabels_Click
            ScreensPanel.Controls.Add(label)

            ' Marks and loads the remembered monitor as its label is created.
            If selected_screen = i Then
                label.Selected = True
                RefreshResources()
            End If

            i = i + 1
        Next
    End Sub

    Private Sub ScreenLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' sender is the clicked ScreenLabel, accessed late-bound.
        selected_screen = sender.Index

        ' A stale panel is rebuilt instead. UpdateScreens keeps the clicked index, or falls back
        ' to the primary if it is out of range.
        If Me.Controls.Find("ScreensPanel", True).First().Controls.Count <> Screen.AllScreens.Count Then
            UpdateScreens()
            Exit Sub
        End If

        For Each lbl In Me.Controls.Find("ScreensPanel", True).First().Controls
            lbl.Selected = False
        Next

        sender.Selected = True

        RefreshResources()

    End Sub

    Private Sub RefreshResources()

        ' Reloads every per-monitor control from the settings for the selected screen's name.
        ' Clearing the list drops the selection, so the remove button stays off until a new item
        ' is picked.
        If Not IsNothing(Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen)) Then

            ResourcesRemoveButton.Enabled = False
            ResourcesListBox.Items.Clear()

            For Each res In setting.ListImageResources(Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen).ScreenName)
                ResourcesListBox.Items.Add(res)
            Next

            Dim scr = Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen).ScreenName

            ' Sizing values 0 to 2 map to ImageSizingRadio0 to ImageSizingRadio2 by name. Checking
            ' one raises its handler, which stores the same value again.
            Dim rb = DirectCast(Me.Controls.Find("ImageSizingRadio" & setting.GetImageSizing(scr), True).First(), RadioButton)
            rb.Checked = True

            BGColorLabel.BackColor = setting.GetBGColor(scr)

            ' This also raises ShuffleCheckBox_CheckedChanged, which writes the loaded value back.
            ShuffleCheckBox.Checked = setting.GetShuffle(scr)

        End If

    End Sub

    Private Sub ResourcesAddImageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResourcesAddImageButton.Click
        Dim rt As DialogResult = OpenFileDialog1.ShowDialog()
        If rt = DialogResult.OK Then

            ' Extensions are compared in upper case, so .jpg and .JPG both pass. Other files are
            ' silently ignored.
            Select Case UCase(System.IO.Path.GetExtension(OpenFileDialog1.FileName))
                Case ".JPG", ".PNG", ".BMP"
                    setting.AddImageResource(Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen).ScreenName, OpenFileDialog1.FileName)
                    RefreshResources()
            End Select

        End If
    End Sub

    Private Sub ResourcesRemoveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResourcesRemoveButton.Click

        ' Removes by list position, which matches the order ListImageResources returned when the
        ' list was filled.
        setting.RemoveImageResource(Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen).ScreenName, ResourcesListBox.SelectedIndex)
        RefreshResources()

    End Sub

    Private Sub ResourcesListBox_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ResourcesListBox.DragDrop

        ' Files pass the same extension filter as the add button. Folders are added without
        ' checks, and paths that no longer exist are skipped.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            Dim fileList As String() = e.Data.GetData(DataFormats.FileDrop)

            For i = 0 To fileList.Length - 1 Step 1
                If File.Exists(fileList(i)) Then
                    Select Case UCase(System.IO.Path.GetExtension(fileList(i)))
                        Case ".JPG", ".PNG", ".BMP"
                            setting.AddImageResource(Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen).ScreenName, fileList(i))
                            RefreshResources()
                    End Select
                ElseIf Directory.Exists(fileList(i)) Then
                    setting.AddImageResource(Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen).ScreenName, fileList(i))
                    RefreshResources()
                End If
            Next

        End If

    End Sub

    Private Sub ResourcesListBox_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ResourcesListBox.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Without an effect set here, Windows Forms refuses the drop. Non-file data keeps the
            ' default and cannot be dropped.
            e.Effect = DragDropEffects.All
        End If

    End Sub

    Private Sub ResourcesListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResourcesListBox.SelectedIndexChanged

        If ResourcesListBox.SelectedIndex >= 0 Then ResourcesRemoveButton.Enabled = True

    End Sub

    Sub DisableUpdateButton()
        ' Safe to call from any thread: off the form's thread it marshals itself through Invoke
        ' and blocks until the UI has run it.
        If UpdateButton.InvokeRequired Then
            Dim dl As New DisableUpdateButtonDelegate(AddressOf DisableUpdateButton)
            Me.Invoke(dl)
        Else
            UpdateButton.Text = "Preparing Wallpaper"
            UpdateButton.Enabled = False
        End If
    End Sub

    Sub EnableUpdateButton()
        If UpdateButton.InvokeRequired Then
            Dim dl As New EnableUpdateButtonDelegate(AddressOf EnableUpdateButton)
            Me.Invoke(dl)
        Else
            UpdateButton.Text = "Change Wallpaper Now"
            UpdateButton.Enabled = True
        End If
    End Sub

    Private Sub MainTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainTimer.Tick

        ' Rebuilds the monitor map first, so the change uses the current screen layout.
        UpdateScreens()

        setting.LastUpdate = DateTime.Now()
        ' Restores the full interval, since Load may have shortened the first one.
        MainTimer.Interval = interval_preset.Item(setting.Interval)
        start_draw = True

    End Sub

    Private Sub UpdateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateButton.Click
        ' The button stays disabled until EnableUpdateButton is called.
        DisableUpdateButton()
        MainTimer_Tick(MainTimer, EventArgs.Empty)
    End Sub

    Private Sub ImageSizingRadio0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageSizingRadio0.CheckedChanged

        ' Each sizing handler stores its own fixed number (0, 1 or 2) for the selected screen's
        ' name.
        Dim scr = Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen).ScreenName
        setting.SetImageSizing(scr, 0)

    End Sub

    Private Sub ImageSizingRadio1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageSizingRadio1.CheckedChanged

        Dim scr = Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen).ScreenName
        setting.SetImageSizing(scr, 1)

    End Sub

    Private Sub ImageSizingRadio2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageSizingRadio2.CheckedChanged

        Dim scr = Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen).ScreenName
        setting.SetImageSizing(scr, 2)

    End Sub

    Private Sub IntervalCombobox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntervalCombobox.SelectedIndexChanged

        ' The new interval starts from this moment, not from LastUpdate.
        setting.Interval = IntervalCombobox.SelectedIndex
        MainTimer.Interval = interval_preset.Item(setting.Interval)

    End Sub

    Private Sub BGColorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BGColorButton.Click

        Dim bgcolor_dialog As New ColorDialog()

        ' The dialog starts at the current color; cancelling leaves the setting unchanged.
        bgcolor_dialog.Color = BGColorLabel.BackColor

        If bgcolor_dialog.ShowDialog() = DialogResult.OK Then
            Dim scr = Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen).ScreenName
            setting.SetBGColor(scr, bgcolor_dialog.Color)
            BGColorLabel.BackColor = bgcolor_dialog.Color
        End If

    End Sub

    Private Sub MainWindowForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A user close only hides the window, keeping the tray icon and timers alive. Exit from
        ' the menu sets can_exit first so the close goes through.
        If e.CloseReason = CloseReason.UserClosing And Not can_exit Then
            e.Cancel = True
            Me.Hide()
        End If

    End Sub

    Private Sub ConfigureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigureToolStripMenuItem.Click
        Me.Visible = True
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Visible = False
    End Sub

    Private Sub ChangeWallpaperNowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeWallpaperNowToolStripMenuItem.Click
        DisableUpdateButton()
        MainTimer_Tick(MainTimer, EventArgs.Empty)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        can_exit = True
        Close()
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.Visible = True
    End Sub

    Private Sub ScreenUpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScreenUpdateTimer.Tick
        ' Polls the monitor set. When it changes, the map is rebuilt and all wallpapers are
        ' requested again.
        Dim new_screens_state = Screen.AllScreens.GetHashCode()
        If screens_state <> new_screens_state Then
            screens_state = new_screens_state
            UpdateScreens()
            RefreshWallpapers()
        End If

    End Sub

    Private Sub AboutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutButton.Click
        Dim aboutForm As New About

        aboutForm.StartPosition = FormStartPosition.Manual

        ' Centers the dialog over this form. Example: a 400-pixel-wide form and a 300-pixel-wide
        ' dialog give an offset of 50 from the form's left edge.
        aboutForm.Location = New Point((Me.Width - aboutForm.Width) / 2 + Location.X, (Me.Height - aboutForm.Height) / 2 + Location.Y + 2)

        aboutForm.ShowDialog()
        aboutForm.Dispose()
    End Sub

    Private Sub AutoStartCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoStartCheckBox.CheckedChanged

        If AutoStartCheckBox.Checked Then
            ' Checking registers the executable path for startup; unchecking removes the entry.
            RunAtStartup("Wandigo", Application.ExecutablePath)
        Else
            RemoveFromStartup("Wandigo")
        End If

    End Sub

    Private Sub MainWindowForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Hides the window as soon as it first appears, so the program starts in the tray. The
        ' tray icon's double-click or Configure item shows it again.
        Me.Hide()
    End Sub

    Public Sub RefreshWallpapers()

        ' Marks a refresh of existing wallpapers and raises start_draw, the same flag
        ' MainTimer_Tick uses.
        is_update = True
        start_draw = True

    End Sub


    Private Sub ShuffleCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShuffleCheckBox.CheckedChanged
        ' Stores the shuffle flag under the selected screen's name.
        Dim scr = Me.Controls.Find("ScreensPanel", True).First().Controls.Item(selected_screen).ScreenName
        setting.SetShuffle(scr, ShuffleCheckBox.Checked)
    End Sub
End Class
