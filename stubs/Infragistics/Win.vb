' Stand-in for the Infragistics WinForms suite (Infragistics.Win): the shared types of the
' suite, written from the project's callers. Rendering (appearances, filters, themes) keeps
' its values and draws nothing of its own.
Namespace Infragistics.Win

    Public Class Appearance
        Public Property Image As Object
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
    End Class

    Public Class ValueListItem
        Public Sub New()
        End Sub
        Public Sub New(dataValue As Object, displayText As String)
            Me.DataValue = dataValue
            Me.DisplayText = displayText
        End Sub
        Public Property DataValue As Object
        Public Property DisplayText As String
        Public Property Tag As Object
        Public ReadOnly Property Appearance As New Appearance
        Public Overrides Function ToString() As String
            Return If(DisplayText, If(DataValue Is Nothing, "", DataValue.ToString()))
        End Function
    End Class

    ''' <summary>The items of a value list; an owner list box or combo shows them.</summary>
    Public Class ValueListItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of ValueListItem)

        Friend Changed As Action

        Public Overloads Function Add(dataValue As Object, displayText As String) As ValueListItem
            Dim item As New ValueListItem(dataValue, displayText)
            Add(item)
            Return item
        End Function
        Public Overloads Function Add(dataValue As Object) As ValueListItem
            Return Add(dataValue, If(dataValue Is Nothing, "", dataValue.ToString()))
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As ValueListItem)
            MyBase.InsertItem(index, item)
            If Changed IsNot Nothing Then Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If Changed IsNot Nothing Then Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If Changed IsNot Nothing Then Changed()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As ValueListItem)
            MyBase.SetItem(index, item)
            If Changed IsNot Nothing Then Changed()
        End Sub
    End Class

End Namespace
