Option Strict On
Option Explicit On
Imports System.IO
Imports System.ComponentModel
Imports System.Deployment
Imports ValriVio.Gui.Designers

Namespace Gui.Components
''' <summary>
''' Class for Extending RichtextBox Control  
''' Includes Open, Save, PageSetup, Print, etc.
''' </summary>
<Designer(GetType(RichTextboxDesigner))> Partial Friend Class ExtendedRichTextBox
    Inherits System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' These structures are marshalled with sequential layout into the native FORMATRANGE message,
    ''' so field order and types must not change.
    ''' </summary>
    Private Structure CHARRANGE
        Dim cpMin As Integer       'First character of range (0 for start of doc)
        Dim cpMax As Integer       'Last character of range (-1 for end of doc)
    End Structure

    Private Structure FORMATRANGE
        Dim hdc As IntPtr           'Actual DC to draw on
        Dim hdcTarget As IntPtr     'Target DC for determining text formatting
        Dim rc As RECT                  'Region of the DC to draw to (in twips)
        Dim rcPage As RECT              'Region of the whole DC (page size) (in twips)
        Dim chrg As CHARRANGE           'Range of text to draw (see earlier declaration)
    End Structure

    Private Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    Private Const NewFileName As String = "Untitled.Rtf"

    Private IsNew As Boolean = True
    Private IsDirty As Boolean = False
    Private m_EditorFileName As String = NewFileName
    Private m_EditorFilePath As String = String.Empty
    Private borderRect As NativeMethods.RECT

    Public Event SendEditorDirtyEvent As EventHandler

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams

        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' Clears bit &H200 from the extended style only while the themed border is painted.
            ' Xor is safe here only because the bit was just tested as set; on a clear bit Xor
            ' would set it.
            If RenderWithVisualStyles AndAlso ((cp.ExStyle And &H200) = &H200) Then
                cp.ExStyle = cp.ExStyle Xor &H200
            End If
            Return cp
        End Get

    End Property

    ''' <summary>
    ''' Print bounds come in hundredths of an inch and FORMATRANGE wants twips (1440 per inch), so
    ''' each unit is 14.4 twips. A 100 margin (1 inch) becomes 1440.
    ''' </summary>
    Private Const TwipsPerHundredthInch As Double = 14.4
    Private Const WM_USER As Integer = &H400
    ''' <summary>
    ''' 1024 + 57 = 1081.
    ''' </summary>
    Private Const EM_FORMATRANGE As Integer = WM_USER + 57

    <Browsable(False), DefaultValue("c:\")> Public Property EditorFilePath() As String
        Set(ByVal value As String)
            m_EditorFilePath = value
        End Set
        Get
            Return m_EditorFilePath
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        Me.BorderStyle = BorderStyle.Fixed3D
        If Me.DesignMode Then
            Return
        End If

        ' InitializeControl clears EditorFilePath, so it must run before the temp path is assigned
        ' below.
        InitializeControl()

        '' set temp editor file path/name
        m_EditorFilePath = Path.GetTempPath & Path.DirectorySeparatorChar & System.IO.Path.GetFileName(System.IO.Path.GetTempFileName())
        m_EditorFileName = Path.GetFileName(m_EditorFilePath)

        ' Add in handler for changes
        InitializeHandlers()

    End Sub

    Private Sub InitializeControl()
        Try
            Me.EditorFilePath = String.Empty

        Catch ex As Exception
        End Try

    End Sub

    Private Sub InitializeHandlers()
        AddHandler TextChanged, New EventHandler(AddressOf TextboxTextChanged)
    End Sub

    Private Sub RemoveHandlers()
        RemoveHandler TextChanged, New EventHandler(AddressOf TextboxTextChanged)
    End Sub


#Region "BorderFiddle"
 
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        Select Case m.Msg
            Case NativeMethods.WM_NCPAINT
                WmNcpaint(m)
            Case NativeMethods.WM_NCCALCSIZE
                WmNccalcsize(m)
            Case &H31A ' WM_THEMECHANGED
                ' UpdateStyles re-reads CreateParams, so the &H200 bit is reapplied or removed to
                ' match the new theme state. The message is not passed on to the base.
                UpdateStyles()
            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub

    Private Sub WmNcpaint(ByRef m As System.Windows.Forms.Message)

        ' The base paints the standard frame first; the themed border is then drawn over it.
        MyBase.WndProc(m)

        If Not (RenderWithVisualStyles) Then
            Exit Sub
        Else
            ' Paint themed border.
            Dim clientRect As New NativeMethods.RECT()

            Dim themeHandle, hDC As IntPtr

            Dim partId As Integer = 1   ' 0=background; 1=border.
            Dim stateId As Integer
            If Me.Enabled Then
                If Me.ReadOnly Then
                    stateId = 6     ' readonly
                Else
                    stateId = 1     ' normal
                End If
            Else
                stateId = 4 ' disabled
            End If

            NativeMethods.GetWindowRect(Me.Handle, clientRect)

            ' Make the clientRect be based from 0,0 for both upper left
            ' and lower right.
            clientRect.Right = clientRect.Right - clientRect.Left
            ' Right and Bottom are converted using the original Left and Top, so they must be set
            ' before those are zeroed.
            clientRect.Bottom = clientRect.Bottom - clientRect.Top
            clientRect.Left = 0
            ' Left is already 0 here, so Top is 0 as well.
            clientRect.Top = clientRect.Left

            hDC = NativeMethods.GetWindowDC(Handle)

            Dim outerRect As NativeMethods.RECT = clientRect
            ' Insets the window rect by borderRect on each side. Example: a 200x100 window with 2
            ' on every side excludes (2,2)-(198,98).
            outerRect.Left = outerRect.Left + borderRect.Left
            outerRect.Top = outerRect.Top + borderRect.Top
            outerRect.Right = outerRect.Right - borderRect.Right
            outerRect.Bottom = outerRect.Bottom - borderRect.Bottom

            ' Excluding the inner rect confines the theme drawing to the frame band, so the client
            ' area is not overdrawn.
            NativeMethods.ExcludeClipRect(hDC, outerRect.Left, outerRect.Top, outerRect.Right, outerRect.Bottom)

            themeHandle = NativeMethods.OpenThemeData(Handle, "EDIT")

            If NativeMethods.IsThemeBackgroundPartiallyTransparent(themeHandle, 1, 1) <> 0 Then
                ' Drawn first so that transparent parts of the themed border show the parent
                ' rather than stale pixels.
                NativeMethods.DrawThemeParentBackground(Handle, hDC, clientRect)
            End If

            NativeMethods.DrawThemeBackground(themeHandle, hDC, partId, stateId, clientRect, IntPtr.Zero)
            ' Each OpenThemeData and GetWindowDC above is paired with its release here on every
            ' path through this branch.
            NativeMethods.CloseThemeData(themeHandle)
            NativeMethods.ReleaseDC(Handle, hDC)

            ' A zero result marks WM_NCPAINT as handled.
            m.Result = IntPtr.Zero

        End If
    End Sub

    Private Sub WmNccalcsize(ByRef m As System.Windows.Forms.Message)

        ' The base computes the client area first; the themed border is then taken from it.
        MyBase.WndProc(m)

        If Not (RenderWithVisualStyles) Then Exit Sub

        ' LParam points at a RECT or at NCCALCSIZE_PARAMS, whose first member is that RECT.
        Dim windowRect As NativeMethods.RECT = CType(Runtime.InteropServices.Marshal.PtrToStructure(m.LParam, GetType(NativeMethods.RECT)), NativeMethods.RECT)
        Dim contentRect As New NativeMethods.RECT()
        Dim themeHandle As IntPtr = NativeMethods.OpenThemeData(Handle, "EDIT")
        Dim hDC As IntPtr = NativeMethods.GetWindowDC(Handle)

        If NativeMethods.GetThemeBackgroundContentRect(themeHandle, hDC, 1, 1, windowRect, contentRect) = 0 Then
            ' borderRect keeps the band outside the theme's content area for WmNcpaint.
            borderRect.Left = contentRect.Left - windowRect.Left
            borderRect.Top = contentRect.Top - windowRect.Top
            borderRect.Right = windowRect.Right - contentRect.Right
            borderRect.Bottom = windowRect.Bottom - contentRect.Bottom
            Runtime.InteropServices.Marshal.StructureToPtr(contentRect, m.LParam, False)
        End If

        NativeMethods.CloseThemeData(themeHandle)
        NativeMethods.ReleaseDC(Handle, hDC)
    End Sub

    Private Function VisualStylesEnabled() As Boolean
        ' Checks for Windows themed visual styles present and enabled.
        ' Use .NET Framework method if using framework 2.0.
        Dim prop = GetType(Application).GetProperty("RenderWithVisualStyles")

        If (prop Is Nothing) Then
            ' Under .NET Framework 1.0.
            Dim osv As OperatingSystem = Environment.OSVersion
            If (osv.Platform = PlatformID.Win32NT) AndAlso _
                ( _
                ((osv.Version.Major = 5) AndAlso (osv.Version.Minor >= 1)) OrElse _
                (osv.Version.Major > 5) _
                ) Then
                Dim version As New NativeMethods.DLLVersionInfo()
                version.cbSize = System.Runtime.InteropServices.Marshal.SizeOf(GetType(NativeMethods.DLLVersionInfo))
                If NativeMethods.DllGetVersion(version) = 0 Then
                    ' Themed painting also needs DllGetVersion to report a major version above 5
                    ' and theming to be active for both the system and this app.
                    Return (version.dwMajorVersion > 5) AndAlso NativeMethods.IsThemeActive() AndAlso NativeMethods.IsAppThemed()
                End If
            End If
            Return False
        End If

        ' Shared property, so the target is Nothing.
        Return CType(prop.GetValue(Nothing, Nothing), Boolean)
    End Function

    Private Function RenderWithVisualStyles() As Boolean
        ' Only the Fixed3D border style gets the themed frame. Any other BorderStyle leaves
        ' painting and CreateParams to the base control.
        Return (BorderStyle = BorderStyle.Fixed3D) AndAlso VisualStylesEnabled()
    End Function

#End Region
 

    Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
        ' Declare a variable to hold the return value
        Dim cr As CHARRANGE
        cr.cpMin = charFrom
        cr.cpMax = charTo
        Dim fr As FORMATRANGE
        Dim hdc As IntPtr
        Dim retCode As IntPtr
        Dim wpar As IntPtr
        Dim lpar As IntPtr
        Dim pageRect As RECT
        Dim marginRect As RECT

        ' Calculate the area to render and print
        marginRect.Top = CInt(e.MarginBounds.Top * TwipsPerHundredthInch)
        ' fr.rc gets these margin bounds and fr.rcPage gets the page bounds below. Example: a 100
        ' left margin on an 850-wide page gives Left 1440 and Right 10800 here, against a page
        ' rect of 0 to 12240.
        marginRect.Bottom = CInt(e.MarginBounds.Bottom * TwipsPerHundredthInch)
        marginRect.Left = CInt(e.MarginBounds.Left * TwipsPerHundredthInch)
        marginRect.Right = CInt(e.MarginBounds.Right * TwipsPerHundredthInch)
        ' create paper dimensions
        pageRect.Top = CInt(e.PageBounds.Top * TwipsPerHundredthInch)
        pageRect.Bottom = CInt(e.PageBounds.Bottom * TwipsPerHundredthInch)
        pageRect.Left = CInt(e.PageBounds.Left * TwipsPerHundredthInch)
        pageRect.Right = CInt(e.PageBounds.Right * TwipsPerHundredthInch)

        'Get a device context (printer)
        hdc = e.Graphics.GetHdc

        ' Fill in the FORMATRANGE structure
        fr.chrg = cr                    ' Indicate character from to character to 
        fr.hdc = hdc                    ' Use the same DC for measuring and rendering
        fr.hdcTarget = hdc              ' Point at printer hDC
        'With paper margins
        fr.rc = marginRect              ' Indicate the area on page to print
        fr.rcPage = pageRect            ' Indicate size of page

        ' Non-Zero wParam means render, Zero means measure
        wpar = New IntPtr(1)

        ' IntPtr is a new type that is integer size no matter what the platform.
        ' Necessary as lParam can be an integer or a pointer.
        retCode = IntPtr.Zero

        ' Allocate memory for the FR structure
        lpar = Runtime.InteropServices.Marshal.AllocCoTaskMem(Runtime.InteropServices.Marshal.SizeOf(fr))
        ' Copy the FR structure to the allocated memory
        Runtime.InteropServices.Marshal.StructureToPtr(fr, lpar, False)

        ' Send the actual Win32 message
        retCode = SendMessage(Me.Handle, EM_FORMATRANGE, wpar, lpar)

        ' Free the allocated memory
        Runtime.InteropServices.Marshal.FreeCoTaskMem(lpar)

        'Release the device context resource allocated with GetHdc
        e.Graphics.ReleaseHdc(hdc)

        ' Return the end of text character position
        Return retCode.ToInt32()
    End Function


    ''' <summary>
    ''' Method for applying specified style to the 'Selection'
    ''' </summary>
    ''' <param name="FontColor">Sets the Font Color to be applied</param>
    ''' <param name="FontSize">Sets the Font Size to be applied</param>
    ''' <param name="FontName">Sets the Font Name to be applied</param>
    Public Sub ApplyStyle(ByVal FontName As String, ByVal FontColor As Color, ByVal FontSize As Integer)
        ' Resets the style to Regular, which drops any bold, italic or underline. Size is in
        ' points.
        SelectionFont = New Font(FontName, FontSize, FontStyle.Regular)
        SelectionColor = FontColor
    End Sub

    ''' <summary>
    ''' Method that sets IsDirty to True so that Save Menu Item is Enabled
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TextboxTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Triggered whenever the user type in the content area.
        ' Notification goes to the Note Control who will take
        ' appropriate action.
        IsDirty = True
        ' Handlers receive Nothing for e and must not dereference it.
        RaiseEvent SendEditorDirtyEvent(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Method for Ensuring Unique FileName
    ''' </summary>
    ''' <param name="FullPath">Proposed name for the Document</param>
    ''' <returns>Unique FileName: fullpath + Counter + Extension</returns>
    ''' <remarks>Enables Saving new Note Document without worrying about name.
    ''' If file exist, a number is added to filename
    ''' </remarks>
    Public Function VerifyFileName(ByVal FullPath As String) As String
        Dim Searching As Boolean
        Dim strPath, strExtension, strFileName As String

        strFileName = System.IO.Path.GetFileNameWithoutExtension(FullPath)
        strExtension = System.IO.Path.GetExtension(FullPath)
        strPath = System.IO.Path.GetDirectoryName(FullPath)

        'If no file exists with the same name return in the same name
        If Not AlreadyExist(FullPath) Then Return FullPath
        Dim i As Integer = 1
        Searching = True
        ' Appends 1, 2, 3... before the extension until a free name is found. If "Note.rtf" and
        ' "Note1.rtf" both exist, the result is "Note2.rtf". The loop has no upper bound.
        Do

            If Not AlreadyExist(strPath & Path.DirectorySeparatorChar & strFileName & i.ToString & strExtension) Then
                strFileName = strFileName & i.ToString & strExtension
                Searching = False
                Exit Do
            End If
            i = i + 1
        Loop While Searching = True
        Return strPath & Path.DirectorySeparatorChar & strFileName
    End Function

    ''' <summary>
    ''' Method for determining if a file by the one specified exist
    ''' </summary>
    ''' <param name="UniqueFullPath">Proposed name for the new Document</param>
    ''' <returns>Boolean</returns>
    ''' <remarks>Helper method called by VerifyFileName</remarks>
    Private Function AlreadyExist(ByVal UniqueFullPath As String) As Boolean
        If Not File.Exists(UniqueFullPath) Then Return False Else Return True
    End Function

    ''' <summary>
    ''' Aligns (Selected) Text in Document to Center
    ''' </summary>
    Public Sub AlignCenter()
        SelectionAlignment = HorizontalAlignment.Center
    End Sub

    ''' <summary>
    ''' Aligns (Selected) Text in Document to Top-Bottom Justification  
    ''' </summary>
    Public Sub AlignJustify()
    End Sub

    ''' <summary>
    ''' Aligns (Selected) Text in Document to Left
    ''' </summary>
    Public Sub AlignLeft()
        SelectionAlignment = HorizontalAlignment.Left
    End Sub

    ''' <summary>
    ''' Aligns (Selected) Text in Document to Right
    ''' </summary>
    Public Sub AlignRight()
        SelectionAlignment = HorizontalAlignment.Right
    End Sub

    ''' <summary>
    ''' Method for attaching supporting text document 
    ''' </summary>
    Public Sub Attach()
    End Sub

    ''' <summary>
    ''' Method for applying Bold Style to Selection
    ''' </summary>
    Public Sub Bold()
        Try

            ' SelectionFont is Nothing when the selection spans several fonts. The exception is
            ' then swallowed and the toggle does nothing.
            If SelectionFont.Bold Then
                ' Clears only the Bold bit and keeps the other style bits. Family and size are
                ' taken from the existing font.
                SelectionFont = New Font(SelectionFont, SelectionFont.Style And (Not (SelectionFont.Style And FontStyle.Bold)))
            Else
                SelectionFont = New Font(SelectionFont, SelectionFont.Style Or FontStyle.Bold)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Method for clearing (Rtf Content of ) Document
    ''' </summary>
    Private Sub ClearDocument()
        MyBase.Clear()
    End Sub

    ''' <summary>
    ''' Method for copying selected region to Clipboard
    ''' </summary>
    Private Sub CopySelection()
        MyBase.Copy()
    End Sub

    ''' <summary>
    ''' Method for removing selected region and placing it in Clipboard
    ''' </summary>
    Private Sub CutSelection()
        MyBase.Cut()
    End Sub

    ''' <summary>
    ''' Method for removing selected region 
    ''' </summary>
    Public Sub Delete()
        ' With no selection, nothing is removed.
        SelectedText = String.Empty
    End Sub

    ''' <summary>
    ''' Method for applying italic style to Selection
    ''' </summary>
    Public Sub Italic()
        Try
            ' Same toggle as Bold, for the Italic bit; a mixed-font selection is a no-op.
            If SelectionFont.Italic Then
                SelectionFont = New Font(SelectionFont, SelectionFont.Style And (Not (SelectionFont.Style And FontStyle.Italic)))
            Else
                SelectionFont = New Font(SelectionFont, SelectionFont.Style Or FontStyle.Italic)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Method for Opening either an Rtf or Text Document 
    ''' </summary>
    ''' <param name="FileName">Expects full path to the file.</param>
    ''' <remarks>Example: Open("c:\Temp\DoomBar.Rtf")</remarks>
    Public Sub OpenFile(Optional ByVal FileName As String = "")
        Try
            Dim fileFilter As String = "Rich Text Format (*.rtf)|*.rtf|Text Format (*.txt)|*.txt"

            If FileName.Length <= 0 Then

                Using ofd As New OpenFileDialog

                    With ofd
                        .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                        .Multiselect = False
                        .Filter = fileFilter
                        .FilterIndex = 1
                        If .ShowDialog() = Windows.Forms.DialogResult.OK And .FileName.Length > 0 Then
                            ' Only the dialog path updates IsNew and EditorFilePath. A FileName
                            ' passed in loads the content but leaves both as they were.
                            IsNew = False
                            FileName = .FileName
                            EditorFilePath = Path.GetFullPath(FileName)
                            LoadDocument(FileName)
                        End If
                    End With
                End Using
            Else
                LoadDocument(FileName)
            End If

        Catch ioex As System.InvalidOperationException
            MessageBox.Show("Sorry, you may have selected to many files at one time." & Environment.NewLine & _
                            "Try again by selecting less files.", _
                            "Open File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch aex As System.UnauthorizedAccessException
            MessageBox.Show("Sorry, you don't have the necessary permissions to open a file here.", _
                            "Open File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            Dim ErrorMsg As String = _
                    String.Format("Ooops. Unexpected error:{0}{0}({1}){0}{2}", _
                                  Environment.NewLine, ex.GetType().Name, ex.Message)
            MessageBox.Show(ErrorMsg, "Open File", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Method for loading Content from Selected File into RichTextBox
    ''' </summary>
    ''' <param name="Filename"></param>
    ''' <remarks>Helper method called by Open method</remarks>
    Private Sub LoadDocument(ByVal Filename As String)
        Try
            ' A new delegate for the same method compares equal, so RemoveHandler detaches the one
            ' added earlier. Loading then does not mark the document dirty.
            RemoveHandlers() 'Remove Handlers so textchanged isn't raised when the document is loaded.
            ' A ".txt" extension, in any case, loads as plain text; anything else is parsed as RTF.
            If System.IO.Path.GetExtension(Filename).ToLowerInvariant = ".txt" Then
                LoadFile(Filename, RichTextBoxStreamType.PlainText)
            Else
                LoadFile(Filename, RichTextBoxStreamType.RichText)
            End If
            IsDirty = False
            InitializeHandlers()

        Catch ex As Exception
            ' Dirty tracking goes on, and Open reports the failure.
            InitializeHandlers()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 'dormant: save for page setting/config dialog
    ''' </summary>
    Public Sub Options()
    End Sub


    ''' <summary>
    ''' 'dormant: save for page setting/config dialog
    ''' </summary>
    Public Sub PageSetup()
    End Sub

    ''' <summary>
    ''' Method for pasting contents of Clipboard into RichTextBox
    ''' </summary>
    Private Sub PasteClipboard()
        MyBase.Paste()
    End Sub

    ''' <summary>
    ''' Method for printing the plain text of the Document
    ''' </summary>
    Public Sub Print()
        Try
            ' Text is the plain text, so formatting is not printed.
            Dim printer As New TextPrint(Text)
            printer.Font = New Font("Tahoma", 10)
            printer.Print()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Print", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 'dormant: save for page setting/config dialog
    ''' </summary>
    Public Sub PrintPreview()
    End Sub

    ''' <summary>
    ''' Method called by Redo Menu Item 
    ''' </summary>
    Private Sub RedoAction()
        MyBase.Redo()
    End Sub

    ''' <summary>
    ''' Method to save content into TempEditorFolder
    ''' </summary>
    Public Sub Save()
        ' Save writes to m_EditorFilePath, so for a new document the numbering in SaveDocument still
        ' applies.
        SaveAs(m_EditorFilePath)
    End Sub

    ''' <summary>
    ''' Method for saving Document in either Rtf or Txt 
    ''' </summary>
    ''' <param name="FileName">Proposed name for the Document</param>
    ''' <remarks>Example: SaveAs("c:\temp\firstcut.rtf")</remarks>
    Public Sub SaveAs(Optional ByVal FileName As String = "")
        Try

            If FileName.Length <= 0 Then
                Using sfd As New SaveFileDialog
                    With sfd
                        .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                        .Filter = "Rich Text Format (*.rtf)|*.rtf|Text Format (*.txt)|*.txt"
                        .FilterIndex = 1

                        If .ShowDialog() = Windows.Forms.DialogResult.OK And .FileName.Length > 0 Then
                            FileName = .FileName
                            ' SaveDocument reports its own errors; the catch below only silences
                            ' dialog failures.
                            SaveDocument(FileName)
                        End If
                    End With
                End Using
            Else
                SaveDocument(FileName)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Method for saving content into the specified FileName
    ''' </summary>
    ''' <param name="Filename">Proposed name for the Document</param>
    ''' <remarks>Called by Save and SaveAs methods </remarks>
    Private Sub SaveDocument(ByVal Filename As String)

        Dim UniqueFileName As String
        Try
            UniqueFileName = Filename
            ' Only a document that has never been saved or opened through the dialog gets a
            ' numbered unique name. After this, saves write to the given name as is.
            If IsNew Then UniqueFileName = VerifyFileName(Filename)

            ' A ".txt" extension, in any case, saves plain text; any other extension is written as
            ' RTF.
            If System.IO.Path.GetExtension(UniqueFileName).ToLowerInvariant = ".txt" Then
                SaveFile(UniqueFileName, RichTextBoxStreamType.PlainText)
            Else
                SaveFile(UniqueFileName, RichTextBoxStreamType.RichText)
            End If
            IsNew = False
            IsDirty = False
            ' Later saves go to the file just written.
            EditorFilePath = UniqueFileName
        Catch aex As System.UnauthorizedAccessException
            MessageBox.Show("Sorry, you don't have the necessary permissions for creating a file here.", _
                            "Save File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            Dim ErrorMsg As String = _
                    String.Format("Incorrect Format error:{0}{0}({1}){0}{2}", _
                                  Environment.NewLine, ex.GetType().Name, ex.Message)
            MessageBox.Show(ErrorMsg, "Save File", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Method for finding and selecting specified text
    ''' </summary>
    Public Sub Search()
    End Sub

    ''' <summary>
    ''' Method for selecting all the contents of the document is Selected
    ''' </summary>
    Private Sub SelectAllText()
        MyBase.SelectAll()
    End Sub

    ''' <summary>
    ''' Method for applying Underline Style to Selected text
    ''' </summary>
    Public Sub Underline()
        Try

            ' Same toggle as Bold, for the Underline bit; a mixed-font selection is a no-op.
            If SelectionFont.Underline Then
                SelectionFont = New Font(SelectionFont, SelectionFont.Style And (Not (SelectionFont.Style And FontStyle.Underline)))
            Else
                SelectionFont = New Font(SelectionFont, SelectionFont.Style Or FontStyle.Underline)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Method to reverse last action
    ''' </summary>
    Private Sub UndoAction()
        MyBase.Undo()
    End Sub


#Region " Special Handling of RichtextBOX"
    ''' <summary>
    ''' Every argument is IntPtr, so the ANSI entry point does no string conversion here.
    ''' </summary>
    Private Declare Function SendMessage Lib "USER32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr


#End Region
 
End Class
End Namespace
