Namespace Gui.Components
''' <summary>
''' HitTestResult names where a hit test lands: close button, menu glyph, tab item, or None when
''' nothing is hit.
''' </summary>
Public Enum HitTestResult
    CloseButton
    MenuGlyph
    TabItem
    None
End Enum

Public Enum TabStripItemChangeTypes
    Added
    Removed
    Changed
    SelectionChanged
End Enum

Public Enum ThemeTypes
    WindowsXP
    Office2000
    Office2003
End Enum

''' <summary>
''' Both tab-strip delegates take only their event args, with no sender parameter.
''' </summary>
Public Delegate Sub TabStripItemChangedHandler(ByVal e As TabStripItemChangedEventArgs)

Public Delegate Sub TabStripItemClosingHandler(ByVal e As TabStripItemClosingEventArgs)
End Namespace
