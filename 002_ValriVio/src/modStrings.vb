' Gathers shared string, path and file helpers: character filters and trimmers built on the
' one-based VB runtime functions Mid, Len and Asc, regex match counters, padding, character-set
' checks that pair with the CHARSET constants through IsInSet, and file-system helpers. Every
' folder property is built from ParentDirectory, the parent of the executable's startup folder, so
' templates, data and help sit beside that folder rather than inside it. The functions share no
' state. Many of the text functions catch any exception and return an empty string, so an empty
' result can also mean an error.
Option Strict On
Option Explicit On 
Option Infer Off

Imports System.Text.RegularExpressions
Imports System.IO

Module modStrings

#Region "Constants"
    Friend Const REGISTRYKEY As String = "Software\Dratetix EBC Corporation\ValriVio\3.0"
    ''' <summary>
    ''' The leading backslash is needed because ParentDirectory returns a path with no trailing
    ''' separator.
    ''' </summary>
    Friend Const HELPRESOURCE As String = "\help\ValriVio.Help.chm"

#End Region

    'declaration for char sets
#Region "Charset Constants"
    Public Const CHARSET_LETTERS_UCASE As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Public Const CHARSET_LETTERS_LCASE As String = "abcdefghijklmnopqrstuvwxyz"
    Public Const CHARSET_LETTERS As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
    Public Const CHARSET_DIGITS As String = "0123456789"
    Public Const CHARSET_ALPHANUMERIC As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
    ''' <summary>
    ''' Holds ASCII codes 32 through 126 in order; the doubled quote is one quote character.
    ''' </summary>
    Public Const CHARSET_PRINTABLE As String = " !""#$%&'()*+,-./0123456789:;<=>?@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_`abcdefghijklmnopqrstuvwxyz{|}~"
    ''' <summary>
    ''' Holds carriage return, line feed, tab and space, for use as an IsInSet character set.
    ''' </summary>
    Public Const CHARSET_WHITESPACE As String = ControlChars.CrLf & ControlChars.Tab & " "
#End Region

    ''' <summary>
    ''' Ends with a backslash so that callers can append a file name directly; DataDirectory does
    ''' the same.
    ''' </summary>
    Friend ReadOnly Property TemplateDirectory() As String
        Get
            Return ParentDirectory & "\Templates\"
        End Get
    End Property

    Friend ReadOnly Property DataDirectory() As String
        Get
            Return ParentDirectory & "\Data\"
        End Get
    End Property

    Friend ReadOnly Property ParentDirectory() As String
        Get
            ' For a startup folder of ...\App\bin this gives ...\App. At a drive root Parent is
            ' Nothing, and reading FullName throws.
            Return New DirectoryInfo(Application.StartupPath).Parent.FullName
        End Get
    End Property

    Friend ReadOnly Property HelpFile() As String
        Get
            Return ParentDirectory & HELPRESOURCE
        End Get
    End Property

    ''' <summary>
    ''' Removes every space, not only the ones at the ends: "a b c" gives "abc". Tabs and other
    ''' whitespace are kept. Text is passed ByRef but is never changed.
    ''' </summary>
    Friend Function TrimSpaces(ByRef Text As String) As String
        Try
            Dim strTrimmed As String = String.Empty
            Dim iCntr As Integer
            Dim strCurrentChar As String
            For iCntr = 1 To Len(Text)
                strCurrentChar = Mid(Text, iCntr, 1)
                If strCurrentChar <> " " Then strTrimmed &= strCurrentChar
            Next
            Return strTrimmed
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Function TrimChars(ByVal OrigString As String, ByVal CharToTrim As String) As String
        Try
            'Returns a string without a certain character, or set of characters

            Dim lenCharsToRemove As Integer
            ' CharToTrim is matched as a whole sequence, not as a set of separate characters.
            lenCharsToRemove = Len(CharToTrim)
            If lenCharsToRemove = 0 Then Return OrigString

            'Trim left....
            If Len(OrigString) >= lenCharsToRemove Then
                While Len(OrigString) >= lenCharsToRemove AndAlso _
Left(OrigString, lenCharsToRemove) = CharToTrim
                    ' Strips repeated leading copies: TrimChars("xyxyAxy", "xy") removes two
                    ' copies on the left, and the right-hand loop then removes one more, giving
                    ' "A".
                    OrigString = Right(OrigString, Len(OrigString) - lenCharsToRemove)
                End While
            End If

            'Trim right....
            If Len(OrigString) >= lenCharsToRemove Then
                While Len(OrigString) >= lenCharsToRemove AndAlso _
                    Right(OrigString, lenCharsToRemove) = CharToTrim
                    OrigString = Left(OrigString, Len(OrigString) - lenCharsToRemove)
                End While
            End If

            Return OrigString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Friend Function Randomizer(ByVal iStart As Integer, ByVal iEnd As Integer) As Integer
        Randomize()
        ' Rnd returns a value in [0, 1), and CInt rounds the result. For 1 and 6 the range is 1 to
        ' just under 6, so 6 can be returned, while 1 comes only from values below 1.5. Randomize
        ' reseeds from the system timer on each call.
        Return CInt(iStart + ((Rnd() * (iEnd - iStart))))
    End Function

    Friend Function FindWords(ByVal SearchIn As String, ByVal SearchValue As String) As Integer
        Try
            Dim count As Integer = 0
            ' SearchValue is a regular expression, not plain text, so "a.c" also counts "abc".
            ' Singleline lets "." match across line breaks. An invalid pattern or a Nothing
            ' SearchIn is caught, and the function then returns 0, the Integer default.
            Dim searchRegex As New Regex(SearchValue, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)
            For Each mt As Match In searchRegex.Matches(SearchIn)
                count += 1
            Next
            Return count
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Keeps ASCII letters, digits and spaces. Periods become a space only when ReplacePeriod is
    ''' True; every other character is dropped. "A.b-1" gives "Ab1", or "A b1" with ReplacePeriod.
    ''' </summary>
    Friend Function CleanString(ByVal strValue As String, Optional ByVal ReplacePeriod As Boolean = False) As String
        Try
            Dim ReturnValue As String = String.Empty
            Dim strLen, strAsc, iCntr As Integer
            Dim iAsc As Integer

            strLen = Len(strValue)

            For iCntr = 1 To strLen
                ' A failure on one character skips only that character and keeps the rest of the
                ' scan.
                Try
                    iAsc = Asc(Mid(strValue, iCntr, 1))

                    If (iAsc >= 65 AndAlso iAsc <= 90) Then
                        ReturnValue &= Mid(strValue, iCntr, 1)
                    ElseIf (iAsc >= 97 AndAlso iAsc <= 122) Then
                        ReturnValue &= Mid(strValue, iCntr, 1)
                    ElseIf (iAsc >= 48 AndAlso iAsc <= 57) Then
                        ReturnValue &= Mid(strValue, iCntr, 1)
                    ElseIf (iAsc = 32) Then
                        ReturnValue &= UCase(Mid(strValue, iCntr, 1))
                    ElseIf (iAsc = 46) Then
                        If ReplacePeriod Then
                            ReturnValue &= " "
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next

            Return ReturnValue
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Works the same way as FindWords: it counts case-insensitive regex matches rather than
    ''' returning a yes/no answer, and returns 0 if the pattern fails.
    ''' </summary>
    Friend Function Contains(ByVal SearchIn As String, ByVal FindValue As String) As Integer
        Try
            Dim intCounter As Integer = 0
            Dim searchRegex As New Regex(FindValue, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)
            For Each mt As Match In searchRegex.Matches(SearchIn)
                intCounter = intCounter + 1
            Next
            Return intCounter
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Unlike CleanString, this keeps the string's length: letters, digits and apostrophes are
    ''' kept, and every other character becomes a space. "it's a-b!" gives "it's a b ".
    ''' </summary>
    Friend Function ReplaceString(ByVal strValue As String) As String
        Try
            Dim ReturnValue As String = String.Empty
            Dim strLen, iCntr As Integer
            Dim iAsc As Integer

            strLen = Len(strValue)

            For iCntr = 1 To strLen
                Try
                    iAsc = Asc(Mid(strValue, iCntr, 1))

                    If (iAsc >= 65 AndAlso iAsc <= 90) Then
                        ReturnValue &= Mid(strValue, iCntr, 1)
                    ElseIf (iAsc >= 97 AndAlso iAsc <= 122) Then
                        ReturnValue &= Mid(strValue, iCntr, 1)
                    ElseIf (iAsc >= 48 AndAlso iAsc <= 57) Then
                        ReturnValue &= Mid(strValue, iCntr, 1)
                    ElseIf (iAsc = 39) Then
                        ReturnValue &= Mid(strValue, iCntr, 1)
                    Else
                        ReturnValue &= " "
                    End If
                Catch ex As Exception
                End Try
            Next

            Return ReturnValue
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Function ReplacePeriods(ByVal Raw As String) As String
        Try
            ' Each period becomes two spaces, so the text grows by one character per period.
            Return Regex.Replace(Raw, "\.", "  ", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Multiline)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Friend Function TrimSides(ByVal data As String, ByVal FromLeft As Integer, ByVal FromRight As Integer) As String
        Try
            ' Removes FromLeft characters from the start and FromRight from the end: "abcdef" with
            ' 1 and 2 gives Mid("abcdef", 2, 3) = "bcd". If the length is not greater than the two
            ' counts together, the result is empty.
            If Len(data) > (FromLeft + FromRight) Then
                Return Mid(data, FromLeft + 1, (Len(data) - FromLeft - FromRight))
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Public Function PadLeft(ByVal Value As String, ByVal Size As Long, Optional ByVal PadCharacter As String = " ") As String
        ' Concatenating with "" turns a Nothing Value into an empty string. An empty PadCharacter
        ' returns Value unchanged.
        Dim Result As String = "" & Value
        While Len(Result) < Size AndAlso Len(PadCharacter) > 0
            ' The whole PadCharacter string is prepended each time, so a pad of more than one
            ' character can overshoot: PadLeft("7", 4, "ab") gives "abab7".
            Result = PadCharacter & Result
        End While
        Return Result
    End Function

    ' Adds the PadCharacter (space, by default) after VALUE until its length grows
    ' to SIZE. Has no effect if the value length is already equal to or over SIZE.
    Public Function PadRight(ByVal Value As String, ByVal Size As Long, Optional ByVal PadCharacter As String = " ") As String
        Dim Result As String = "" & Value
        While Len(Result) < Size AndAlso Len(PadCharacter) > 0
            ' As in PadLeft, a pad of more than one character can end past Size.
            Result = Result & PadCharacter
        End While
        Return Result
    End Function

    ' ====================================================================
    ' Character set validation functions
    ' ====================================================================

    ' Returns true if and only if every character in the string is a letter in the Latin alphabet.
    Public Function IsLetters(ByVal Text As String) As Boolean
        Dim i As Integer, AscCharCode As Integer
        ' An empty or Nothing Text skips the loop and returns True.
        For i = 1 To Len(Text)
            ' UCase folds a–z into 65–90, so only ASCII A–Z and a–z pass; accented letters return
            ' False.
            AscCharCode = Asc(UCase(Mid(Text, i, 1)))
            If AscCharCode < 65 Or AscCharCode > 90 Then Return False
        Next
        Return True
    End Function

    ' Returns true if and only if every character in the string is a decimal digit character.
    Public Function IsDigits(ByVal Text As String) As Boolean
        Dim i As Integer, AscCharCode As Integer
        For i = 1 To Len(Text)
            ' UCase has no effect on digits here; only codes 48–57 pass, and an empty Text returns
            ' True.
            AscCharCode = Asc(UCase(Mid(Text, i, 1)))
            If AscCharCode < 48 Or AscCharCode > 57 Then Return False
        Next
        Return True
    End Function

    ' Returns true if and only if every character in the string is a letter or digit.
    Public Function IsLettersAndDigits(ByVal Text As String) As Boolean
        Dim i As Integer, AscCharCode As Integer
        For i = 1 To Len(Text)
            AscCharCode = Asc(UCase(Mid(Text, i, 1)))
            ' A character passes if it is either an uppercased ASCII letter or an ASCII digit.
            If (AscCharCode < 65 Or AscCharCode > 90) And (AscCharCode < 48 Or AscCharCode > 57) Then Return False
        Next
        Return True
    End Function

    ' Returns true if and only if every character in the string is in a specified character set (given as a string).
    Public Function IsInSet(ByVal Text As String, ByVal CharacterSet As String, Optional ByVal CaseSensitive As Boolean = True) As Boolean
        Dim i As Integer
        For i = 1 To Len(Text)
            If CaseSensitive Then
                If InStr(1, CharacterSet, Mid(Text, i, 1), CompareMethod.Binary) = 0 Then Return False
            Else
                ' CompareMethod.Text matches without regard to case, so IsInSet("Ab",
                ' CHARSET_LETTERS_LCASE, False) is True. An empty Text returns True, and an empty
                ' CharacterSet rejects any character.
                If InStr(1, CharacterSet, Mid(Text, i, 1), CompareMethod.Text) = 0 Then Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Appends matches from strDirectory and all subfolders to files. An access error shows a
    ''' message and skips only that folder's remaining work. When GetFiles fails, the folder's
    ''' subfolders are not searched; other exceptions propagate to the caller.
    ''' </summary>
    Friend Sub RecursiveSearch(ByRef strDirectory As String, ByRef files As ArrayList, ByVal Pattern As String)
        Dim astrFiles() As String
        Dim astrDirectories() As String
        Try
            astrFiles = Directory.GetFiles(strDirectory, Pattern)
        Catch ex As System.UnauthorizedAccessException
            MessageBox.Show(ex.Message, "Exception!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' Files of a folder are added before any of its subfolders are visited, so the list is in
        ' depth-first, parent-first order. Pattern is applied separately in each folder.
        files.AddRange(astrFiles)
        Try
            astrDirectories = Directory.GetDirectories(strDirectory)
        Catch ex As System.UnauthorizedAccessException
            MessageBox.Show(ex.Message, "Exception!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Dim subDirectory As String
        For Each subDirectory In astrDirectories
            RecursiveSearch(subDirectory, files, Pattern)
        Next subDirectory
    End Sub

    ''' <summary>
    ''' Appends a number straight after the base name until no such file exists in the same folder:
    ''' "report.txt" gives "report1.txt", then "report2.txt".
    ''' </summary>
    Public Function VerifyFileName(ByVal Currentname As String) As String
        Try
            Dim blnHasCopy As Boolean
            Dim NewFileName As String, Extension As String
            Dim intFileNum As Integer

            If Not IsExist(Currentname) Then Return Currentname

            Extension = Path.GetExtension(Currentname)
            ' For a bare file name GetDirectoryName gives an empty string, and Combine then
            ' returns just the base name, so the search stays in the current folder.
            NewFileName = Path.Combine(Path.GetDirectoryName(Currentname), Path.GetFileNameWithoutExtension(Currentname))
            intFileNum = 1
            blnHasCopy = True

            Do
                ' The loop has no upper limit and stops at the first number with no existing file.
                ' IsExist checks only for files, so a folder with the candidate name does not
                ' count as taken.
                If IsExist(NewFileName & intFileNum.ToString & Extension) = False Then
                    NewFileName = NewFileName & intFileNum.ToString & Extension
                    blnHasCopy = False
                    Exit Do
                End If
                intFileNum = intFileNum + 1
            Loop While blnHasCopy

            Return NewFileName
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Function IsExist(ByVal filename As String) As Boolean
        If File.Exists(filename) = False Then Return False
        Return True
    End Function

End Module
