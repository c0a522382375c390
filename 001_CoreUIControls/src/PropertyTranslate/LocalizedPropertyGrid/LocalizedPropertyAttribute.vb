' Declares an attribute that attaches a display name, category and description to a property,
' allowed once per property and inherited by overrides; the constructor sets all three values and
' the setters can replace them later.
Imports System.ComponentModel

Namespace PropertyTranslate.LocalizedPropertyGrid
''' <summary>
''' Localized property attribute
''' </summary>
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False, Inherited:=True)>
Public Class LocalizedPropertyAttribute
    Inherits System.Attribute

    ''' <summary>
    ''' The empty-string defaults are always overwritten, because the only constructor assigns every
    ''' field.
    ''' </summary>
    Private iDisplayName As String = ""
    Public Property DisplayName() As String
        Get
            Return iDisplayName
        End Get
        Set(value As String)
            iDisplayName = value
        End Set
    End Property

    Private iCategory As String = ""
    Public Property Category() As String
        Get
            Return iCategory
        End Get
        Set(value As String)
            iCategory = value
        End Set
    End Property

    Private iDescription As String = ""
    Public Property Description() As String
        Get
            Return iDescription
        End Get
        Set(value As String)
            iDescription = value
        End Set
    End Property

    ''' <summary>
    ''' Arguments are stored without checks, so passing Nothing leaves that property Nothing rather
    ''' than empty.
    ''' </summary>
    Public Sub New(DisplayName As String, Category As String, Description As String)
        iDisplayName = DisplayName
        iCategory = Category
        iDescription = Description
    End Sub
End Class
End Namespace
