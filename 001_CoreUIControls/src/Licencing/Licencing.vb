' Keeps one process-wide licence level, defaulting to Enterprise, which any code can read or
' replace through a shared property.
#Region " Imports "

#End Region

#Region " Licencing class "

Namespace Licencing

    Public Class Licencing
        Private Shared _LicenceLevel As LicenceLevels = LicenceLevels.Enterprise
        Public Shared Property LicenceLevel() As LicenceLevels
            Get
                Return _LicenceLevel
            End Get
            Set(ByVal value As LicenceLevels)
                ' The value is stored as given, with no check, so _independent is accepted here
                ' too.
                _LicenceLevel = value
            End Set
        End Property

    End Class

#End Region

End Namespace
