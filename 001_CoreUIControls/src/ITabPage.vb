' A tab that can be hidden according to the current licence; ITabControl.ValidateLicenceLevel
' checks each of its ITabPage tabs this way. The Visible setter and ValidateLicenceLevel apply the
' same rule, so a page hidden here cannot be shown again through Visible while the licence blocks
' it.
Imports Core.UI.Controls.Licencing

Public Class ITabPage
    Inherits Infragistics.Win.UltraWinTabControl.UltraTab
    Implements ILicenceDependent
    Public Property LicenceLevel As Licencing.LicenceLevels = Licencing.LicenceLevels._independent
    Public Property LicencesAllowed As New List(Of Licencing.LicenceLevels)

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

    ''' <summary>
    ''' Unlike the control versions, this runs without a Created check, and it only ever hides the
    ''' tab.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If LicencesAllowed.Count > 0 Then
            If Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(LicenceLevels._independent) Then
                Visible = False
            End If
        Else
            If LicenceLevel <> LicenceLevels._independent And LicenceLevel > Licencing.Licencing.LicenceLevel Then Visible = False
        End If
    End Sub
End Class
