' Stand-in for ManagedFooty2, the .NET wrapper of the native Footy2 editor control for Windows,
' which is not to be had here. It is a RichTextBox with only the members Form1.vb calls: files
' read and saved in their own encoding and line ends, IsEdited, LineNum, DeleteKey, SearchText,
' and emphasis rules that colour strings, comments and keywords.
Namespace ManagedFooty2

    Public Class Footy2Exception
        Inherits Exception

        Public ReadOnly Property Code As Integer

        Public Sub New(ByVal code As Integer)
            MyBase.New("Footy2 error " & code)
            Me.Code = code
        End Sub
    End Class

    ''' <summary>
    ''' Which emphasis levels may stand inside a rule.
    ''' </summary>
    Public Class PermitLevel
        Private levels(31) As Boolean

        Public Sub AllowAll()
            For i As Integer = 0 To levels.Length - 1
                levels(i) = True
            Next
        End Sub

        Default Public Property Item(ByVal level As Integer) As Boolean
            Get
                Return levels(level)
            End Get
            Set(ByVal value As Boolean)
                levels(level) = value
            End Set
        End Property
    End Class

    Public Class Footy2Control
        Inherits RichTextBox

        Public Enum FontMode
            Text
        End Enum
        Public Enum CharSetMode
            Automatic
        End Enum
        Public Enum LineMode
            Automatic
        End Enum
        Public Enum EmpMode
            Force
            MeMo
            cmtowrd
        End Enum
        Public Enum EmpType
            Uniformed
            Camel
        End Enum
        Public Enum IndependentFlags
            AlwaysCheck
            KeywordAfterCheck
            FunctionOperatorCheck
            IntPreAfterCheck
        End Enum
        <Flags()>
        Public Enum SearchFlags
            MatchCase = 1
            ReverseSearch = 2
            FindNext = 4
        End Enum

        Private Class Emphasis
            Public Pattern As String
            Public IsWord As Boolean
            Public Color As Color
        End Class

        Private edited As Boolean
        Private quiet As Boolean
        Private fileEncoding As Encoding
        Private lineEnd As String
        Private added As New List(Of Emphasis)
        ' Strings and comments, one group each, found in one left-to-right pass.
        Private ranges As Regex
        Private rangeColors As New List(Of Color)
        Private words As New List(Of KeyValuePair(Of Regex, Color))

        Public Sub New()
            WordWrap = False
        End Sub

        Public ReadOnly Property IsEdited As Boolean
            Get
                Return edited
            End Get
        End Property

        ''' <summary>The caret's line, counted from 1.</summary>
        Public ReadOnly Property LineNum As Integer
            Get
                Return GetLineFromCharIndex(SelectionStart) + 1
            End Get
        End Property

        Public Sub SetFontFace(ByVal mode As FontMode, ByVal name As String)
            Quietly(Sub() Font = New Font(name, Font.Size))
            ShowEmphasis()
        End Sub

        Public Sub SetFontSize(ByVal size As Single)
            Quietly(Sub() Font = New Font(Font.FontFamily, size))
            ShowEmphasis()
        End Sub

        ''' <summary>A new text is saved as Shift-JIS with CRLF, as cprb reads scripts.</summary>
        Public Sub CreateNew()
            SetText("", Encoding.GetEncoding(932), vbCrLf)
        End Sub

        ''' <summary>
        ''' Tells the encoding: a byte-order mark, else UTF-8 where the bytes are valid UTF-8, else
        ''' Shift-JIS.
        ''' </summary>
        Public Sub ReadFile(ByVal path As String, ByVal charSet As CharSetMode)
            Dim bytes As Byte() = File.ReadAllBytes(path)
            Dim found As Encoding = Encoding.GetEncoding(932)
            For Each candidate As Encoding In {New UTF8Encoding(True), Encoding.Unicode, Encoding.BigEndianUnicode}
                Dim mark As Byte() = candidate.GetPreamble()
                If bytes.Length >= mark.Length AndAlso bytes.Take(mark.Length).SequenceEqual(mark) Then
                    found = candidate
                    Exit For
                End If
            Next
            If found.GetPreamble().Length = 0 Then
                Try
                    Call New UTF8Encoding(False, True).GetString(bytes)
                    found = New UTF8Encoding(False)
                Catch ex As DecoderFallbackException
                End Try
            End If
            Dim skip As Integer = found.GetPreamble().Length
            Dim content As String = found.GetString(bytes, skip, bytes.Length - skip)
            SetText(content, found, If(content.Contains(vbLf) AndAlso Not content.Contains(vbCrLf), vbLf, vbCrLf))
        End Sub

        ''' <summary>Writes the text back in the encoding and line ends it was read with.</summary>
        Public Overloads Sub SaveFile(ByVal path As String, ByVal charSet As CharSetMode, ByVal lineMode As LineMode)
            File.WriteAllText(path, Text.Replace(vbLf, lineEnd), fileEncoding)
            edited = False
        End Sub

        Private Sub SetText(ByVal content As String, ByVal encoding As Encoding, ByVal ends As String)
            fileEncoding = encoding
            lineEnd = ends
            Text = content.Replace(vbCrLf, vbLf)
            ClearUndo()
            edited = False
        End Sub

        ''' <summary>Pastes the clipboard's text, without the rich text format's paragraph end.</summary>
        Public Shadows Sub Paste()
            If Clipboard.ContainsText() Then
                SelectedText = Clipboard.GetText()
            End If
        End Sub

        ''' <summary>What the Delete key does: the selection, else the character after the caret.</summary>
        Public Sub DeleteKey()
            If SelectionLength = 0 AndAlso SelectionStart < TextLength Then
                SelectionLength = 1
            End If
            SelectedText = ""
        End Sub

        ''' <summary>
        ''' Selects the next match after the caret, with FindNext after the selection, or with
        ''' ReverseSearch the last one before the selection. No wrapping. Code -1: an empty text;
        ''' -8: no match.
        ''' </summary>
        Public Sub SearchText(ByVal str As String, ByVal flags As SearchFlags)
            If str = "" Then
                Throw New Footy2Exception(-1)
            End If
            Dim comparison As StringComparison = If(flags.HasFlag(SearchFlags.MatchCase), StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim found As Integer = -1
            If flags.HasFlag(SearchFlags.ReverseSearch) Then
                If SelectionStart > 0 Then
                    found = Text.LastIndexOf(str, SelectionStart - 1, comparison)
                End If
            Else
                found = Text.IndexOf(str, SelectionStart + If(flags.HasFlag(SearchFlags.FindNext), SelectionLength, 0), comparison)
            End If
            If found = -1 Then
                Throw New Footy2Exception(-8)
            End If
            [Select](found, str.Length)
        End Sub

        Public Sub ClearEmphasis()
            added.Clear()
        End Sub

        ''' <summary>
        ''' A rule with a second string colours from str1 to str2, one with EmpMode.MeMo and no
        ''' second string to the end of the line, and a cmtowrd rule colours str1 as a whole word,
        ''' in any case for EmpType.Camel. Nothing shows until FlushEmphasis.
        ''' </summary>
        Public Sub AddEmphasis(ByVal str1 As String, ByVal str2 As String, ByVal mode As EmpMode, ByVal type As EmpType, ByVal level As Integer, ByVal permit As PermitLevel, ByVal flags As IndependentFlags, ByVal color As Color)
            Dim pattern As String = Regex.Escape(str1)
            If mode = EmpMode.cmtowrd Then
                pattern = "(?<!\w)" & pattern & "(?!\w)"
            ElseIf str2 <> "" Then
                pattern &= ".*?(?:" & Regex.Escape(str2) & "|$)"
            Else
                pattern &= ".*"
            End If
            If type = EmpType.Camel Then
                pattern = "(?i:" & pattern & ")"
            End If
            added.Add(New Emphasis With {.Pattern = pattern, .IsWord = mode = EmpMode.cmtowrd, .Color = color})
        End Sub

        Public Sub FlushEmphasis()
            Dim groups As New List(Of String)
            rangeColors.Clear()
            words.Clear()
            For Each e As Emphasis In added
                If e.IsWord Then
                    words.Add(New KeyValuePair(Of Regex, Color)(New Regex(e.Pattern), e.Color))
                Else
                    groups.Add("(" & e.Pattern & ")")
                    rangeColors.Add(e.Color)
                End If
            Next
            ranges = New Regex(String.Join("|", groups), RegexOptions.Multiline)
            ShowEmphasis()
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If Not quiet Then
                edited = True
                ShowEmphasis()
            End If
        End Sub

        ''' <summary>
        ''' Colours the whole text; strings and comments win over words. The caret, the selection and
        ''' IsEdited stay as they were.
        ''' </summary>
        Private Sub ShowEmphasis()
            If ranges Is Nothing Then
                Return
            End If
            Quietly(
                Sub()
                    Dim start As Integer = SelectionStart
                    Dim length As Integer = SelectionLength
                    Dim content As String = Text
                    Dim inRange(content.Length) As Boolean
                    SelectAll()
                    SelectionColor = ForeColor
                    For Each m As Match In ranges.Matches(content)
                        For g As Integer = 1 To rangeColors.Count
                            If m.Groups(g).Success Then
                                Colour(m.Index, m.Length, rangeColors(g - 1))
                            End If
                        Next
                        For i As Integer = m.Index To m.Index + m.Length - 1
                            inRange(i) = True
                        Next
                    Next
                    For Each word As KeyValuePair(Of Regex, Color) In words
                        For Each m As Match In word.Key.Matches(content)
                            If Not inRange(m.Index) Then
                                Colour(m.Index, m.Length, word.Value)
                            End If
                        Next
                    Next
                    [Select](start, length)
                End Sub)
        End Sub

        Private Sub Colour(ByVal start As Integer, ByVal length As Integer, ByVal color As Color)
            [Select](start, length)
            SelectionColor = color
        End Sub

        ''' <summary>Runs a change of look that is no edit and shows no colours anew.</summary>
        Private Sub Quietly(ByVal change As Action)
            quiet = True
            Try
                change()
            Finally
                quiet = False
            End Try
        End Sub
    End Class
End Namespace
