Imports Infragistics.Win.UltraWinListView

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IxlezaGridSummary
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstSummary As Core.UI.Controls.IListView
    Friend WithEvents IFormMainBar1 As Core.UI.Controls.IFormHeaderWithSearch

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim UltraListViewItem1 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("částka bezt dph", New Infragistics.Win.UltraWinListView.UltraListViewSubItem() {New Infragistics.Win.UltraWinListView.UltraListViewSubItem("150000", Nothing)}, Nothing)
        Dim UltraListViewItem2 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("částka bezt dph", New Infragistics.Win.UltraWinListView.UltraListViewSubItem() {New Infragistics.Win.UltraWinListView.UltraListViewSubItem("15333,553", Nothing)}, Nothing)
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraListViewSubItemColumn1 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("Hodnota")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.lstSummary = New Core.UI.Controls.IListView()
        Me.IFormMainBar1 = New Core.UI.Controls.IFormHeaderWithSearch()
        CType(Me.lstSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstSummary
        '
        Me.lstSummary.AutoTranslate = True
        Me.lstSummary.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.lstSummary.Dock = System.Windows.Forms.DockStyle.Fill
        UltraListViewItem1.Key = "1"
        UltraListViewItem2.Key = "2"
        Me.lstSummary.Items.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewItem() {UltraListViewItem1, UltraListViewItem2})
        Appearance28.FontData.SizeInPoints = 14.0!
        Me.lstSummary.ItemSettings.Appearance = Appearance28
        Me.lstSummary.Location = New System.Drawing.Point(0, 35)
        Me.lstSummary.MainColumn.Text = "Pole"
        Me.lstSummary.Name = "lstSummary"
        Me.lstSummary.Size = New System.Drawing.Size(580, 433)
        UltraListViewSubItemColumn1.Key = "Hodnota"
        Appearance40.FontData.BoldAsString = "True"
        Appearance40.TextHAlignAsString = "Right"
        UltraListViewSubItemColumn1.SubItemAppearance = Appearance40
        UltraListViewSubItemColumn1.Text = "Hodnota"
        Me.lstSummary.SubItemColumns.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn() {UltraListViewSubItemColumn1})
        Me.lstSummary.TabIndex = 1
        Me.lstSummary.Text = "IListView1"
        Me.lstSummary.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.Details
        Me.lstSummary.ViewSettingsDetails.AutoFitColumns = Infragistics.Win.UltraWinListView.AutoFitColumns.ResizeAllColumns
        Me.lstSummary.ViewSettingsDetails.ColumnHeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Me.lstSummary.ViewSettingsDetails.FullRowSelect = True
        Me.lstSummary.ViewSettingsDetails.ImageSize = New System.Drawing.Size(0, 0)
        '
        'IFormMainBar1
        '
        Me.IFormMainBar1.AutoTranslate = True
        Me.IFormMainBar1.DateFrom = New Date(2020, 5, 14, 11, 22, 9, 382)
        Me.IFormMainBar1.DateTo = New Date(2020, 5, 14, 11, 22, 9, 382)
        Me.IFormMainBar1.DefaultSearchOptions = Core.UI.Controls.SearchOptions.StartWith
        Me.IFormMainBar1.Description = ""
        Me.IFormMainBar1.Description2 = ""
        Me.IFormMainBar1.FilterDateFrom = False
        Me.IFormMainBar1.FilterDateTo = False
        Me.IFormMainBar1.FormConfigureButton = False
        Me.IFormMainBar1.FormController = True
        Me.IFormMainBar1.Image = Nothing
        Me.IFormMainBar1.ImageSize = New System.Drawing.Size(24, 24)
        Me.IFormMainBar1.Location = New System.Drawing.Point(0, 0)
        Me.IFormMainBar1.MainToolbar = Nothing
        Me.IFormMainBar1.Name = "IFormMainBar1"
        Me.IFormMainBar1.Padding = New System.Windows.Forms.Padding(76, 0, 0, 0)
        Me.IFormMainBar1.PaintSeparator = False
        Me.IFormMainBar1.SearchText = ""
        Me.IFormMainBar1.Size = New System.Drawing.Size(580, 35)
        Me.IFormMainBar1.StartDateRange = Core.UI.Controls.Enums.StartDateRanges.LastDay
        Me.IFormMainBar1.TabIndex = 3
        Me.IFormMainBar1.Text = "Sumář"
        Me.IFormMainBar1.ViewDateSelectorFrom = False
        Me.IFormMainBar1.ViewDateSelectorTo = False
        Me.IFormMainBar1.ViewGridLayoutButton = False
        Me.IFormMainBar1.ViewSearchField = True
        Me.IFormMainBar1.ViewToolBox = False
        '
        'IxlezaGridSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 468)
        Me.Controls.Add(Me.lstSummary)
        Me.Controls.Add(Me.IFormMainBar1)
        Me.KeyPreview = True
        Me.Name = "IxlezaGridSummary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sumarizace hodnot"
        CType(Me.lstSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
