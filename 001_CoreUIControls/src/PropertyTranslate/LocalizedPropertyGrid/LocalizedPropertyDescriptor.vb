' Wraps an existing PropertyDescriptor so that values, type, name, read-only state, reset and
' serialization all go straight to the wrapped descriptor, while DisplayName, Description and
' Category are replaced by text from TSaver.TranslateObject. Each of those three getters first
' looks for a LocalizedPropertyAttribute on the wrapped property to get a translation key. If none
' is supplied, it falls back to the wrapped descriptor's own text. The lookup runs again on every
' read, and the result is also stored in a matching field.
Imports System.ComponentModel
Namespace PropertyTranslate.LocalizedPropertyGrid
    Public Class LocalizedPropertyDescriptor
        Inherits PropertyDescriptor

        ''' <summary>
        ''' Holds the wrapped descriptor, and every member that is not localized forwards to it.
        ''' </summary>
        Private basePropertyDescriptor As PropertyDescriptor
        Private localizedDisplayName As String = ""
        Private localizedDescription As String = ""
        Private localizedCategory As String = ""

        Public Sub New(ByVal basePropertyDescriptor As PropertyDescriptor)
            ' The base constructor copies the wrapped descriptor's name and attributes.
            MyBase.New(basePropertyDescriptor)
            Me.basePropertyDescriptor = basePropertyDescriptor
        End Sub

        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            Return basePropertyDescriptor.CanResetValue(component)
        End Function

        Public Overrides ReadOnly Property ComponentType As Type
            Get
                Return basePropertyDescriptor.ComponentType
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayName As String
            Get
                Dim displayNameKey As String = ""
                Dim translated As String
                ' Only an attribute whose exact type is LocalizedPropertyAttribute counts, so
                ' subclasses are skipped; if more than one matches, the last one's key wins.
                For Each attr As Attribute In basePropertyDescriptor.Attributes
                    If attr.GetType().Equals(GetType(LocalizedPropertyAttribute)) Then
                        displayNameKey = CType(attr, LocalizedPropertyAttribute).DisplayName
                    End If
                Next
                ' An empty key means no attribute supplied one, so the wrapped descriptor's
                ' display name becomes the key.
                If displayNameKey.Length = 0 Then displayNameKey = basePropertyDescriptor.DisplayName
                translated = TSaver.TranslateObject(displayNameKey)
                ' When TranslateObject returns Nothing, the untranslated wrapped display name is
                ' returned, so a key with no entry still yields the original name.
                localizedDisplayName = If(translated IsNot Nothing, translated, basePropertyDescriptor.DisplayName)
                Return localizedDisplayName
            End Get
        End Property

        Public Overrides ReadOnly Property Description As String
            Get
                Dim descriptionKey As String = ""
                Dim translated As String
                For Each attr As Attribute In basePropertyDescriptor.Attributes
                    If attr.GetType().Equals(GetType(LocalizedPropertyAttribute)) Then
                        descriptionKey = CType(attr, LocalizedPropertyAttribute).Description
                    End If
                Next
                ' Unlike the other two getters, this check treats Nothing the same as empty before
                ' falling back.
                If String.IsNullOrEmpty(descriptionKey) Then descriptionKey = basePropertyDescriptor.Description
                translated = TSaver.TranslateObject(descriptionKey)
                ' A missing translation yields an empty description rather than the key, unlike
                ' DisplayName.
                localizedDescription = If(translated IsNot Nothing, translated, "")
                Return localizedDescription
            End Get
        End Property

        Public Overrides ReadOnly Property Category As String
            Get
                Dim categoryKey As String = ""
                Dim translated As String
                For Each attr As Attribute In basePropertyDescriptor.Attributes
                    If attr.GetType().Equals(GetType(LocalizedPropertyAttribute)) Then
                        categoryKey = CType(attr, LocalizedPropertyAttribute).Category
                    End If
                Next
                If categoryKey.Length = 0 Then categoryKey = basePropertyDescriptor.Category
                translated = TSaver.TranslateObject(categoryKey)
                ' Same fallback as Description: no translation gives an empty category string.
                localizedCategory = If(translated IsNot Nothing, translated, "")
                Return localizedCategory
            End Get
        End Property

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Return basePropertyDescriptor.GetValue(component)
        End Function

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return basePropertyDescriptor.IsReadOnly
            End Get
        End Property

        Public Overrides ReadOnly Property Name As String
            Get
                Return basePropertyDescriptor.Name
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType As Type
            Get
                Return basePropertyDescriptor.PropertyType
            End Get
        End Property

        Public Overrides Sub ResetValue(ByVal component As Object)
            basePropertyDescriptor.ResetValue(component)
        End Sub

        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            Return basePropertyDescriptor.ShouldSerializeValue(component)
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
            basePropertyDescriptor.SetValue(component, value)
        End Sub
    End Class
End Namespace
