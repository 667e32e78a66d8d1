' Stand-in for the Windows shell's ActiveDesktop COM class, which can't be had off Windows (no COM,
' no shell). It keeps the wallpaper and its options as the Set calls give them, gives them back to
' the Get calls, and ApplyChanges prints one line naming the wallpaper file and its style instead
' of changing a desktop. Members that nothing calls throw NotImplementedException.
Public Class ActiveDesktop
    Implements IActiveDesktop

    Private wallpaper_ As String = ""
    Private options_ As _win32._tagWALLPAPEROPT

    ''' <summary>
    ''' dwFlags is ignored and zero (S_OK) is always returned, whereas the shell's ApplyChanges
    ''' saves and refreshes according to the AD_APPLY flags it is given.
    ''' </summary>
    Public Function ApplyChanges(ByVal dwFlags As Integer) As IntPtr Implements IActiveDesktop.ApplyChanges
        Console.WriteLine("ActiveDesktop: wallpaper " & wallpaper_ & " style " & options_.dwStyle)
        Return IntPtr.Zero
    End Function

    Public Function GetWallpaper(ByVal pwszWallpaper As Text.StringBuilder, ByVal cchWallpaper As Integer, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.GetWallpaper
        pwszWallpaper.Clear().Append(Left(wallpaper_, cchWallpaper - 1))
        Return IntPtr.Zero
    End Function

    Public Function SetWallpaper(ByVal pwszWallpaper As String, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.SetWallpaper
        wallpaper_ = pwszWallpaper
        Return IntPtr.Zero
    End Function

    Public Function GetWallpaperOptions(ByRef pwpo As _win32._tagWALLPAPEROPT, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.GetWallpaperOptions
        pwpo = options_
        Return IntPtr.Zero
    End Function

    Public Function SetWallpaperOptions(ByRef pwpo As _win32._tagWALLPAPEROPT, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.SetWallpaperOptions
        options_ = pwpo
        Return IntPtr.Zero
    End Function

    Public Function GetPattern(ByVal pwszPattern As Text.StringBuilder, ByVal cchPattern As Integer, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.GetPattern
        Throw New NotImplementedException()
    End Function

    Public Function SetPattern(ByVal pwszPattern As String, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.SetPattern
        Throw New NotImplementedException()
    End Function

    Public Function GetDesktopItemOptions(ByRef pco As _win32._tagCOMPONENTSOPT, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.GetDesktopItemOptions
        Throw New NotImplementedException()
    End Function

    Public Function SetDesktopItemOptions(ByRef pcomp As _win32._tagCOMPONENTSOPT, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.SetDesktopItemOptions
        Throw New NotImplementedException()
    End Function

    Public Function AddDesktopItem(ByRef pcomp As _win32._tagCOMPONENT, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.AddDesktopItem
        Throw New NotImplementedException()
    End Function

    Public Function AddDesktopItemWithUI(ByVal hwnd As IntPtr, ByRef pcomp As _win32._tagCOMPONENT, ByVal dwFlags As Integer) As IntPtr Implements IActiveDesktop.AddDesktopItemWithUI
        Throw New NotImplementedException()
    End Function

    Public Function ModifyDesktopItem(ByRef pcomp As _win32._tagCOMPONENT, ByVal dwFlags As Integer) As IntPtr Implements IActiveDesktop.ModifyDesktopItem
        Throw New NotImplementedException()
    End Function

    Public Function RemoveDesktopItem(ByRef pcomp As _win32._tagCOMPONENT, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.RemoveDesktopItem
        Throw New NotImplementedException()
    End Function

    Public Function GetDesktopItemCount(ByRef lpiCount As Integer, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.GetDesktopItemCount
        Throw New NotImplementedException()
    End Function

    Public Function GetDesktopItem(ByVal nComponent As Integer, ByRef pcomp As _win32._tagCOMPONENT, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.GetDesktopItem
        Throw New NotImplementedException()
    End Function

    Public Function GetDesktopItemByID(ByVal dwID As IntPtr, ByRef pcomp As _win32._tagCOMPONENT, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.GetDesktopItemByID
        Throw New NotImplementedException()
    End Function

    Public Function GenerateDesktopItemHtml(ByVal pwszFileName As String, ByRef pcomp As _win32._tagCOMPPOS, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.GenerateDesktopItemHtml
        Throw New NotImplementedException()
    End Function

    Public Function AddUrl(ByVal hwnd As IntPtr, ByVal pszSource As String, ByRef pcomp As _win32._tagCOMPONENT, ByVal dwFlags As Integer) As IntPtr Implements IActiveDesktop.AddUrl
        Throw New NotImplementedException()
    End Function

    Public Function GetDesktopItemBySource(ByVal pszSource As String, ByRef pcomp As _win32._tagCOMPONENT, ByVal dwReserved As Integer) As IntPtr Implements IActiveDesktop.GetDesktopItemBySource
        Throw New NotImplementedException()
    End Function
End Class
