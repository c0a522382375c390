' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinDataSource): an in-memory
' table of a band, its columns and its rows that a grid takes as its DataSource (through
' IListSource and ITypedList), written from the project's callers.
Imports System.Collections
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinDataSource

    Public Class UltraDataSource
        Inherits Component
        Implements IListSource, ISupportInitialize

        Public ReadOnly Property Band As New UltraDataBand("Band 0")
        Public ReadOnly Property Rows As UltraDataRowsCollection
            Get
                Return Band.Rows
            End Get
        End Property

        Private ReadOnly Property ContainsListCollection As Boolean Implements IListSource.ContainsListCollection
            Get
                Return False
            End Get
        End Property

        Private Function GetList() As IList Implements IListSource.GetList
            Return Band.Rows
        End Function

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraDataBand
        Public Sub New(key As String)
            Me.Key = key
            Columns = New UltraDataColumnsCollection(Me)
            Rows = New UltraDataRowsCollection(Me)
        End Sub
        Public ReadOnly Property Key As String
        Public ReadOnly Property Columns As UltraDataColumnsCollection
        Public ReadOnly Property Rows As UltraDataRowsCollection
    End Class

    Public Class UltraDataColumn
        Public Sub New(key As String)
            Me.Key = key
        End Sub
        Public ReadOnly Property Key As String
        Public Property DataType As Type = GetType(String)
        Public Property [ReadOnly] As DefaultableBoolean
    End Class

    ''' <summary>The band's columns; a change after binding makes a bound grid read its fields anew.</summary>
    Public Class UltraDataColumnsCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, UltraDataColumn)
        Private ReadOnly _band As UltraDataBand
        Friend Sub New(band As UltraDataBand)
            MyBase.New(StringComparer.OrdinalIgnoreCase)
            _band = band
        End Sub
        Protected Overrides Function GetKeyForItem(item As UltraDataColumn) As String
            Return item.Key
        End Function
        Public Sub AddRange(columns As Object())
            For Each c In columns
                Add(DirectCast(c, UltraDataColumn))
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As UltraDataColumn)
            MyBase.InsertItem(index, item)
            _band.Rows.FieldsChanged()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _band.Rows.FieldsChanged()
        End Sub
    End Class

    ''' <summary>One row: a value per column key.</summary>
    Public Class UltraDataRow
        Private ReadOnly _values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend Owner As UltraDataRowsCollection

        Default Public Property Item(key As String) As Object
            Get
                Dim v As Object = Nothing
                _values.TryGetValue(key, v)
                Return v
            End Get
            Set(value As Object)
                _values(key) = value
                If Owner IsNot Nothing Then
                    Dim i = Owner.IndexOf(Me)
                    If i >= 0 Then Owner.ResetItem(i)
                End If
            End Set
        End Property
    End Class

    ''' <summary>The band's rows, as a list whose item fields are the band's columns.</summary>
    Public Class UltraDataRowsCollection
        Inherits BindingList(Of UltraDataRow)
        Implements ITypedList
        Private ReadOnly _band As UltraDataBand

        Friend Sub New(band As UltraDataBand)
            _band = band
        End Sub

        ''' <summary>Adds a row with the given values in column order.</summary>
        Public Overloads Function Add(cellValues As Object()) As UltraDataRow
            Dim row As New UltraDataRow
            For i = 0 To Math.Min(cellValues.Length, _band.Columns.Count) - 1
                row(_band.Columns(i).Key) = cellValues(i)
            Next
            Add(row)
            Return row
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As UltraDataRow)
            item.Owner = Me
            MyBase.InsertItem(index, item)
        End Sub

        Friend Sub FieldsChanged()
            OnListChanged(New ListChangedEventArgs(ListChangedType.PropertyDescriptorChanged, -1))
        End Sub

        ''' <summary>
        ''' The listAccessors argument is ignored. The stub has a single band and always describes
        ''' that band's columns, while the library's data source also has child bands, which this
        ''' stub lacks.
        ''' </summary>
        Public Function GetItemProperties(listAccessors As PropertyDescriptor()) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
            Dim fields As New List(Of PropertyDescriptor)
            For Each c In _band.Columns
                fields.Add(New UltraDataColumnDescriptor(c))
            Next
            Return New PropertyDescriptorCollection(fields.ToArray())
        End Function

        Public Function GetListName(listAccessors As PropertyDescriptor()) As String Implements ITypedList.GetListName
            Return _band.Key
        End Function
    End Class

    Friend Class UltraDataColumnDescriptor
        Inherits PropertyDescriptor
        Private ReadOnly _column As UltraDataColumn

        Public Sub New(column As UltraDataColumn)
            MyBase.New(column.Key, Nothing)
            _column = column
        End Sub

        Public Overrides ReadOnly Property ComponentType As Type
            Get
                Return GetType(UltraDataRow)
            End Get
        End Property
        Public Overrides ReadOnly Property PropertyType As Type
            Get
                Return If(_column.DataType, GetType(Object))
            End Get
        End Property
        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return _column.ReadOnly = DefaultableBoolean.True
            End Get
        End Property
        Public Overrides Function GetValue(component As Object) As Object
            Return DirectCast(component, UltraDataRow)(_column.Key)
        End Function
        Public Overrides Sub SetValue(component As Object, value As Object)
            DirectCast(component, UltraDataRow)(_column.Key) = value
        End Sub
        Public Overrides Function CanResetValue(component As Object) As Boolean
            Return False
        End Function
        Public Overrides Sub ResetValue(component As Object)
        End Sub
        Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
            Return False
        End Function
    End Class

End Namespace
