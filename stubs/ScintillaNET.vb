' Stand-in for ScintillaNET built on a WinForms TextBox, written from ScriptEditor's calls.
' Only the types and members that ScriptEditor.vb and ScriptEditor.Designer.vb use are here.
' The text, caret, keyboard, mouse and zoom behaviour is real. Lexing, configuration, margins
' and indentation are plain settings that keep their values and do nothing else. There is no
' syntax colouring.
Imports System.ComponentModel

Namespace ScintillaNET

    Public Enum Lexer
        Null = 1
        Lua = 15
    End Enum

    Public Enum SmartIndent
        None = 0
        CPP = 1
        CPP2 = 4
        Simple = 2
    End Enum

    ''' <summary>Editor commands. Only ZoomIn and ZoomOut do anything; other values are ignored.</summary>
    Public Enum BindableCommand
        ZoomIn = 2333
        ZoomOut = 2334
    End Enum

    Public Class CharAddedEventArgs
        Inherits EventArgs

        Public Sub New(ByVal ch As Char)
            _ch = ch
        End Sub

        Private ReadOnly _ch As Char
        Public ReadOnly Property Ch As Char
            Get
                Return _ch
            End Get
        End Property
    End Class

    ''' <summary>Plain lexer settings. Colorize does nothing, since the TextBox has one colour.</summary>
    Public Class Lexing
        Public Property Lexer As Lexer = ScintillaNET.Lexer.Null
        Public Property LexerName As String = ""
        Public Property LineCommentPrefix As String = ""
        Public Property StreamCommentPrefix As String = ""
        Public Property StreamCommentSufix As String = ""

        Public Sub Colorize()
        End Sub
    End Class

    Public Class Indentation
        Public Property ShowGuides As Boolean
        Public Property SmartIndentType As SmartIndent = SmartIndent.None
    End Class

    Public Class Margin
        Public Property Width As Integer
    End Class

    Public Class MarginCollection
        Private ReadOnly _items As Margin() = {New Margin(), New Margin(), New Margin(), New Margin(), New Margin()}

        Default Public ReadOnly Property Item(ByVal index As Integer) As Margin
            Get
                Return _items(index)
            End Get
        End Property
    End Class

    ''' <summary>Caret and word positions, as character indexes into Text.</summary>
    Public Class NativeInterface
        Private ReadOnly _owner As Scintilla

        Friend Sub New(ByVal owner As Scintilla)
            _owner = owner
        End Sub

        Public Function GetCurrentPos() As Integer
            ' Scintilla itself counts positions in bytes of the document's encoding, so for
            ' non-ASCII text these character indexes differ from the real control's.
            Return _owner.SelectionStart
        End Function

        ''' <summary>
        ''' Start of the word that ends at pos. With onlyWordCharacters True only letters, digits
        ''' and underscores count as a word; with False the run of same-kind characters before pos
        ''' is used (word, blank or punctuation).
        ''' </summary>
        Public Function WordStartPosition(ByVal pos As Integer, ByVal onlyWordCharacters As Boolean) As Integer
            Dim text As String = _owner.Text
            If pos > text.Length Then pos = text.Length
            If pos <= 0 Then Return 0
            Dim start As Integer = pos
            If onlyWordCharacters Then
                While start > 0 AndAlso Scintilla.IsWordChar(text(start - 1))
                    start -= 1
                End While
            Else
                Dim kind As Integer = Scintilla.CharKind(text(pos - 1))
                While start > 0 AndAlso Scintilla.CharKind(text(start - 1)) = kind
                    start -= 1
                End While
            End If
            Return start
        End Function

        Public Function WordEndPosition(ByVal pos As Integer, ByVal onlyWordCharacters As Boolean) As Integer
            Dim text As String = _owner.Text
            If pos < 0 Then pos = 0
            If pos >= text.Length Then Return text.Length
            Dim [end] As Integer = pos
            If onlyWordCharacters Then
                While [end] < text.Length AndAlso Scintilla.IsWordChar(text([end]))
                    [end] += 1
                End While
            Else
                Dim kind As Integer = Scintilla.CharKind(text(pos))
                While [end] < text.Length AndAlso Scintilla.CharKind(text([end])) = kind
                    [end] += 1
                End While
            End If
            Return [end]
        End Function
    End Class

    ''' <summary>
    ''' Completion list. Show(n) takes the n characters before the caret as the typed prefix and
    ''' lists the words of List that start with it in a small ListBox under the caret. Up/Down pick,
    ''' Enter/Tab or double-click insert, Escape closes. Nothing is shown for an empty prefix or
    ''' when nothing matches.
    ''' </summary>
    Public Class AutoComplete
        Private ReadOnly _owner As Scintilla
        Private _popup As ListBox
        Private _lengthEntered As Integer

        Friend Sub New(ByVal owner As Scintilla)
            _owner = owner
        End Sub

        Public Property AutoHide As Boolean = True
        Public Property AutomaticLengthEntered As Boolean = True
        Public Property CancelAtStart As Boolean = True
        Public Property DropRestOfWord As Boolean
        ''' <summary>
        ''' FillUpCharacters, StopCharacters and CancelAtStart keep their values but are never read.
        ''' Unlike Scintilla, no typed fill-up or stop character accepts or cancels the list, and
        ''' moving the caret before the typed start does not close it.
        ''' </summary>
        Public Property FillUpCharacters As String = ""
        Public Property ImageSeparator As Char = "?"c
        Public Property IsCaseSensitive As Boolean = True
        Public Property ListSeparator As Char = " "c
        Public Property MaxHeight As Integer = 5
        Public Property MaxWidth As Integer
        Public Property SingleLineAccept As Boolean
        Public Property StopCharacters As String = ""

        Private ReadOnly _list As New List(Of String)
        Public ReadOnly Property List As List(Of String)
            Get
                Return _list
            End Get
        End Property

        ''' <summary>List joined with ListSeparator; setting it replaces List.</summary>
        Public Property ListString As String
            Get
                Return String.Join(ListSeparator.ToString(), _list)
            End Get
            Set(ByVal value As String)
                _list.Clear()
                If Not String.IsNullOrEmpty(value) Then
                    _list.AddRange(value.Split(New Char() {ListSeparator}, StringSplitOptions.RemoveEmptyEntries))
                End If
            End Set
        End Property

        Public ReadOnly Property IsActive As Boolean
            Get
                Return _popup IsNot Nothing AndAlso _popup.Visible
            End Get
        End Property

        Public Sub Show()
            ' Show() passes 0, which Show(Integer) treats as nothing typed and so closes the list.
            ' AutomaticLengthEntered is never read here, whereas ScintillaNET's Show() can work
            ' out the typed length from the word before the caret.
            Show(0)
        End Sub

        Public Sub Show(ByVal lengthEntered As Integer)
            Dim caret As Integer = _owner.SelectionStart
            ' A length of 0 closes the list in this stub. Scintilla's own auto-completion shows
            ' its whole list when nothing has been typed.
            If lengthEntered <= 0 OrElse lengthEntered > caret OrElse _list.Count = 0 Then
                Cancel()
                Return
            End If
            Dim prefix As String = _owner.Text.Substring(caret - lengthEntered, lengthEntered)
            Dim cmp As StringComparison = If(IsCaseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim matches As New List(Of String)
            ' Only words that start with the prefix are put in the list, and a word equal to the
            ' prefix is left out. Scintilla instead keeps its whole list and moves the selection
            ' to the first match.
            For Each word As String In _list
                If word IsNot Nothing AndAlso word.StartsWith(prefix, cmp) AndAlso Not word.Equals(prefix, cmp) Then
                    matches.Add(word)
                End If
            Next
            If matches.Count = 0 OrElse _owner.Parent Is Nothing Then
                Cancel()
                Return
            End If
            _lengthEntered = lengthEntered
            EnsurePopup()
            _popup.BeginUpdate()
            _popup.Items.Clear()
            For Each word As String In matches
                _popup.Items.Add(word)
            Next
            _popup.SelectedIndex = 0
            _popup.EndUpdate()
            _popup.Font = _owner.Font
            Dim rows As Integer = Math.Max(1, Math.Min(matches.Count, If(MaxHeight > 0, MaxHeight, 5)))
            Dim width As Integer = 80
            For Each word As String In matches
                width = Math.Max(width, TextRenderer.MeasureText(word, _popup.Font).Width + 24)
            Next
            If MaxWidth > 0 Then width = Math.Min(width, MaxWidth * TextRenderer.MeasureText("M", _popup.Font).Width + 24)
            _popup.Size = New Size(width, rows * _popup.ItemHeight + 4)
            Dim at As Point = _owner.GetPositionFromCharIndex(Math.Max(0, caret - lengthEntered))
            at.Y += _owner.Font.Height + 2
            Dim onParent As Point = _owner.Parent.PointToClient(_owner.PointToScreen(at))
            _popup.Location = onParent
            _popup.Visible = True
            _popup.BringToFront()
        End Sub

        Public Sub Cancel()
            If _popup IsNot Nothing Then _popup.Visible = False
        End Sub

        ''' <summary>Replaces the typed prefix with the selected word and closes the list.</summary>
        Public Sub Accept()
            If Not IsActive OrElse _popup.SelectedItem Is Nothing Then
                Cancel()
                Return
            End If
            Dim word As String = CStr(_popup.SelectedItem)
            Dim caret As Integer = _owner.SelectionStart
            Dim start As Integer = Math.Max(0, caret - _lengthEntered)
            Dim [end] As Integer = caret
            If DropRestOfWord Then [end] = _owner.NativeInterface.WordEndPosition(caret, True)
            Cancel()
            _owner.Select(start, [end] - start)
            _owner.SelectedText = word
            _owner.Focus()
        End Sub

        ''' <summary>Keys for the open list. Returns True when the key was used.</summary>
        Friend Function HandleKey(ByVal key As Keys) As Boolean
            If Not IsActive Then Return False
            Select Case key
                Case Keys.Down
                    If _popup.SelectedIndex < _popup.Items.Count - 1 Then _popup.SelectedIndex += 1
                    Return True
                Case Keys.Up
                    If _popup.SelectedIndex > 0 Then _popup.SelectedIndex -= 1
                    Return True
                Case Keys.Enter, Keys.Tab
                    Accept()
                    Return True
                Case Keys.Escape
                    Cancel()
                    Return True
            End Select
            Return False
        End Function

        Private Sub EnsurePopup()
            If _popup IsNot Nothing AndAlso _popup.Parent Is _owner.Parent Then Return
            If _popup IsNot Nothing Then _popup.Dispose()
            _popup = New ListBox()
            _popup.Visible = False
            _popup.TabStop = False
            _popup.IntegralHeight = False
            AddHandler _popup.DoubleClick, Sub(s, e) Accept()
            _owner.Parent.Controls.Add(_popup)
        End Sub

        Friend Sub DisposePopup()
            If _popup IsNot Nothing Then
                _popup.Dispose()
                _popup = Nothing
            End If
        End Sub
    End Class

    ''' <summary>Runs editor commands: ZoomIn/ZoomOut change the font size by one point.</summary>
    Public Class Commands
        Private ReadOnly _owner As Scintilla

        Friend Sub New(ByVal owner As Scintilla)
            _owner = owner
        End Sub

        Public Function Execute(ByVal command As BindableCommand) As Boolean
            Select Case command
                Case BindableCommand.ZoomIn
                    _owner.Zoom += 1
                    Return True
                Case BindableCommand.ZoomOut
                    _owner.Zoom -= 1
                    Return True
            End Select
            Return False
        End Function
    End Class

    ''' <summary>
    ''' A multiline TextBox with ScintillaNET's settings objects. CharAdded is raised after each
    ''' character the user types has been inserted.
    ''' </summary>
    Public Class Scintilla
        Inherits TextBox
        Implements ISupportInitialize

        Private ReadOnly _lexing As New Lexing()
        Private ReadOnly _configurationManager As New Configuration.ConfigurationManager()
        Private ReadOnly _indentation As New Indentation()
        Private ReadOnly _margins As New MarginCollection()
        Private ReadOnly _autoComplete As AutoComplete
        Private ReadOnly _nativeInterface As NativeInterface
        Private ReadOnly _commands As Commands
        Private _baseFontSize As Single
        Private _zoom As Integer
        Private _pendingChar As Char?
        Private _initializing As Boolean

        Public Event CharAdded As EventHandler(Of CharAddedEventArgs)

        Public Sub New()
            MyBase.New()
            _autoComplete = New AutoComplete(Me)
            _nativeInterface = New NativeInterface(Me)
            _commands = New Commands(Me)
            Multiline = True
            AcceptsReturn = True
            AcceptsTab = True
            WordWrap = False
            ScrollBars = ScrollBars.Both
            HideSelection = False
            MaxLength = Integer.MaxValue
            Font = New Font(FontFamily.GenericMonospace, 10.0!, FontStyle.Regular, GraphicsUnit.Point)
            _baseFontSize = Font.SizeInPoints
        End Sub

        Public ReadOnly Property Lexing As Lexing
            Get
                Return _lexing
            End Get
        End Property

        Public ReadOnly Property ConfigurationManager As Configuration.ConfigurationManager
            Get
                Return _configurationManager
            End Get
        End Property

        Public ReadOnly Property Indentation As Indentation
            Get
                Return _indentation
            End Get
        End Property

        Public ReadOnly Property Margins As MarginCollection
            Get
                Return _margins
            End Get
        End Property

        Public ReadOnly Property AutoComplete As AutoComplete
            Get
                Return _autoComplete
            End Get
        End Property

        Public ReadOnly Property NativeInterface As NativeInterface
            Get
                Return _nativeInterface
            End Get
        End Property

        Public ReadOnly Property Commands As Commands
            Get
                Return _commands
            End Get
        End Property

        ''' <summary>Points added to the base font size, from -10 to +20.</summary>
        Public Property Zoom As Integer
            Get
                Return _zoom
            End Get
            Set(ByVal value As Integer)
                value = Math.Max(-10, Math.Min(20, value))
                Dim size As Single = Math.Max(2.0!, _baseFontSize + value)
                _zoom = value
                If Math.Abs(Font.SizeInPoints - size) > 0.01! Then
                    Font = New Font(Font.FontFamily, size, Font.Style, GraphicsUnit.Point)
                End If
            End Set
        End Property

        Friend Shared Function IsWordChar(ByVal c As Char) As Boolean
            Return Char.IsLetterOrDigit(c) OrElse c = "_"c
        End Function

        ''' <summary>0 word, 1 blank, 2 line end, 3 punctuation.</summary>
        Friend Shared Function CharKind(ByVal c As Char) As Integer
            If IsWordChar(c) Then Return 0
            If c = ControlChars.Cr OrElse c = ControlChars.Lf Then Return 2
            If Char.IsWhiteSpace(c) Then Return 1
            Return 3
        End Function

        Protected Overridable Sub OnCharAdded(ByVal e As CharAddedEventArgs)
            RaiseEvent CharAdded(Me, e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            _pendingChar = Nothing
            If Not e.Control AndAlso Not e.Alt AndAlso _autoComplete.HandleKey(e.KeyCode) Then
                e.Handled = True
                e.SuppressKeyPress = True
                Return
            End If
            If e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Home OrElse e.KeyCode = Keys.End _
                OrElse e.KeyCode = Keys.PageUp OrElse e.KeyCode = Keys.PageDown OrElse e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                _autoComplete.Cancel()
            End If
            MyBase.OnKeyDown(e)
        End Sub

        ' KeyPress comes before the TextBox inserts the character, so the character is remembered
        ' here and CharAdded is raised from OnTextChanged once it is in Text.
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse [ReadOnly] OrElse Not Enabled Then
                _pendingChar = Nothing
                Return
            End If
            Dim c As Char = e.KeyChar
            If c = ControlChars.Cr OrElse c = ControlChars.Lf OrElse c = ControlChars.Tab OrElse Not Char.IsControl(c) Then
                _pendingChar = c
            Else
                _pendingChar = Nothing
                If c = ControlChars.Back AndAlso _autoComplete.AutoHide Then _autoComplete.Cancel()
            End If
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If _pendingChar.HasValue Then
                Dim c As Char = _pendingChar.Value
                _pendingChar = Nothing
                OnCharAdded(New CharAddedEventArgs(c))
            End If
        End Sub

        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            _pendingChar = Nothing
            MyBase.OnKeyUp(e)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            _autoComplete.Cancel()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            _autoComplete.Cancel()
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            If Not Enabled Then _autoComplete.Cancel()
            MyBase.OnEnabledChanged(e)
        End Sub

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            _autoComplete.DisposePopup()
            MyBase.OnParentChanged(e)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then _autoComplete.DisposePopup()
            MyBase.Dispose(disposing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
        End Sub
    End Class

End Namespace

Namespace ScintillaNET.Configuration

    Public Enum ConfigurationLoadOrder
        BuiltInCustomUser = 0
        BuiltInUserCustom = 1
        CustomBuiltInUser = 2
        CustomUserBuiltIn = 3
        UserBuiltInCustom = 4
        UserCustomBuiltIn = 5
    End Enum

    ''' <summary>Plain configuration settings. No file is read.</summary>
    Public Class ConfigurationManager
        Public Property CustomLocation As String = ""
        Public Property Language As String = ""
        Public Property LoadOrder As ConfigurationLoadOrder = ConfigurationLoadOrder.BuiltInCustomUser
    End Class

End Namespace
