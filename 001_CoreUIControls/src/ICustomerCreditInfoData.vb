''' <summary>
''' Holds a customer's debt and credit figures, and derives the total debt and an overload flag from
''' them.
''' </summary>
Public Class ICustomerCreditInfoData
    ''' <summary>
    ''' Zeroes every amount and empties both strings, so a fresh instance reads as not overloaded.
    ''' </summary>
    Public Sub New()
        DebtsTotalAtInvoice = 0
        DebtsTotalAtDeliveryNote = 0
        DebtsOverdue = 0
        Currency = ""
        CreditBeforeDueDate = 0
        CreditAfterDueDate = 0
        Rating = ""
    End Sub
    Public ReadOnly Property DebtsTotal As Double
        Get
            Return DebtsTotalAtDeliveryNote + DebtsTotalAtInvoice
        End Get
    End Property
    Public Property DebtsTotalAtInvoice As Double
    Public Property DebtsTotalAtDeliveryNote As Double
    Public Property DebtsOverdue As Double
    Public Property Currency As String
    Public Property CreditBeforeDueDate As Double
    Public Property CreditAfterDueDate As Double
    Public Property Rating As String
    Public ReadOnly Property Overloaded As Boolean
        Get
            ' With no debt the customer is never overloaded, even when both credit limits are
            ' zero.
            If DebtsTotal = 0 Then Return False
            ' For example, invoices of 600 plus delivery notes of 500 against credit of 1000 gives
            ' 1000 < 1100, so True.
            If CreditBeforeDueDate < DebtsTotal Then Return True
            If CreditAfterDueDate < DebtsOverdue Then Return True
            Return False
        End Get
    End Property
End Class
