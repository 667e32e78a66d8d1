Partial Class Settings

    ''' <summary>
    ''' One monitor's settings, keyed by its device name: the list of image files and folders, the
    ''' position in that list, image sizing, background colour and shuffle.
    ''' </summary>
    Public Class Screen
        Private resources As New List(Of ImageResource)
        Private random As New Random()

        Private name_ As String
        Public ReadOnly Property Name As String
            Get
                Return name_
            End Get
        End Property

        ''' <summary>
        ''' Position of the current image among those of the list. It starts before the first, so
        ''' that the first change shows the first image.
        ''' </summary>
        Public Property ImageIndex As Integer = -1

        ''' <summary>
        ''' 0 Center, 1 Shrink to Fit, 2 Stretch to Fit, as the numbers of the ImageSizingRadio
        ''' buttons.
        ''' </summary>
        Public Property ImageSizing As Integer = 0
        Public Property BGColor As Color = Color.Black
        Public Property Shuffle As Boolean = False

        Public Sub New(ByVal name As String)
            name_ = name
        End Sub

        ''' <summary>
        ''' A path that is already listed is not added again.
        ''' </summary>
        Public Sub AddImageResource(ByVal path As String)
            Dim resource As New ImageResource(path)
            If Not resources.Contains(resource) Then resources.Add(resource)
        End Sub

        Public Sub RemoveImageResource(ByVal index As Integer)
            resources.RemoveAt(index)
        End Sub

        Public Function ListImageResources() As List(Of String)
            Return resources.Select(Function(r) r.Path).ToList()
        End Function

        ''' <summary>
        ''' The images of the list in order: a folder stands for its .jpg, .png and .bmp files,
        ''' sorted by name.
        ''' </summary>
        Private Function ListImages() As List(Of String)
            Dim images As New List(Of String)
            For Each resource In resources
                If IO.Directory.Exists(resource.Path) Then
                    images.AddRange(IO.Directory.GetFiles(resource.Path).Where(Function(f) {".JPG", ".PNG", ".BMP"}.Contains(UCase(IO.Path.GetExtension(f)))).OrderBy(Function(f) f, StringComparer.Ordinal))
                ElseIf IO.File.Exists(resource.Path) Then
                    images.Add(resource.Path)
                End If
            Next
            Return images
        End Function

        ''' <summary>
        ''' Moves to the next image, or with Shuffle to a random other one, and returns its path.
        ''' Returns an empty string when the list holds no image.
        ''' </summary>
        Public Function GetNextImage() As String
            Dim images = ListImages()
            If images.Count = 0 Then Return ""
            If Shuffle And images.Count > 1 Then
                Dim other = random.Next(images.Count - 1)
                If other >= CurrentPosition(images.Count) Then other += 1
                ImageIndex = other
            Else
                ImageIndex = (Math.Max(ImageIndex, -1) + 1) Mod images.Count
            End If
            Return images(ImageIndex)
        End Function

        ''' <summary>
        ''' The image at ImageIndex, without moving it.
        ''' </summary>
        Public Function GetCurrentImage() As String
            Dim images = ListImages()
            If images.Count = 0 Then Return ""
            Return images(CurrentPosition(images.Count))
        End Function

        ''' <summary>
        ''' Where ImageIndex points among this many images: the first before any change, wrapped
        ''' when a removal left it beyond the list.
        ''' </summary>
        Private Function CurrentPosition(ByVal count As Integer) As Integer
            Return Math.Max(ImageIndex, 0) Mod count
        End Function

        ''' <summary>
        ''' What the wallpaper is redrawn for. ImageIndex is left out: GetNextImage saves from the
        ''' drawing thread, which must not refresh the wallpapers.
        ''' </summary>
        Public Function GetHash() As String
            Return String.Join("|", ListImageResources()) & "|" & ImageSizing & "|" & BGColor.ToArgb
        End Function
    End Class

End Class
