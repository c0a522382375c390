Public Class ICustomerOverviewData
    Implements IDisposable

    ''' <summary>
    ''' Sorted by period key; the property fixes the list instance, not its contents.
    ''' </summary>
    Public ReadOnly Property Turnover As New SortedList(Of String, Double)
    Public ReadOnly Property ValueHigh As Double
        Get
            If Turnover.Count = 0 Then Return 0

            Dim h As Double = Double.MinValue
            For Each o As Double In Turnover.Values
                If o > h Then h = o
            Next
            Return h
        End Get
    End Property
    Public ReadOnly Property ValueAverage As Double
        Get
            ' Guards against dividing by a zero count; an empty list reports 0.
            If Turnover.Count = 0 Then Return 0

            Dim h As Double = 0
            For Each o As Double In Turnover.Values
                h += o
            Next
            ' For example, values 10, 20 and 60 give 90 / 3 = 30.
            Return h / Turnover.Count
        End Get
    End Property
    Public ReadOnly Property ValueLow As Double
        Get
            If Turnover.Count = 0 Then Return 0

            Dim h As Double = 10000000000
            For Each o As Double In Turnover.Values
                If o < h Then h = o
            Next
            Return h
        End Get
    End Property
    Public ReadOnly Property ValueSummary As Double
        Get
            If Turnover.Count = 0 Then Return 0

            Dim h As Double = 0
            For Each o As Double In Turnover.Values
                h += o
            Next
            Return h
        End Get
    End Property
    Public ReadOnly Property CurrentValue As Double
        Get
            If Turnover.Count = 0 Then Return 0

            ' The last key in the list's sort order is treated as current, so keys "2023-01" and
            ' "2023-02" give the value stored under "2023-02".
            Return Turnover.Item(Turnover.Keys(Turnover.Count - 1))
        End Get
    End Property
    Public Property Currency As String = ""
    Public Property BonusProgramEnabled As Boolean = False
    Public Property BonusProgramAvailablePoints As Double = 0

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

            ' Cleared even when disposing is False; afterwards every statistic returns 0.
            Me.Turnover.Clear()
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region
End Class
