' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinMaskedEdit): a masked
' editor on the WinForms MaskedTextBox, written from the project's callers. Styling values are
' kept as plain properties.
Imports System.ComponentModel
Imports System.Linq
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinMaskedEdit

    ''' <summary>What the text of a masked editor includes besides the entered characters.</summary>
    Public Enum MaskMode
        Raw = 0
    End Enum

    ''' <summary>The kind of value a masked editor edits.</summary>
    Public Enum EditAsType
        [Integer] = 1
        [Double] = 2
        [Date] = 3
        Time = 4
        Currency = 5
        [String] = 6
    End Enum

    ''' <summary>A part of an input mask: a run of digit places or one literal character.</summary>
    Public MustInherit Class SectionBase
        Friend Sub New(start As Integer, length As Integer)
            Me.Start = start
            Me.Length = length
        End Sub
        ''' <summary>Position of the section's first character in the editor's text.</summary>
        Friend ReadOnly Start As Integer
        Friend ReadOnly Length As Integer
    End Class

    Public Class LiteralSection
        Inherits SectionBase
        Friend Sub New(start As Integer, character As Char)
            MyBase.New(start, 1)
            Me.Character = character
        End Sub
        Friend ReadOnly Character As Char
    End Class

    ''' <summary>A run of digit places ("n" in the mask); its number is held to MaxValue.</summary>
    Public Class NumberSection
        Inherits SectionBase
        Friend Sub New(start As Integer, length As Integer)
            MyBase.New(start, length)
            MaxValue = CInt(Math.Pow(10, length)) - 1
        End Sub
        Public Property MaxValue As Integer
    End Class

    Public Class SectionsCollection
        Inherits System.Collections.ObjectModel.Collection(Of SectionBase)
    End Class

    ''' <summary>
    ''' A text editor that takes input only as its InputMask allows: "n" is a digit place, "\x" or
    ''' any other character a literal.
    ''' </summary>
    Public Class UltraMaskedEdit
        Inherits MaskedTextBox
        Implements ISupportInitialize

        Private _inputMask As String = ""
        Private _displayMode As MaskMode

        Public ReadOnly Property Sections As New SectionsCollection

        Public Property InputMask As String
            Get
                Return _inputMask
            End Get
            Set(value As String)
                _inputMask = If(value, "")
                Sections.Clear()
                Dim m As New System.Text.StringBuilder
                Dim pos = 0
                Dim i = 0
                While i < _inputMask.Length
                    Dim c = _inputMask(i)
                    If c = "n"c Then
                        Dim start = pos
                        While i < _inputMask.Length AndAlso _inputMask(i) = "n"c
                            m.Append("9"c)
                            pos += 1
                            i += 1
                        End While
                        Sections.Add(New NumberSection(start, pos - start))
                        Continue While
                    End If
                    If c = "\"c AndAlso i + 1 < _inputMask.Length Then i += 1 : c = _inputMask(i)
                    Sections.Add(New LiteralSection(pos, c))
                    m.Append("\"c).Append(c)
                    pos += 1
                    i += 1
                End While
                Mask = m.ToString()
            End Set
        End Property

        ''' <summary>Raw leaves the literals out of Text and Value; the other modes keep them.</summary>
        Public Property DisplayMode As MaskMode
            Get
                Return _displayMode
            End Get
            Set(value As MaskMode)
                _displayMode = value
                TextMaskFormat = If(value = MaskMode.Raw, MaskFormat.ExcludePromptAndLiterals, MaskFormat.IncludeLiterals)
            End Set
        End Property

        ''' <summary>The text; a value holding the mask's literals (e.g. "10.0.0.1") fills each number section with its part.</summary>
        Public Property Value As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Dim s = If(value Is Nothing OrElse TypeOf value Is DBNull, "", value.ToString())
                If Not Sections.OfType(Of LiteralSection)().Any(Function(l) s.Contains(l.Character)) Then Text = s : Return
                Dim chars = New String(PromptChar, MaskedTextProvider.Length).ToCharArray()
                Dim k = 0
                For Each sec In Sections
                    Dim lit = TryCast(sec, LiteralSection)
                    If lit IsNot Nothing Then
                        chars(lit.Start) = lit.Character
                        If k < s.Length AndAlso s(k) = lit.Character Then k += 1
                    Else
                        Dim part As New String(s.Skip(k).TakeWhile(AddressOf Char.IsDigit).Take(sec.Length).ToArray())
                        part.CopyTo(0, chars, sec.Start, part.Length)
                        k += part.Length
                    End If
                Next
                SetShown(New String(chars))
            End Set
        End Property

        ''' <summary>Sets the text from all its places, prompt characters and literals included.</summary>
        Private Sub SetShown(shown As String)
            Dim keep = TextMaskFormat
            TextMaskFormat = MaskFormat.IncludePromptAndLiterals
            Text = shown
            TextMaskFormat = keep
        End Sub

        Public Property ClipMode As MaskMode
        Public Property EditAs As EditAsType
        Public Property MinValue As Object
        Public Property MaxValue As Object
        Public Property NullText As String = ""
        Public Property SpinButtonDisplayStyle As SpinButtonDisplayStyle
        Public Property SpinButtonStyle As UIElementButtonStyle

        ''' <summary>On leaving, a number section above its MaxValue is set to it.</summary>
        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            Dim chars = MaskedTextProvider.ToString(True, True).ToCharArray()
            Dim changed = False
            For Each n In Sections.OfType(Of NumberSection)()
                Dim digits As New String(chars.Skip(n.Start).Take(n.Length).Where(AddressOf Char.IsDigit).ToArray())
                If digits.Length > 0 AndAlso CInt(digits) > n.MaxValue Then
                    n.MaxValue.ToString().PadRight(n.Length, PromptChar).CopyTo(0, chars, n.Start, n.Length)
                    changed = True
                End If
            Next
            If changed Then SetShown(New String(chars))
            MyBase.OnValidating(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
