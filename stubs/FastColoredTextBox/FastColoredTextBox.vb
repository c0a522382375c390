' Stand-in for the FastColoredTextBox code editor control (FastColoredTextBoxNS), written from
' the project's callers (IHLTextEditor, frmEditSource). A multi-line WinForms TextBox does the
' editing; syntax colouring, folding marks, zoom and the service colours are not drawn: their
' values are kept as plain properties. Find, replace and go-to open the plain dialogs below.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace FastColoredTextBoxNS

    ''' <summary>Syntax of the edited text. Only HTML is indented (DoAutoIndent).</summary>
    Public Enum Language
        ''' <summary>
        ''' The library's Language enum has further members, among them CSharp, VB, XML and SQL.
        ''' This stub keeps only Custom and HTML, so code that names another language does not
        ''' compile against it.
        ''' </summary>
        Custom
        HTML
    End Enum

    ''' <summary>Colours of the editor's service marks; kept (designer resources), not drawn.</summary>
    <Serializable()>
    Public Class ServiceColors
    End Class

    Public Class FastColoredTextBox
        Inherits TextBox
        Implements ISupportInitialize

        Public Sub New()
            Multiline = True
            AcceptsReturn = True
            AcceptsTab = True
            WordWrap = False
            ScrollBars = ScrollBars.Both
            HideSelection = False
            MaxLength = Integer.MaxValue
        End Sub

        Public Property Language As Language = Language.Custom
        Public Property DescriptionFile As String = ""
        Public Property ShowFoldingLines As Boolean
        Public Property IsReplaceMode As Boolean
        Public Property AutoCompleteBracketsList As Char() = New Char() {}
        Public Property AutoScrollMinSize As Size
        Public Property BackBrush As Brush
        Public Property CharHeight As Integer
        Public Property CharWidth As Integer
        Public Property DisabledColor As Color
        Public Property Paddings As Padding
        Public Property SelectionColor As Color
        Public Property ServiceColors As ServiceColors
        Public Property Zoom As Integer = 100

        ''' <summary>Number of lines; an empty text has one.</summary>
        Public ReadOnly Property LinesCount As Integer
            Get
                Return Math.Max(1, Lines.Length)
            End Get
        End Property

        Private Shared ReadOnly TagPattern As New Regex("<(/?)([A-Za-z][\w:-]*)[^>]*?(/?)>")
        Private Shared ReadOnly VoidTags As String() = {"br", "img", "hr", "input", "meta", "link"}

        ''' <summary>
        ''' HTML: re-indents every line by the depth of the tags left open before it; a line that
        ''' starts by closing tags is set out at the depth they return to.
        ''' </summary>
        Public Sub DoAutoIndent()
            If Language <> Language.HTML Then Return
            Dim src As String() = Lines
            Dim depth As Integer = 0
            For i As Integer = 0 To src.Length - 1
                Dim line As String = src(i).Trim()
                Dim delta As Integer = 0, leading As Integer = 0, pos As Integer = 0
                For Each m As Match In TagPattern.Matches(line)
                    If m.Groups(1).Value = "/" Then
                        delta -= 1
                        If m.Index = pos Then leading += 1 : pos += m.Length
                    ElseIf m.Groups(3).Value = "" AndAlso Array.IndexOf(VoidTags, m.Groups(2).Value.ToLower()) < 0 Then
                        delta += 1
                    End If
                Next
                src(i) = New String(" "c, 4 * Math.Max(0, depth - leading)) & line
                depth = Math.Max(0, depth + delta)
            Next
            Text = String.Join(vbCrLf, src)
        End Sub

        Public Sub ShowFindDialog()
            ' This stub shows the find dialog modally, so the text cannot be edited until the
            ' dialog closes. The library's ShowFindDialog shows its find form modeless and keeps
            ' that form for reuse.
            Using f As New FindReplaceForm(Me, False)
                f.ShowDialog(FindForm())
            End Using
        End Sub

        Public Sub ShowReplaceDialog()
            ' This stub also shows the replace dialog modally, through the same find-and-replace
            ' form as ShowFindDialog.
            Using f As New FindReplaceForm(Me, True)
                f.ShowDialog(FindForm())
            End Using
        End Sub

        ''' <summary>Asks for a line number and puts the caret at the start of that line.</summary>
        Public Sub ShowGoToDialog()
            Using f As New Form With {.Text = "Go to line", .FormBorderStyle = FormBorderStyle.FixedDialog,
                                      .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False,
                                      .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(260, 70)}
                Dim current As Integer = Text.Substring(0, SelectionStart).Split(ChrW(10)).Length
                Dim num As New NumericUpDown With {.Minimum = 1, .Maximum = LinesCount, .Value = Math.Min(current, LinesCount), .Location = New Point(10, 10), .Width = 150}
                Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(170, 8)}
                Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(170, 38)}
                f.Controls.AddRange(New Control() {num, ok, cancel})
                f.AcceptButton = ok
                f.CancelButton = cancel
                If f.ShowDialog(FindForm()) = DialogResult.OK Then
                    Dim pos As Integer = 0
                    For n As Integer = 2 To CInt(num.Value)
                        pos = Text.IndexOf(ChrW(10), pos) + 1
                    Next
                    [Select](pos, 0)
                    ScrollToCaret()
                    Focus()
                End If
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Find (and replace) in a FastColoredTextBox, searching on from the selection.</summary>
    Friend Class FindReplaceForm
        Inherits Form

        Private ReadOnly editor As FastColoredTextBox
        Private ReadOnly txtFind As New TextBox With {.Location = New Point(90, 10), .Width = 200}
        Private ReadOnly txtReplace As New TextBox With {.Location = New Point(90, 40), .Width = 200}
        Private ReadOnly chkCase As New CheckBox With {.Text = "Match case", .Location = New Point(90, 70), .AutoSize = True}

        Public Sub New(target As FastColoredTextBox, replace As Boolean)
            editor = target
            Text = If(replace, "Replace", "Find")
            FormBorderStyle = FormBorderStyle.FixedDialog
            MinimizeBox = False
            MaximizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(400, If(replace, 130, 100))
            txtFind.Text = editor.SelectedText
            Controls.AddRange(New Control() {New Label With {.Text = "Find:", .Location = New Point(10, 13), .AutoSize = True}, txtFind, chkCase})
            Dim btnNext As New Button With {.Text = "Find next", .Location = New Point(305, 8), .Width = 85}
            AddHandler btnNext.Click, Sub() FindNext()
            Dim btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel, .Location = New Point(305, If(replace, 98, 38)), .Width = 85}
            Controls.AddRange(New Control() {btnNext, btnClose})
            AcceptButton = btnNext
            CancelButton = btnClose
            If replace Then
                chkCase.Top = 100
                Dim btnReplace As New Button With {.Text = "Replace", .Location = New Point(305, 38), .Width = 85}
                AddHandler btnReplace.Click, Sub() ReplaceOne()
                Dim btnAll As New Button With {.Text = "Replace all", .Location = New Point(305, 68), .Width = 85}
                AddHandler btnAll.Click, Sub() ReplaceAll()
                Controls.AddRange(New Control() {New Label With {.Text = "Replace with:", .Location = New Point(10, 43), .AutoSize = True}, txtReplace, btnReplace, btnAll})
            End If
        End Sub

        Private ReadOnly Property Comparison As StringComparison
            Get
                Return If(chkCase.Checked, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        ''' <summary>Selects the next match after the selection, wrapping to the start once.</summary>
        Private Function FindNext() As Boolean
            If txtFind.Text = "" Then Return False
            Dim from As Integer = editor.SelectionStart + editor.SelectionLength
            Dim at As Integer = editor.Text.IndexOf(txtFind.Text, Math.Min(from, editor.TextLength), Comparison)
            If at < 0 Then at = editor.Text.IndexOf(txtFind.Text, 0, Comparison)
            If at < 0 Then
                MessageBox.Show(Me, "Not found: " & txtFind.Text, Text)
                Return False
            End If
            editor.Select(at, txtFind.Text.Length)
            editor.ScrollToCaret()
            Return True
        End Function

        Private Sub ReplaceOne()
            If txtFind.Text <> "" AndAlso String.Equals(editor.SelectedText, txtFind.Text, Comparison) Then
                editor.SelectedText = txtReplace.Text
            End If
            FindNext()
        End Sub

        Private Sub ReplaceAll()
            If txtFind.Text = "" Then Return
            Dim pattern As String = Regex.Escape(txtFind.Text)
            Dim options As RegexOptions = If(chkCase.Checked, RegexOptions.None, RegexOptions.IgnoreCase)
            editor.Text = Regex.Replace(editor.Text, pattern, txtReplace.Text.Replace("$", "$$"), options)
        End Sub
    End Class

End Namespace
