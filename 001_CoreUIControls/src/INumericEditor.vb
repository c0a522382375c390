' Extends the numeric editor with NullText translation, licence-based visibility, value snapshots
' for ICS, and an optional currency mask. The shadowed NullText raises NullTextChanged, which
' records the design text as OriginValue until Translate first runs. A second change before then
' marks the text as dynamic and excludes it from translation. Visible is shadowed so that licence
' checks can force the control hidden. SetFormat builds the currency mask from UI.CurrencyDigits
' and is rerun whenever the currency settings change or the control gets focus.
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors

Public Class INumericEditor
    Inherits Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Implements ITranslatable
    Implements ILicenceDependent
    Implements ICS.ICSControlled
    Implements IKeyboardNavigationSupport

    ''' <summary>
    ''' IsCurrencyEditor is still False here, so SetFormat changes nothing until that property is
    ''' set.
    ''' </summary>
    Public Sub New()
        AutoTranslate = True
        Me.Translated = False
        Me.DynamicValue = False
        OriginValue = ""
        Me.LicenceLevel = Licencing.LicenceLevels._independent
        LicencesAllowed = New List(Of Licencing.LicenceLevels)

        Me.NumericType = NumericType.Double
        SetFormat()
    End Sub

    Public Event NullTextChanged()

    ''' <summary>
    ''' Shadowed only to raise NullTextChanged, which drives the OriginValue and DynamicValue
    ''' bookkeeping.
    ''' </summary>
    Public Shadows Property NullText As String
        Get
            Return MyBase.NullText
        End Get
        Set(value As String)
            MyBase.NullText = value
            RaiseEvent NullTextChanged()
        End Set
    End Property

#Region "Multilanguage support"

    Public Property AutoTranslate As Boolean
    Private Property Translated As Boolean
    Private Property DynamicValue As Boolean
    Private Property OriginValue As String

    ''' <summary>
    ''' Translated is set before any exit, so later NullText changes, including the ones made by
    ''' Translate itself, no longer touch OriginValue.
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        Translated = True

        If DesignMode Then Exit Sub
        If AutoTranslate = False Then Exit Sub
        If DynamicValue = True Then Exit Sub

        ' For the basic language, the recorded original is restored rather than looked up.
        If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
            NullText = OriginValue
            Exit Sub
        End If

        Select Case TSaver.EnableTranslationMode


            Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                ' The current NullText is passed as the default rather than OriginValue, so a
                ' second pass falls back to whatever text the first pass produced.
                NullText = TSaver.LoadObject(Me, "nulltext", NullText)

            Case TSaver.TranslatorMode._WriteUntranslated
                TSaver.SaveObject(Me, "nulltext", NullText)

        End Select
    End Sub

    Private Sub Me_Layout(sender As Object, e As Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Example: NullText set to "Amount" before translation gives OriginValue "Amount". A later set
    ''' to "Sum" marks the control dynamic. An empty first value leaves OriginValue empty, so the
    ''' next non-empty value becomes the original.
    ''' </summary>
    Private Sub Me_NullTextChanged() Handles Me.NullTextChanged
        If AutoTranslate = False Then Exit Sub
        If Not Translated Then
            If OriginValue.Length() = 0 Then
                OriginValue = Me.NullText
            Else
                Me.DynamicValue = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' On-demand editing uses the "nulltext" key and OriginValue. A dynamic control only shows a
    ''' message.
    ''' </summary>
    Private Sub ILabel_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If Not TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then Exit Sub
        If AutoTranslate And Not DynamicValue Then
            If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Windows.Forms.Keys.Control Then
                Dim frmT As New frmTranslator(Me, "nulltext", OriginValue)
                If frmT.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Me.NullText = TSaver.LoadObjectOnDemand(Me, "nulltext", OriginValue, TSaver.ActiveLanguage, True)
                End If
                frmT.Dispose()
            End If
        Else
            If AutoTranslate = True And e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Windows.Forms.Keys.Control Then
                MsgBox("Dynamic control. Can't be translated outside a code.")
            End If

        End If


    End Sub

#End Region

#Region "Licencing"

    Public Property LicenceLevel As Licencing.LicenceLevels
    Public Property LicencesAllowed As List(Of Licencing.LicenceLevels)

    ''' <summary>
    ''' Acts only after the handle is created. A non-empty LicencesAllowed list takes precedence:
    ''' the control is hidden unless the list contains the current level or _independent. Otherwise
    ''' it is hidden when LicenceLevel exceeds the current level. The hide goes through the shadowed
    ''' Visible setter.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Me.Created Then
            If LicencesAllowed.Count > 0 Then
                If Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(Licencing.LicenceLevels._independent) Then
                    Me.Visible = False
                End If
            Else
                If Not LicenceLevel = Licencing.LicenceLevels._independent Then
                    If LicenceLevel > Licencing.Licencing.LicenceLevel Then
                        Me.Visible = False
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Setting True is honoured only under the same licence rules, so a control that is not
    ''' licensed stays hidden whatever callers set.
    ''' </summary>
    Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(Licencing.LicenceLevels._independent) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            Else

                If LicenceLevel = Licencing.LicenceLevels._independent Or LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            End If
        End Set
    End Property

#End Region

#Region "ICS"

    Private iICSEnabled As Boolean = False
    Public Property ICSEnabled As Boolean Implements ICS.ICSControlled.ICSEnabled
        Get
            Return iICSEnabled
        End Get
        Set(value As Boolean)
            iICSEnabled = value
        End Set
    End Property

    Private iICSFieldDescription As String = ""
    Public Property ICSFieldDescription As String Implements ICS.ICSControlled.ICSFieldDescription
        Get
            Return iICSFieldDescription
        End Get
        Set(value As String)
            iICSFieldDescription = value
        End Set
    End Property

    Private iICSCaptionControl As System.Windows.Forms.Control = Nothing
    Public Property ICSCaptionControl As System.Windows.Forms.Control Implements ICS.ICSControlled.ICSCaptionControl
        Get
            Return iICSCaptionControl
        End Get
        Set(value As System.Windows.Forms.Control)
            iICSCaptionControl = value
        End Set
    End Property

    Private iICSValueOriginal As Object = Nothing
    ''' <summary>
    ''' Call before editing begins: ICSValueOriginal returns this snapshot and ICSValueNew returns
    ''' the live Value, so the two can be compared.
    ''' </summary>
    Public Sub ICSSaveValue() Implements ICS.ICSControlled.ICSSaveValue
        iICSValueOriginal = Me.Value
    End Sub

    Public ReadOnly Property ICSValueNew As Object Implements ICS.ICSControlled.ICSValueNew
        Get
            Return Value
        End Get
    End Property

    Public ReadOnly Property ICSValueOriginal As Object Implements ICS.ICSControlled.ICSValueOriginal
        Get
            Return iICSValueOriginal
        End Get
    End Property

#End Region

#Region "Currency format"

    Public Property AutoRound As Boolean = False

    ''' <summary>
    ''' Setting either property reruns SetFormat. Turning currency mode off leaves the last mask and
    ''' format in place.
    ''' </summary>
    Public iIsCurrencyEditor As Boolean = False
    Public Property IsCurrencyEditor As Boolean
        Get
            Return iIsCurrencyEditor
        End Get
        Set(value As Boolean)
            iIsCurrencyEditor = value
            SetFormat()
        End Set
    End Property

    Public iAcceptNegative As Boolean = False
    Public Property AcceptNegative As Boolean
        Get
            Return iAcceptNegative
        End Get
        Set(value As Boolean)
            iAcceptNegative = value
            SetFormat()
        End Set
    End Property

    ''' <summary>
    ''' With CurrencyDigits 2, the mask is "nnnnnnnn.nn" (prefixed "-" when negatives are accepted)
    ''' and the format is "# ### ##0.00". That allows eight integer digits. With 0 digits, the mask
    ''' ends in a bare "." and the format in "0.".
    ''' </summary>
    Private Sub SetFormat()
        If IsCurrencyEditor Then

            Me.NumericType = NumericType.Double

            If iAcceptNegative Then
                MyBase.MaskInput = "-nnnnnnnn." & "".PadRight(UI.CurrencyDigits, "n"c)
            Else
                MyBase.MaskInput = "nnnnnnnn." & "".PadRight(UI.CurrencyDigits, "n"c)
            End If
            Me.MaskClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
            Me.MaskDisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
            Me.FormatString = "# ### ##0." & "".PadRight(UI.CurrencyDigits, "0"c)

        End If
    End Sub

    ''' <summary>
    ''' While in currency mode, outside assignments are ignored, so only SetFormat can change the
    ''' mask.
    ''' </summary>
    Shadows Property MaskInput As String
        Get
            Return MyBase.MaskInput
        End Get
        Set(value As String)
            If Not iIsCurrencyEditor Then
                MyBase.MaskInput = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reapplying on focus restores the currency mask and format if they were changed after the
    ''' last SetFormat.
    ''' </summary>
    Private Sub INumericEditor_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetFormat()
    End Sub

#End Region

    ''' <summary>
    ''' With AutoRound on, Math.Round rounds half to even at UI.CurrencyDigits places, so with 2
    ''' digits 2.125 becomes 2.12. Nothing and DBNull pass through unrounded.
    ''' </summary>
    Public Shadows Property Value As Object
        Get
            Return MyBase.Value
        End Get
        Set(value As Object)
            If AutoRound AndAlso value IsNot Nothing AndAlso Not IsDBNull(value) Then
                MyBase.Value = Math.Round(value, UI.CurrencyDigits)
            Else
                MyBase.Value = value
            End If
        End Set
    End Property

End Class
