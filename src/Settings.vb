' Keeps wallpaper settings for each attached monitor, plus a global interval and last-update time,
' in config.xml under the user's application data folder. The constructor creates one Screen per
' monitor and then Load fills those Screens from the file. Every setter passes the value to the
' matching Screen and then calls Save, which rewrites the whole file. Save also compares a hash
' built from all Screens and asks the main window to refresh wallpapers when that hash changes. A
' monitor name that is not in the list makes GetScreenByName rebuild the list from the current
' monitors and reload.
Imports System.Xml
Imports System.Xml.Linq

Public Class Settings
    'Shared settings defined here
    Private config_path = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) + "\Wandigo"
    Private screens As New List(Of Screen)
    ''' <summary>
    ''' Kept when there is no config file, or when loading fails before the interval is read.
    ''' </summary>
    Private interval_ As Integer = 4
    Private lastupdate_ As Date
    ''' <summary>
    ''' Starts as Nothing, which VB's string equality treats as equal to "", so the first Save only
    ''' records a baseline.
    ''' </summary>
    Private last_saved_hash As String

    Public Property Interval() As Integer
        Get
            Return Me.interval_
        End Get
        Set(ByVal value As Integer)
            Me.interval_ = value
            ' Each assignment rewrites the config file immediately.
            Save()
        End Set
    End Property

    Public Property LastUpdate() As Date
        Get
            Return Me.lastupdate_
        End Get
        Set(ByVal value As Date)
            Me.lastupdate_ = value
            Save()
        End Set
    End Property

    Sub New()
        For Each scr In System.Windows.Forms.Screen.AllScreens
            Dim devicename = scr.DeviceName
            ' DeviceName can carry a NUL and padding. Cutting at the first NUL keeps names equal
            ' to those stored under Name in the XML.
            If devicename.IndexOf(ControlChars.NullChar) >= 0 Then devicename = devicename.Substring(0, devicename.IndexOf(ControlChars.NullChar))
            screens.Add(New Screen(devicename))
        Next
        ' Load only fills Screens that already exist, so the list must be built first.
        Load()
    End Sub

    ''' <summary>
    ''' Callers use the result without a Nothing check, so screen_name must name an attached
    ''' monitor. If the name is not found, the list is rebuilt and reloaded. Because every setter
    ''' saves first, the reload restores the latest stored values, including the interval.
    ''' </summary>
    Private Function GetScreenByName(ByVal name As String)
        For Each s In screens
            If s.Name = name Then Return s
        Next

        screens.Clear()
        For Each scr In System.Windows.Forms.Screen.AllScreens
            Dim devicename = scr.DeviceName
            If devicename.IndexOf(ControlChars.NullChar) >= 0 Then devicename = devicename.Substring(0, devicename.IndexOf(ControlChars.NullChar))
            screens.Add(New Screen(devicename))
        Next
        Load()

        For Each s In screens
            If s.Name = name Then Return s
        Next

        Return Nothing
    End Function

    Public Sub AddImageResource(ByVal screen_name, ByVal path)
        GetScreenByName(screen_name).AddImageResource(path)
        Save()
    End Sub

    Public Sub RemoveImageResource(ByVal screen_name, ByVal index)
        GetScreenByName(screen_name).RemoveImageResource(index)
        Save()
    End Sub

    Public Function ListImageResources(ByVal screen_name) As List(Of String)
        Return GetScreenByName(screen_name).ListImageResources()
    End Function

    ''' <summary>
    ''' Save runs after the fetch so that whatever ImageIndex the Screen holds afterwards is
    ''' persisted, even though this reads like a getter.
    ''' </summary>
    Public Function GetNextImage(ByVal screen_name) As String
        Dim img = GetScreenByName(screen_name).GetNextImage
        Save()
        Return img
    End Function

    Public Function GetCurrentImage(ByVal screen_name) As String
        Return GetScreenByName(screen_name).GetCurrentImage
    End Function

    Public Sub SetImageSizing(ByVal screen_name, ByVal image_sizing_mode)
        GetScreenByName(screen_name).ImageSizing = image_sizing_mode
        Save()
    End Sub

    Public Function GetImageSizing(ByVal screen_name)
        Return GetScreenByName(screen_name).ImageSizing
    End Function

    Public Sub SetBGColor(ByVal screen_name, ByVal color)
        GetScreenByName(screen_name).BGColor = color
        Save()
    End Sub

    Public Function GetBGColor(ByVal screen_name)
        Return GetScreenByName(screen_name).BGColor
    End Function

    Public Sub SetShuffle(ByVal screen_name, ByVal shuffle)
        GetScreenByName(screen_name).Shuffle = shuffle
        Save()
    End Sub

    Public Function GetShuffle(ByVal screen_name)
        Return GetScreenByName(screen_name).Shuffle
    End Function

    Private Sub Save()

        Dim settings As XmlWriterSettings = New XmlWriterSettings()
        settings.Indent = True

        If Not IO.Directory.Exists(Me.config_path) Then
            IO.Directory.CreateDirectory(Me.config_path)
        End If
        'xmlwriter and xmlreader should be used for frequently changed settings
        Using Writer As XmlWriter = XmlWriter.Create(Me.config_path & "\config.xml", settings)
            ' XmlWriter.Create overwrites any existing file, so the written document is a full
            ' snapshot of Interval, LastUpdate and every Screen.
            Writer.WriteStartDocument()
            Writer.WriteStartElement("Settings")
            Writer.WriteStartElement("Global")
            Writer.WriteElementString("Interval", Me.Interval)
            ' ToBinary encodes the Date as a 64-bit integer that Load turns back with
            ' Date.FromBinary.
            Writer.WriteElementString("LastUpdate", Me.LastUpdate.ToBinary)
            Writer.WriteEndElement()

            Writer.WriteStartElement("Screens")
            For Each screen In Me.screens
                Writer.WriteStartElement("Screen")
                Writer.WriteElementString("Name", screen.Name)
                Writer.WriteElementString("ImageIndex", screen.ImageIndex)
                Writer.WriteElementString("ImageSizing", screen.ImageSizing)
                ' Color is stored as a single ARGB integer, which Load passes back to
                ' Color.FromArgb.
                Writer.WriteElementString("BGColor", screen.BGColor.ToArgb.ToString)
                Writer.WriteElementString("Shuffle", screen.Shuffle.ToString)
                Writer.WriteStartElement("Resources")
                For Each item In screen.ListImageResources
                    Writer.WriteElementString("Resource", item)
                Next
                Writer.WriteEndElement()
                Writer.WriteEndElement()
            Next
            Writer.WriteEndElement()
            Writer.WriteEndElement()
            Writer.WriteEndDocument()
        End Using

        'Lame hash to test for change
        Dim hash As String = ""
        ' Only Screen hashes go into this value. Changing Interval or LastUpdate rewrites the file
        ' but never triggers a wallpaper refresh.
        For Each screen In Me.screens
            hash = hash & screen.GetHash
        Next
        If hash <> last_saved_hash Then
            ' With no baseline yet, the current state is recorded without a refresh. A later Save
            ' with a different hash does refresh.
            If last_saved_hash = "" Then
                last_saved_hash = hash
                Exit Sub
            End If
            last_saved_hash = hash
            MainWindowForm.RefreshWallpapers()
        End If

    End Sub

    Private Sub Load()
        Dim ns As XNamespace = XNamespace.Get("")
        Dim screens_name As XName = ns.GetName("Screens")
        Dim screen_name_name As XName = ns.GetName("Name")
        Dim resources_name As XName = ns.GetName("Resources")
        Dim image_index_name As XName = ns.GetName("ImageIndex")
        Dim image_sizing_name As XName = ns.GetName("ImageSizing")
        Dim global_name As XName = ns.GetName("Global")
        Dim interval_name As XName = ns.GetName("Interval")
        Dim lastupdate_name As XName = ns.GetName("LastUpdate")
        Dim bgcolor_name As XName = ns.GetName("BGColor")
        Dim shuffle_name As XName = ns.GetName("Shuffle")

        ' Load runs only on a freshly built Screen list, so resources from the file are added to
        ' Screens that have not received them from an earlier load.
        If IO.File.Exists(Me.config_path & "\config.xml") Then
            Try
                Dim root As XElement = XDocument.Load(Me.config_path & "\config.xml").Root
                For Each bag In root.Elements(screens_name).Descendants("Screen")
                    Dim screenstring As String = bag.Elements(screen_name_name).Value
                    ' A monitor that is no longer attached is skipped: asking GetScreenByName for it
                    ' would rebuild the list and call Load again, without end.
                    If Not screens.Exists(Function(s) s.Name = screenstring) Then Continue For
                    For Each e In bag.Elements(resources_name).Descendants("Resource")
                        GetScreenByName(screenstring).AddImageResource(e.Value)
                    Next
                    ' Element values are strings and are converted late-bound to the property
                    ' types. A missing element yields Nothing.
                    GetScreenByName(screenstring).ImageIndex = bag.Elements(image_index_name).Value
                    GetScreenByName(screenstring).ImageSizing = bag.Elements(image_sizing_name).Value
                    GetScreenByName(screenstring).BGColor = Color.FromArgb(bag.Elements(bgcolor_name).Value)
                    GetScreenByName(screenstring).Shuffle = Boolean.Parse(bag.Elements(shuffle_name).Value)
                Next
                ' A missing Interval element gives Nothing, and Integer.Parse then throws, which
                ' is handled by the Catch below.
                interval_ = Integer.Parse(root.Elements(global_name).Elements(interval_name).Value)
                ' Values outside 0 to 9999 become 0. For example, 12000 is stored in memory as 0.
                If Not IsNumeric(interval_) Or interval_ < 0 Or interval_ > 9999 Then interval_ = 0
                lastupdate_ = Date.FromBinary(root.Elements(global_name).Elements(lastupdate_name).Value)
            Catch ex As Exception
                ' Values read before the failure stay as loaded, and the rest keep their earlier
                ' values. The file itself is not rewritten until the next Save.
                MsgBox("Config file is corrupted. Reverting back to defaults.")
            End Try
        End If
    End Sub

End Class
