<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's main window, its default instance, on a UI thread of its own for all tests,
''' as the program does: Settings.Save reaches it as MainWindowForm, and the drawing thread that
''' its Load starts hands the button back to it. Console output (the shell stand-in's) is kept.
''' </summary>
Public Class WindowFixture
    Implements IDisposable

    Public Form As MainWindowForm
    Public ReadOnly Output As New Text.StringBuilder()

    Public Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", NewFolder())
        Console.SetOut(TextWriter.Synchronized(New StringWriter(Output)))
        Dim ready As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 Form = Wandigo.My.MyProject.Forms.MainWindowForm
                                 AddHandler Form.Shown, Sub() ready.Set()
                                 Form.Show()
                                 Application.Run()
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Assert.True(ready.WaitOne(30000), "the window did not show")
    End Sub

    ''' <summary>Runs on the window's thread, as the window's own handlers do.</summary>
    Public Function Ui(Of T)(ByVal work As Func(Of T)) As T
        Dim result = Form.BeginInvoke(work)
        Assert.True(result.AsyncWaitHandle.WaitOne(30000), "the window's thread did not answer")
        Return Form.EndInvoke(result)
    End Function

    Public Sub Ui(ByVal work As Action)
        Ui(Function()
               work()
               Return True
           End Function)
    End Sub

    Public Shared Sub WaitFor(ByVal condition As Func(Of Boolean), ByVal what As String)
        Dim limit = DateTime.Now.AddSeconds(30)
        While Not condition()
            Assert.True(DateTime.Now < limit, "timed out waiting for " & what)
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>Waits until no wallpaper is asked for or being made.</summary>
    Public Sub Settle()
        WaitFor(Function() Not Draw.start_draw, "the drawing thread")
        Thread.Sleep(1500)
    End Sub

    Public Shared Function NewFolder() As String
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "wandigo-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(path)
        Return path
    End Function

    ''' <summary>An image in four quadrants: red, green over blue, yellow.</summary>
    Public Shared Function MakeImage(ByVal path As String, ByVal width As Integer, ByVal height As Integer) As String
        Using img As New Bitmap(width, height), g = Graphics.FromImage(img)
            g.FillRectangle(Brushes.Red, 0, 0, width \ 2, height \ 2)
            g.FillRectangle(Brushes.Lime, width \ 2, 0, width - width \ 2, height \ 2)
            g.FillRectangle(Brushes.Blue, 0, height \ 2, width \ 2, height - height \ 2)
            g.FillRectangle(Brushes.Yellow, width \ 2, height \ 2, width - width \ 2, height - height \ 2)
            img.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    ''' <summary>Leaves one image resource, this one, in the monitor's list.</summary>
    Public Shared Sub ListOnly(ByVal name As String, ByVal path As String)
        For Each listed In setting.ListImageResources(name)
            setting.RemoveImageResource(name, 0)
        Next
        setting.AddImageResource(name, path)
    End Sub

    Public Shared Function ScreenName(ByVal index As Integer) As String
        Return Screen.AllScreens(index).DeviceName.Split(ControlChars.NullChar)(0)
    End Function

    ''' <summary>
    ''' Ends the drawing thread; the tray icon goes as at the program's Exit, and the window's
    ''' thread goes on answering until the process ends.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui(Sub() Form.NotifyIcon1.Dispose())
        Draw.exit_flag = True
    End Sub
End Class

<CollectionDefinition("Window")>
Public Class WindowCollection
    Implements ICollectionFixture(Of WindowFixture)
End Class
