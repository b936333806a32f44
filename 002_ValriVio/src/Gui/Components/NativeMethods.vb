Namespace Gui.Components
''' <summary>
''' Win32 and uxtheme calls for the themed border of ExtendedRichTextBox. The control reaches them
''' only while visual styles are on, which is never the case under Mono.
''' </summary>
Friend NotInheritable Class NativeMethods
    Public Const WM_NCCALCSIZE As Integer = &H83
    Public Const WM_NCPAINT As Integer = &H85

    Public Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    Public Structure DLLVersionInfo
        Public cbSize As Integer
        Public dwMajorVersion As Integer
        Public dwMinorVersion As Integer
        Public dwBuildNumber As Integer
        Public dwPlatformID As Integer
    End Structure

    Public Declare Function GetWindowRect Lib "user32" (ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
    Public Declare Function GetWindowDC Lib "user32" (ByVal hWnd As IntPtr) As IntPtr
    Public Declare Function ReleaseDC Lib "user32" (ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
    Public Declare Function ExcludeClipRect Lib "gdi32" (ByVal hdc As IntPtr, ByVal nLeftRect As Integer, ByVal nTopRect As Integer, ByVal nRightRect As Integer, ByVal nBottomRect As Integer) As Integer
    Public Declare Unicode Function OpenThemeData Lib "uxtheme" (ByVal hWnd As IntPtr, ByVal pszClassList As String) As IntPtr
    Public Declare Function CloseThemeData Lib "uxtheme" (ByVal hTheme As IntPtr) As Integer
    Public Declare Function IsThemeBackgroundPartiallyTransparent Lib "uxtheme" (ByVal hTheme As IntPtr, ByVal iPartId As Integer, ByVal iStateId As Integer) As Integer
    Public Declare Function DrawThemeParentBackground Lib "uxtheme" (ByVal hWnd As IntPtr, ByVal hdc As IntPtr, ByRef prc As RECT) As Integer
    Public Declare Function DrawThemeBackground Lib "uxtheme" (ByVal hTheme As IntPtr, ByVal hdc As IntPtr, ByVal iPartId As Integer, ByVal iStateId As Integer, ByRef pRect As RECT, ByVal pClipRect As IntPtr) As Integer
    Public Declare Function GetThemeBackgroundContentRect Lib "uxtheme" (ByVal hTheme As IntPtr, ByVal hdc As IntPtr, ByVal iPartId As Integer, ByVal iStateId As Integer, ByRef pBoundingRect As RECT, ByRef pContentRect As RECT) As Integer
    Public Declare Function IsThemeActive Lib "uxtheme" () As Boolean
    Public Declare Function IsAppThemed Lib "uxtheme" () As Boolean
    Public Declare Function DllGetVersion Lib "comctl32" (ByRef pdvi As DLLVersionInfo) As Integer
End Class
End Namespace
