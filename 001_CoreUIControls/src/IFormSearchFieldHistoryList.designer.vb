<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IFormSearchFieldHistoryList
    Inherits Core.UI.Controls.IUserControl

    'UserControl-Objekt überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.IListView1 = New Core.UI.Controls.IListView()
        CType(Me.IListView1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'IListView1
        '
        Appearance3.BorderColor = System.Drawing.Color.Silver
        Me.IListView1.Appearance = Appearance3
        Me.IListView1.AutoKeyboardSearch = false
        Me.IListView1.AutoTranslate = true
        Me.IListView1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.IListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IListView1.GesturesEnabled = Infragistics.Win.DefaultableBoolean.[False]
        Appearance4.FontData.SizeInPoints = 10!
        Me.IListView1.ItemSettings.Appearance = Appearance4
        Me.IListView1.ItemSettings.DefaultImage = My.Resources.Resources.ico_hist
        Me.IListView1.ItemSettings.SelectionType = CType(2, Infragistics.Win.UltraWinListView.SelectionType)
        Me.IListView1.Location = New System.Drawing.Point(0, 0)
        Me.IListView1.Name = "IListView1"
        Me.IListView1.ShowGroups = false
        Me.IListView1.Size = New System.Drawing.Size(395, 314)
        Me.IListView1.TabIndex = 0
        Me.IListView1.Text = "lstHistory"
        Me.IListView1.UseAppStyling = false
        Me.IListView1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.IListView1.View = CType(0, Infragistics.Win.UltraWinListView.UltraListViewStyle)
        Me.IListView1.ViewSettingsDetails.AllowColumnMoving = false
        Me.IListView1.ViewSettingsDetails.AllowColumnSizing = false
        Me.IListView1.ViewSettingsDetails.AllowColumnSorting = false
        Me.IListView1.ViewSettingsDetails.AutoFitColumns = CType(2, Infragistics.Win.UltraWinListView.AutoFitColumns)
        Appearance5.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance5.BorderColor = System.Drawing.Color.Transparent
        Appearance5.BorderColor2 = System.Drawing.Color.Transparent
        Appearance5.BorderColor3DBase = System.Drawing.Color.Transparent
        Me.IListView1.ViewSettingsDetails.ColumnHeaderAppearance = Appearance5
        Me.IListView1.ViewSettingsDetails.ColumnHeaderStyle = Infragistics.Win.HeaderStyle.Standard
        Me.IListView1.ViewSettingsDetails.FullRowSelect = true
        '
        'IFormSearchFieldHistoryList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.IListView1)
        Me.Name = "IFormSearchFieldHistoryList"
        Me.Size = New System.Drawing.Size(395, 314)
        CType(Me.IListView1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub

    Friend WithEvents IListView1 As Core.UI.Controls.IListView

End Class
