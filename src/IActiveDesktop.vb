' Declares the shell's Active Desktop COM interface so managed code can call it through a
' runtime-callable wrapper. It covers wallpaper and pattern paths, wallpaper and desktop-item
' options, and adding, changing, removing and listing desktop items. Item, option and position
' records use the structures in _win32.
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' ComImport with an IUnknown-based interface type means calls go to vtable slots in declaration
''' order after the IUnknown methods. Moving, adding or removing a declaration here shifts every
''' later slot and sends calls to the wrong native method.
''' </summary>
<System.Runtime.InteropServices.ComImportAttribute(), _
System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown), _
System.Runtime.InteropServices.Guid("F490EB00-1240-11D1-9888-006097DEACF9")> _
Public Interface IActiveDesktop

    Function ApplyChanges(ByVal dwFlags As Integer) As IntPtr

    ''' <summary>
    ''' The StringBuilder is a caller-owned buffer that the native side writes into. cchWallpaper
    ''' must not exceed its capacity in characters, or the native write can overrun it.
    ''' </summary>
    Function GetWallpaper(<MarshalAs(UnmanagedType.LPWStr)> ByVal pwszWallpaper As StringBuilder, ByVal cchWallpaper As Integer, ByVal dwReserved As Integer) As IntPtr

    Function SetWallpaper(<MarshalAs(UnmanagedType.LPWStr)> ByVal pwszWallpaper As String, ByVal dwReserved As Integer) As IntPtr

    ''' <summary>
    ''' ByRef without In passes the structure by address and copies the native side's writes back
    ''' into the caller's variable.
    ''' </summary>
    Function GetWallpaperOptions(ByRef pwpo As _win32._tagWALLPAPEROPT, ByVal dwReserved As Integer) As IntPtr

    ''' <summary>
    ''' In with ByRef passes a pointer for input only, so changes made by the native side are not
    ''' copied back.
    ''' </summary>
    Function SetWallpaperOptions(<[In]()> ByRef pwpo As _win32._tagWALLPAPEROPT, ByVal dwReserved As Integer) As IntPtr

    Function GetPattern(<MarshalAs(UnmanagedType.LPWStr)> ByVal pwszPattern As StringBuilder, ByVal cchPattern As Integer, ByVal dwReserved As Integer) As IntPtr

    Function SetPattern(<MarshalAs(UnmanagedType.LPWStr)> ByVal pwszPattern As String, ByVal dwReserved As Integer) As IntPtr

    Function GetDesktopItemOptions(ByRef pco As _win32._tagCOMPONENTSOPT, ByVal dwReserved As Integer) As IntPtr

    Function SetDesktopItemOptions(<[In]()> ByRef pcomp As _win32._tagCOMPONENTSOPT, ByVal dwReserved As Integer) As IntPtr

    Function AddDesktopItem(<[In]()> ByRef pcomp As _win32._tagCOMPONENT, ByVal dwReserved As Integer) As IntPtr

    Function AddDesktopItemWithUI(ByVal hwnd As IntPtr, <[In]()> ByRef pcomp As _win32._tagCOMPONENT, ByVal dwFlags As Integer) As IntPtr

    Function ModifyDesktopItem(<[In]()> ByRef pcomp As _win32._tagCOMPONENT, ByVal dwFlags As Integer) As IntPtr

    Function RemoveDesktopItem(<[In]()> ByRef pcomp As _win32._tagCOMPONENT, ByVal dwReserved As Integer) As IntPtr

    ''' <summary>
    ''' The count filled in here bounds the nComponent index that GetDesktopItem accepts, from 0 to
    ''' count minus 1.
    ''' </summary>
    Function GetDesktopItemCount(ByRef lpiCount As Integer, ByVal dwReserved As Integer) As IntPtr

    Function GetDesktopItem(ByVal nComponent As Integer, ByRef pcomp As _win32._tagCOMPONENT, ByVal dwReserved As Integer) As IntPtr

    Function GetDesktopItemByID(ByVal dwID As IntPtr, ByRef pcomp As _win32._tagCOMPONENT, ByVal dwReserved As Integer) As IntPtr

    Function GenerateDesktopItemHtml(<MarshalAs(UnmanagedType.LPWStr)> ByVal pwszFileName As String, <[In]()> ByRef pcomp As _win32._tagCOMPPOS, ByVal dwReserved As Integer) As IntPtr

    Function AddUrl(ByVal hwnd As IntPtr, <MarshalAs(UnmanagedType.LPWStr)> ByVal pszSource As String, <[In]()> ByRef pcomp As _win32._tagCOMPONENT, ByVal dwFlags As Integer) As IntPtr

    Function GetDesktopItemBySource(<MarshalAs(UnmanagedType.LPWStr)> ByVal pszSource As String, ByRef pcomp As _win32._tagCOMPONENT, ByVal dwReserved As Integer) As IntPtr

End Interface
