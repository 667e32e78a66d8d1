' Windows interop constants and native-layout structures for the IActiveDesktop shell interface
' are gathered here. The constants are apply flags, component element mask bits, component types,
' screen states and wallpaper styles. The structures mirror the native records field for field,
' and _tagCOMPONENT embeds _tagCOMPPOS and two _tagCOMPSTATEINFO values inline, so their field
' order sets the combined layout.
Imports System.Runtime.InteropServices

Public Class _win32
#Region "IActiveDesktop constants"
    Public Const AD_APPLY_BUFFERED_REFRESH As Integer = &H10
    ''' <summary>
    ''' AD_APPLY_ALL is 1 Or 2 Or 4 = 7; the reference to constants declared further down compiles
    ''' because constant values are resolved at compile time, not in declaration order.
    ''' </summary>
    Public Const AD_APPLY_ALL As Integer = (AD_APPLY_SAVE Or AD_APPLY_HTMLGEN Or AD_APPLY_REFRESH)
    Public Const AD_APPLY_DYNAMICREFRESH As Integer = &H20
    Public Const AD_APPLY_FORCE As Integer = &H8
    Public Const AD_APPLY_HTMLGEN As Integer = &H2
    Public Const AD_APPLY_REFRESH As Integer = &H4
    Public Const AD_APPLY_SAVE As Integer = &H1
    ''' <summary>
    ''' Each of the fifteen COMP_ELEM_ bits from &amp;H1 through &amp;H4000 appears below, so OR-ing
    ''' them all gives exactly &amp;H7FFF.
    ''' </summary>
    Public Const COMP_ELEM_ALL As Integer = &H7FFF
    Public Const COMP_ELEM_CHECKED As Integer = &H2
    Public Const COMP_ELEM_CURITEMSTATE As Integer = &H4000
    Public Const COMP_ELEM_DIRTY As Integer = &H4
    Public Const COMP_ELEM_FRIENDLYNAME As Integer = &H400
    Public Const COMP_ELEM_NOSCROLL As Integer = &H8
    Public Const COMP_ELEM_ORIGINAL_CSI As Integer = &H1000
    Public Const COMP_ELEM_POS_LEFT As Integer = &H10
    Public Const COMP_ELEM_POS_TOP As Integer = &H20
    Public Const COMP_ELEM_POS_ZINDEX As Integer = &H100
    Public Const COMP_ELEM_RESTORED_CSI As Integer = &H2000
    Public Const COMP_ELEM_SIZE_HEIGHT As Integer = &H80
    Public Const COMP_ELEM_SIZE_WIDTH As Integer = &H40
    Public Const COMP_ELEM_SOURCE As Integer = &H200
    Public Const COMP_ELEM_TYPE As Integer = &H1
    Public Const COMP_ELEM_SUBSCRIBEDURL As Integer = &H800
    Public Const COMP_TYPE_CONTROL As Integer = 3
    Public Const COMP_TYPE_HTMLDOC As Integer = 0
    Public Const COMP_TYPE_PICTURE As Integer = 1
    Public Const COMP_TYPE_WEBSITE As Integer = 2
    ''' <summary>
    ''' As a 32-bit Integer, &amp;HFFFF is 65535, not -1.
    ''' </summary>
    Public Const COMPONENT_DEFAULT_LEFT As Integer = &HFFFF
    Public Const COMPONENT_DEFAULT_TOP As Integer = &HFFFF
    Public Const IS_FULLSCREEN As Integer = &H2
    Public Const IS_NORMAL As Integer = &H1
    Public Const IS_SPLIT As Integer = &H4
    Public Const MAX_PATH As Integer = 260
    Public Const WPSTYLE_CENTER As Integer = 0
    Public Const WPSTYLE_MAX As Integer = 3
    Public Const WPSTYLE_STRETCH As Integer = 2
    Public Const WPSTYLE_TILE As Integer = 1
#End Region
#Region "IActiveDesktop structures"
    ''' <summary>
    ''' With sequential layout and Unicode charset, each ByValTStr field becomes a fixed inline
    ''' buffer of wide characters, so field order and sizes here must match the native record
    ''' exactly.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure _tagCOMPONENT
        Public dwSize As Integer
        Public dwID As Integer
        Public iComponentType As Integer
        ''' <summary>
        ''' UnmanagedType.Bool marshals each Boolean as a 4-byte value, which keeps the offsets of
        ''' later fields aligned with the native record.
        ''' </summary>
        <MarshalAs(UnmanagedType.Bool)> Public fChecked As Boolean
        <MarshalAs(UnmanagedType.Bool)> Public fDirty As Boolean
        <MarshalAs(UnmanagedType.Bool)> Public fNoScroll As Boolean
        Public cpPos As _tagCOMPPOS
        ''' <summary>
        ''' The buffer holds MAX_PATH (260) characters including the terminator, so the marshaler
        ''' truncates longer names.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)>
        Public wszFriendlyName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=2084)>
        Public wszSource As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=2084)>
        Public wszSubscribedURL As String
        Public dwCurItemState As Integer
        Public csiOriginal As _tagCOMPSTATEINFO
        Public csiRestored As _tagCOMPSTATEINFO
    End Structure

    Structure _tagCOMPONENTSOPT
        Public dwSize As Integer
        <MarshalAs(UnmanagedType.Bool)> Public fEnableComponents As Boolean
        <MarshalAs(UnmanagedType.Bool)> Public fActiveDesktop As Boolean
    End Structure

    ''' <summary>
    ''' Every field is Private, so managed code can only pass a zero-initialized instance, which
    ''' marshals as all zeros inside _tagCOMPONENT.
    ''' </summary>
    Structure _tagCOMPPOS
        Private dwSize As Integer
        Private iLeft As Integer
        Private iTop As Integer
        Private dwWidth As Integer
        Private dwHeight As Integer
        Private izIndex As Integer
        <MarshalAs(UnmanagedType.Bool)> Private fCanResize As Boolean
        <MarshalAs(UnmanagedType.Bool)> Private fCanResizeX As Boolean
        <MarshalAs(UnmanagedType.Bool)> Private fCanResizeY As Boolean
        Private iPreferredLeftPercent As Integer
        Private iPreferredTopPercent As Integer
    End Structure

    Structure _tagCOMPSTATEINFO
        Private dwSize As Integer
        Private iLeft As Integer
        Private iTop As Integer
        Private dwWidth As Integer
        Private dwHeight As Integer
        Private dwItemState As Integer
    End Structure

    Structure _tagWALLPAPEROPT
        Public dwSize As Integer
        Public dwStyle As Integer
    End Structure
#End Region
End Class
