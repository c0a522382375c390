''' <summary>
''' Wraps a "no data" label and the Add and Clear Filters buttons, raising a parameterless event for
''' each button click. The visibility properties show or hide each button together with its
''' separator.
''' </summary>
Public Class IxleZaGridInfo
    Inherits IUserControl

    Public Event OnClearFilters()
    Private Sub btnClearFilters_Click(sender As System.Object, e As EventArgs) Handles btnClearFilters.Click
        RaiseEvent OnClearFilters()
    End Sub

    Public Event OnAddClick()
    ''' <summary>
    ''' Re-raised without arguments, so handlers get no sender or event data.
    ''' </summary>
    Private Sub btnAdd_Click(sender As System.Object, e As EventArgs) Handles btnAdd.Click
        RaiseEvent OnAddClick()
    End Sub

    Public Property NoItemsLabel As String
        Get
            Return lblNoData.Text
        End Get
        Set(ByVal value As String)
            lblNoData.Text = value
        End Set
    End Property
    Public Property ViewClearFiltersButton As Boolean
        Get
            ' The WinForms Visible getter reports False while the control is not actually shown,
            ' even after True was set.
            Return btnClearFilters.Visible
        End Get
        Set(ByVal value As Boolean)
            btnClearFilters.Visible = value
            btnClearFilters_Separator.Visible = value
            ResetOptions()
        End Set
    End Property
    Public Property ViewAddButton As Boolean
        Get
            Return btnAdd.Visible
        End Get
        Set(ByVal value As Boolean)
            btnAdd.Visible = value
            btnAdd_Separator.Visible = value
            ResetOptions()
        End Set
    End Property
    Public Property AddButtonText As String
        Get
            Return btnAdd.Text
        End Get
        Set(ByVal value As String)
            btnAdd.Text = value
            ResetOptions()
        End Set
    End Property

    Private Sub ResetOptions()
    End Sub

End Class
