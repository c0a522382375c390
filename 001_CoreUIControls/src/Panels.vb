''' <summary>
''' Two panels that hide themselves according to the licence, a transparent one and a plain one,
''' each carrying the same LicenceLevel, LicencesAllowed, ValidateLicenceLevel and Visible logic.
''' The Visible setter applies the requested value only when the licence permits it and forces False
''' otherwise. ValidateLicenceLevel hides an already created panel through that setter. The
''' transparent panel also changes its window style and skips background painting.
''' </summary>
Public Class ITransparentPanel : Inherits Panel : Implements ILicenceDependent

    Property LicenceLevel As Licencing.LicenceLevels = Core.UI.Controls.Licencing.LicenceLevels._independent
    ''' <summary>
    ''' When this list has entries it decides alone and LicenceLevel is ignored.
    ''' </summary>
    Property LicencesAllowed As New List(Of Core.UI.Controls.Licencing.LicenceLevels)

    ''' <summary>
    ''' Does nothing before the control is created, and it can only hide, never show, so showing the
    ''' panel again needs a later Visible = True.
    ''' </summary>
    Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Me.Created Then
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) OrElse LicencesAllowed.Contains(Core.UI.Controls.Licencing.LicenceLevels._independent) Then
                    Return
                Else
                    Me.Visible = False
                    Return
                End If
            End If
            If LicenceLevel <> Licencing.LicenceLevels._independent Then
                ' Enum order is compared: a panel needing a level above the current licence is
                ' hidden, while an equal or lower level keeps its current visibility.
                If LicenceLevel > Licencing.Licencing.LicenceLevel Then
                    Me.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Declared Overloads, so the licence check runs only when Visible is set through this type or
    ''' ILicenceDependent, not through a Control or Panel reference.
    ''' </summary>
    Public Overloads Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) OrElse LicencesAllowed.Contains(Core.UI.Controls.Licencing.LicenceLevels._independent) Then
                    MyBase.Visible = value
                    Return
                Else
                    MyBase.Visible = False
                    Return
                End If
            End If
            ' _independent shows the panel whatever the current licence is.
            If LicenceLevel = Licencing.LicenceLevels._independent OrElse LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                MyBase.Visible = value
            Else
                MyBase.Visible = False
            End If
        End Set
    End Property

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' ORs extended-style bit 32 into the base style, keeping the bits the base panel
            ' already set.
            cp.ExStyle = cp.ExStyle Or 32
            Return cp
        End Get
    End Property
    ''' <summary>
    ''' Left empty so no background is painted under the children or other drawing.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal pevent As PaintEventArgs)
    End Sub
End Class

Public Class IStandardPanel : Inherits Panel : Implements ILicenceDependent

    Property LicenceLevel As Licencing.LicenceLevels = Core.UI.Controls.Licencing.LicenceLevels._independent
    Property LicencesAllowed As New List(Of Core.UI.Controls.Licencing.LicenceLevels)

    ''' <summary>
    ''' Same rules as the transparent panel: the allowed list first, then the minimum level, and it
    ''' only ever hides.
    ''' </summary>
    Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Me.Created Then
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) OrElse LicencesAllowed.Contains(Core.UI.Controls.Licencing.LicenceLevels._independent) Then
                    Return
                Else
                    Me.Visible = False
                    Return
                End If
            End If
            If LicenceLevel <> Licencing.LicenceLevels._independent Then
                If LicenceLevel > Licencing.Licencing.LicenceLevel Then
                    Me.Visible = False
                End If
            End If
        End If
    End Sub

    Public Overloads Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            ' A listed current licence or _independent passes the requested value through, and any
            ' other licence forces the panel hidden.
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) OrElse LicencesAllowed.Contains(Core.UI.Controls.Licencing.LicenceLevels._independent) Then
                    MyBase.Visible = value
                    Return
                Else
                    MyBase.Visible = False
                    Return
                End If
            End If
            ' With an empty list, only a panel whose level is above the current licence is held
            ' hidden.
            If LicenceLevel = Licencing.LicenceLevels._independent OrElse LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                MyBase.Visible = value
            Else
                MyBase.Visible = False
            End If
        End Set
    End Property

End Class
