''' <summary>
''' The shell's ActiveDesktop COM class, which implements IActiveDesktop.
''' </summary>
<Runtime.InteropServices.ComImport(), Runtime.InteropServices.Guid("75048700-EF1F-11D0-9888-006097DEACF9")> _
Public Class ActiveDesktop
End Class
