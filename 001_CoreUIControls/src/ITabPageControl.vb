' A tab page panel whose Visible setter forces it hidden when the current licence is not in its
' LicencesAllowed list or, with an empty list, when its LicenceLevel is above the current level.
' ValidateLicenceLevel here changes nothing, so the licence rule takes effect only when Visible is
' set.
Imports Core.UI.Controls.Licencing

Public Class ITabPageControl
    Inherits Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Implements ILicenceDependent
    Public Property LicenceLevel As Licencing.LicenceLevels = Licencing.LicenceLevels._independent
    Public Property LicencesAllowed As New List(Of Licencing.LicenceLevels)
    ''' <summary>
    ''' _independent, whether in the list or as LicenceLevel, always lets the requested value
    ''' through.
    ''' </summary>
    Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(LicenceLevels._independent) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            Else
                If LicenceLevel = LicenceLevels._independent Or LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            End If

        End Set
    End Property

    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel

    End Sub
End Class
