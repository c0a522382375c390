' Extends the colored text editor with licence-gated visibility, an ICS value snapshot and focus
' tracking. Visibility is checked against the current licence level: against LicencesAllowed when
' that list has entries, and against the single LicenceLevel threshold otherwise.
' ValidateLicenceLevel can only hide the control, while the shadowed Visible setter refuses to
' show it when the licence does not permit it. ICSSaveValue stores Text as the baseline that
' ICSValueOriginal returns, and ICSValueNew always reads the live Text.
Imports Core.UI.Culture
Imports Core.UI.Controls.Licencing

Public Class IHLTextEditor
    Inherits FastColoredTextBoxNS.FastColoredTextBox
    Implements ILicenceDependent
    Implements ICS.ICSControlled
    Implements IKeyboardNavigationSupport


    Public Property LicenceLevel As LicenceLevels = LicenceLevels._independent
    Public Property LicencesAllowed As New List(Of LicenceLevels)

    ''' <summary>
    ''' Does nothing until the control's handle exists, and never makes the control visible again. A
    ''' non-empty list overrides LicenceLevel: the control is hidden when the list holds neither the
    ''' current level nor _independent.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Me.Created Then
            If LicencesAllowed.Count > 0 Then
                If Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(LicenceLevels._independent) Then Me.Visible = False
            Else
                ' With an empty list, the control hides when its required level is numerically
                ' above the current one, so this depends on the enum's ordering.
                If LicenceLevel <> LicenceLevels._independent AndAlso LicenceLevel > Licencing.Licencing.LicenceLevel Then Me.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shadows instead of overriding, so the check applies only when Visible is set through this
    ''' type or ILicenceDependent, not through a plain Control reference.
    ''' </summary>
    Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(LicenceLevels._independent) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            Else
                ' Same rules as ValidateLicenceLevel, but a permitted licence passes the requested
                ' value through, so setting False still hides the control.
                If LicenceLevel = LicenceLevels._independent OrElse LicenceLevel <= Licencing.Licencing.LicenceLevel Then MyBase.Visible = value Else MyBase.Visible = False
            End If
        End Set
    End Property

    ' ICS
    Private iICSEnabled As Boolean = False
    Public Property ICSEnabled As Boolean Implements ICS.ICSControlled.ICSEnabled
        Get
            Return iICSEnabled
        End Get
        Set(value As Boolean)
            iICSEnabled = Value
        End Set
    End Property

    Private iICSFieldDescription As String = ""
    Public Property ICSFieldDescription As String Implements ICS.ICSControlled.ICSFieldDescription
        Get
            Return iICSFieldDescription
        End Get
        Set(value As String)
            iICSFieldDescription = Value
        End Set
    End Property

    Private iICSCaptionControl As Control = Nothing
    Public Property ICSCaptionControl As Control Implements ICS.ICSControlled.ICSCaptionControl
        Get
            Return iICSCaptionControl
        End Get
        Set(value As Control)
            iICSCaptionControl = value
        End Set
    End Property

    Private iICSValueOriginal As Object = Nothing
    ''' <summary>
    ''' Until this runs, ICSValueOriginal returns Nothing.
    ''' </summary>
    Public Sub ICSSaveValue() Implements ICS.ICSControlled.ICSSaveValue
        iICSValueOriginal = Me.Text
    End Sub
    Public ReadOnly Property ICSValueNew As Object Implements ICS.ICSControlled.ICSValueNew
        Get
            Return Me.Text
        End Get
    End Property
    Public ReadOnly Property ICSValueOriginal As Object Implements ICS.ICSControlled.ICSValueOriginal
        Get
            Return iICSValueOriginal
        End Get
    End Property

    Sub New()
        MyBase.New()
        Try
            ' The relative path resolves against the current working directory. Any exception from
            ' the check or the assignment is discarded, so this step cannot stop construction.
            If Not DesignMode Then
                If IO.File.Exists("htmlDesc.xml") Then DescriptionFile = "htmlDesc.xml"
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Property ShowFocus As Boolean = True
    Private IsEntered As Boolean = False

    ''' <summary>
    ''' Enter and Leave flip IsEntered and invalidate, so the next paint sees the new focus state.
    ''' </summary>
    Private Sub ITextEditor_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        IsEntered = False
        Me.Invalidate()
    End Sub

    Private Sub ITextEditor_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        IsEntered = True
        Me.Invalidate()
    End Sub

End Class
