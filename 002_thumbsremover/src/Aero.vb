Imports System.Runtime.InteropServices

' The glass frame and the hidden title bar contents of Form1, through Windows' desktop window
' manager (dwmapi) and theme (uxtheme) calls. Where glass can't be had, nothing is done.
Public Class Aero

    Const WTA_NONCLIENT As Integer = 1
    Const WTNCA_NODRAWCAPTION As Integer = 1
    Const WTNCA_NODRAWICON As Integer = 2

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure MARGINS
        Public cxLeftWidth As Integer
        Public cxRightWidth As Integer
        Public cyTopHeight As Integer
        Public cyBottomHeight As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure WTA_OPTIONS
        Public dwFlags As Integer
        Public dwMask As Integer
    End Structure

    Private Declare Function DwmIsCompositionEnabled Lib "dwmapi" (ByRef pfEnabled As Boolean) As Integer

    Private Declare Function DwmExtendFrameIntoClientArea Lib "dwmapi" (ByVal hWnd As IntPtr, _
    ByRef pMarInset As MARGINS) As Integer

    Private Declare Function SetWindowThemeAttribute Lib "uxtheme" (ByVal hWnd As IntPtr, _
    ByVal eAttribute As Integer, ByRef pvAttribute As WTA_OPTIONS, ByVal cbAttribute As Integer) As Integer

    ' True on Windows NT 6 or later with desktop composition on.
    Public Shared Function IsAEROAvailable() As Boolean
        If System.Environment.OSVersion.Platform <> PlatformID.Win32NT Or System.Environment.OSVersion.Version.Major < 6 Then
            Return False
        End If

        Dim enabled As Boolean
        DwmIsCompositionEnabled(enabled)
        Return enabled
    End Function

    ' Extends the glass frame into the client area by the given margins (all 0: the plain frame).
    Public Shared Sub AeroGlassFX(ByVal hWnd As IntPtr, ByVal left As Integer, ByVal right As Integer, ByVal top As Integer, ByVal bottom As Integer)
        If Not IsAEROAvailable() Then Exit Sub

        Dim margins As New MARGINS
        margins.cxLeftWidth = left
        margins.cxRightWidth = right
        margins.cyTopHeight = top
        margins.cyBottomHeight = bottom
        DwmExtendFrameIntoClientArea(hWnd, margins)
    End Sub

    ' Hides the caption text and icon of the window's title bar.
    Public Shared Sub HideTitleBarContents(ByVal hWnd As IntPtr)
        If Not IsAEROAvailable() Then Exit Sub

        Dim options As New WTA_OPTIONS
        options.dwFlags = WTNCA_NODRAWCAPTION Or WTNCA_NODRAWICON
        options.dwMask = WTNCA_NODRAWCAPTION Or WTNCA_NODRAWICON
        SetWindowThemeAttribute(hWnd, WTA_NONCLIENT, options, Marshal.SizeOf(options))
    End Sub

End Class
