<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IFormMainBarToolboxHistory
    Inherits Core.UI.Controls.IUserControl

    'UserControl overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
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
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraListViewItem7 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("fgh", New Infragistics.Win.UltraWinListView.UltraListViewSubItem() {New Infragistics.Win.UltraWinListView.UltraListViewSubItem("Včera", Nothing)}, Nothing)
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraListViewSubItemColumn1 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("Datum")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.IListView1 = New Core.UI.Controls.IListView()
        CType(Me.IListView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IListView1
        '
        Appearance7.BorderColor = System.Drawing.Color.Silver
        Me.IListView1.Appearance = Appearance7
        Me.IListView1.AutoKeyboardSearch = False
        Me.IListView1.AutoTranslate = True
        Me.IListView1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.IListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IListView1.GesturesEnabled = Infragistics.Win.DefaultableBoolean.[False]
        UltraListViewItem7.Key = "1"
        Me.IListView1.Items.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewItem() {UltraListViewItem7})
        Appearance6.FontData.SizeInPoints = 10.0!
        Me.IListView1.ItemSettings.Appearance = Appearance6
        Me.IListView1.ItemSettings.DefaultImage = My.Resources.Resources.ico_hist
        Me.IListView1.ItemSettings.SelectionType = Infragistics.Win.UltraWinListView.SelectionType.[Single]
        Me.IListView1.Location = New System.Drawing.Point(0, 0)
        Me.IListView1.MainColumn.Text = " "
        Me.IListView1.Name = "IListView1"
        Me.IListView1.ShowGroups = False
        Me.IListView1.Size = New System.Drawing.Size(361, 336)
        Appearance8.ForeColor = System.Drawing.Color.Silver
        Appearance8.TextHAlignAsString = "Center"
        UltraListViewSubItemColumn1.HeaderAppearance = Appearance8
        UltraListViewSubItemColumn1.Key = "Datum"
        Appearance5.FontData.SizeInPoints = 7.0!
        Appearance5.ForeColor = System.Drawing.Color.DarkGray
        Appearance5.TextHAlignAsString = "Right"
        UltraListViewSubItemColumn1.SubItemAppearance = Appearance5
        UltraListViewSubItemColumn1.Text = " "
        Me.IListView1.SubItemColumns.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn() {UltraListViewSubItemColumn1})
        Me.IListView1.TabIndex = 1
        Me.IListView1.Text = "lstHistory"
        Me.IListView1.UseAppStyling = False
        Me.IListView1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.IListView1.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.Details
        Me.IListView1.ViewSettingsDetails.AllowColumnMoving = False
        Me.IListView1.ViewSettingsDetails.AllowColumnSizing = False
        Me.IListView1.ViewSettingsDetails.AllowColumnSorting = False
        Me.IListView1.ViewSettingsDetails.AutoFitColumns = Infragistics.Win.UltraWinListView.AutoFitColumns.ResizeAllColumns
        Appearance4.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance4.BorderColor = System.Drawing.Color.Transparent
        Appearance4.BorderColor2 = System.Drawing.Color.Transparent
        Appearance4.BorderColor3DBase = System.Drawing.Color.Transparent
        Me.IListView1.ViewSettingsDetails.ColumnHeaderAppearance = Appearance4
        Me.IListView1.ViewSettingsDetails.ColumnHeaderStyle = Infragistics.Win.HeaderStyle.Standard
        Me.IListView1.ViewSettingsDetails.FullRowSelect = True
        '
        'IFormMainBarToolboxHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.IListView1)
        Me.Name = "IFormMainBarToolboxHistory"
        Me.Size = New System.Drawing.Size(361, 336)
        CType(Me.IListView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents IListView1 As Core.UI.Controls.IListView

End Class
