Imports Infragistics.Win.UltraWinEditors

''' <summary>
''' Combo editor built like ITextEditor: a translatable NullText, hiding by licence level, and a
''' value snapshot for change tracking. Item texts are translated by the code that adds them.
''' </summary>
Public Class IComboEditor
    Inherits UltraComboEditor
    Implements ITranslatable
    Implements ILicenceDependent
    Implements ICS.ICSControlled

    Public Sub New()
        AutoTranslate = True
        ' Must start as "" because the NullText handler reads its Length.
        OriginValue = ""
        LicenceLevel = Licencing.LicenceLevels._independent
        LicencesAllowed = New List(Of Licencing.LicenceLevels)
    End Sub

#Region "Multilanguage support"
    Public Event NullTextChanged()
    Public Shadows Property NullText As String
        Get
            Return MyBase.NullText
        End Get
        Set(value As String)
            MyBase.NullText = value
            RaiseEvent NullTextChanged()
        End Set
    End Property

    Public Property AutoTranslate As Boolean
    Private Property Translated As Boolean
    Private Property DynamicValue As Boolean
    Private Property OriginValue As String

    Public Sub Translate() Implements ITranslatable.Translate
        Translated = True
        If DesignMode Or AutoTranslate = False Or DynamicValue Then Exit Sub
        If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
            NullText = OriginValue
            Exit Sub
        End If
        Select Case TSaver.EnableTranslationMode
            Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                NullText = TSaver.LoadObject(Me, "nulltext", NullText)
            Case TSaver.TranslatorMode._WriteUntranslated
                TSaver.SaveObject(Me, "nulltext", NullText)
        End Select
    End Sub

    Private Sub Me_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then Enabled = True
    End Sub

    ''' <summary>
    ''' The first change before translation is the original text; a second one marks it dynamic.
    ''' </summary>
    Private Sub Me_NullTextChanged() Handles Me.NullTextChanged
        If AutoTranslate = True And Translated = False Then
            If OriginValue.Length = 0 Then OriginValue = NullText Else DynamicValue = True
        End If
    End Sub

    Private Sub Me_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If TSaver.EnableTranslationMode <> TSaver.TranslatorMode._TranslateOnDemand Or AutoTranslate = False Then Exit Sub
        If e.Button = MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
            Dim T = New frmTranslator(Me, "nulltext", OriginValue)
            If T.ShowDialog = DialogResult.OK Then NullText = TSaver.LoadObjectOnDemand(Me, "nulltext", OriginValue, TSaver.ActiveLanguage, True)
            T.Dispose()
        End If
    End Sub
#End Region

#Region "Licencing"
    Public Property LicenceLevel As Licencing.LicenceLevels
    Public Property LicencesAllowed As List(Of Licencing.LicenceLevels)

    ''' <summary>
    ''' Only hides, and only once the handle exists. A non-empty LicencesAllowed wins over
    ''' LicenceLevel.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Created = False Then Exit Sub
        If LicencesAllowed.Count > 0 Then
            If Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(Licencing.LicenceLevels._independent) Then Visible = False
        ElseIf LicenceLevel <> Licencing.LicenceLevels._independent And LicenceLevel > Licencing.Licencing.LicenceLevel Then
            Visible = False
        End If
    End Sub

    Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            If LicencesAllowed.Count > 0 Then
                MyBase.Visible = value And (LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(Licencing.LicenceLevels._independent))
            Else
                MyBase.Visible = value And (LicenceLevel = Licencing.LicenceLevels._independent OrElse LicenceLevel <= Licencing.Licencing.LicenceLevel)
            End If
        End Set
    End Property
#End Region

#Region "ICS"
    Public Property ICSEnabled As Boolean Implements ICS.ICSControlled.ICSEnabled
    Public Property ICSFieldDescription As String = "" Implements ICS.ICSControlled.ICSFieldDescription
    Public Property ICSCaptionControl As Control Implements ICS.ICSControlled.ICSCaptionControl
    Public ReadOnly Property ICSValueOriginal As Object Implements ICS.ICSControlled.ICSValueOriginal

    ''' <summary>
    ''' Snapshot of the selected value for change tracking; the original is Nothing until then.
    ''' </summary>
    Public Sub ICSSaveValue() Implements ICS.ICSControlled.ICSSaveValue
        _ICSValueOriginal = Value
    End Sub

    Public ReadOnly Property ICSValueNew As Object Implements ICS.ICSControlled.ICSValueNew
        Get
            Return Value
        End Get
    End Property
#End Region

End Class
