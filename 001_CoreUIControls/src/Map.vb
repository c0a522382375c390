' Plain data holders for a map entry: a name and integer id, a Geometry position, and polyline and
' icon data kept as raw strings. Both classes are serializable and COM-visible, and each has an
' empty constructor, so instances can be created first and filled in through their properties.
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

<Serializable(), ComVisible(True), PermissionSet(SecurityAction.Demand, Name:="FullTrust")>
Public Class MapItem
    Public Property Name As String
    Public Property Id As Integer
    Public Property Geometry As Geometry
    Public Property Polylines As String
    Public Property Icon As String

    Sub New()
    End Sub

    Sub New(Name As String, ID As Integer, Geometry As Geometry, Polylines As String, Icon As String)
        Me.Name = Name
        Me.Id = ID
        Me.Geometry = Geometry
        Me.Polylines = Polylines
        Me.Icon = Icon
    End Sub
End Class

<Serializable(), ComVisible(True), PermissionSet(SecurityAction.Demand, Name:="FullTrust")>
Public Class Geometry
    ''' <summary>
    ''' Nullable, so an unknown coordinate is stored as Nothing rather than as 0.
    ''' </summary>
    Public Property Latitude As Double?
    Public Property Longitude As Double?

    Sub New()
    End Sub

    Sub New(Latitude As Double?, Longitude As Double?)
        Me.Latitude = Latitude
        Me.Longitude = Longitude
    End Sub
End Class
