<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IxleZaGridInfo
    Inherits IUserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.lblNoData = New Core.UI.Controls.ILabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnAdd_Separator = New System.Windows.Forms.Panel()
        Me.btnAdd = New Core.UI.Controls.IStandardButton()
        Me.btnClearFilters_Separator = New System.Windows.Forms.Panel()
        Me.btnClearFilters = New Core.UI.Controls.IStandardButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNoData
        '
        Appearance7.BackColor = System.Drawing.Color.Transparent
        Appearance7.BackColor2 = System.Drawing.Color.White
        Appearance7.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance7.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Appearance7.FontData.BoldAsString = "False"
        Appearance7.FontData.Name = "Calibri"
        Appearance7.FontData.SizeInPoints = 11.0!
        Appearance7.ForeColor = System.Drawing.Color.DimGray
        Appearance7.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance7.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance7.TextHAlignAsString = "Center"
        Appearance7.TextVAlignAsString = "Middle"
        Me.lblNoData.Appearance = Appearance7
        Me.lblNoData.AutoTranslate = True
        Me.lblNoData.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.Etched
        Me.lblNoData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNoData.Location = New System.Drawing.Point(152, 180)
        Me.lblNoData.Name = "lblNoData"
        Me.lblNoData.Padding = New System.Drawing.Size(10, 0)
        Me.lblNoData.Size = New System.Drawing.Size(244, 39)
        Me.lblNoData.TabIndex = 0
        Me.lblNoData.Text = "Žádné položky ke zobrazení"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.99999!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.00001!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNoData, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 2, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(550, 400)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnAdd_Separator)
        Me.Panel2.Controls.Add(Me.btnAdd)
        Me.Panel2.Controls.Add(Me.btnClearFilters_Separator)
        Me.Panel2.Controls.Add(Me.btnClearFilters)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(152, 225)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(244, 172)
        Me.Panel2.TabIndex = 1
        '
        'btnAdd_Separator
        '
        Me.btnAdd_Separator.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAdd_Separator.Location = New System.Drawing.Point(0, 85)
        Me.btnAdd_Separator.Name = "btnAdd_Separator"
        Me.btnAdd_Separator.Size = New System.Drawing.Size(244, 11)
        Me.btnAdd_Separator.TabIndex = 3
        Me.btnAdd_Separator.Visible = False
        '
        'btnAdd
        '
        Appearance9.BorderColor = System.Drawing.Color.Silver
        Appearance9.Image = Nothing
        Me.btnAdd.Appearance = Appearance9
        Me.btnAdd.AutoTranslate = True
        Me.btnAdd.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btnAdd.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnAdd.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnAdd.Location = New System.Drawing.Point(0, 45)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(244, 40)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Nová položka"
        Me.btnAdd.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnAdd.Visible = False
        '
        'btnClearFilters_Separator
        '
        Me.btnClearFilters_Separator.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnClearFilters_Separator.Location = New System.Drawing.Point(0, 40)
        Me.btnClearFilters_Separator.Name = "btnClearFilters_Separator"
        Me.btnClearFilters_Separator.Size = New System.Drawing.Size(244, 5)
        Me.btnClearFilters_Separator.TabIndex = 1
        '
        'btnClearFilters
        '
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.Image = Nothing
        Me.btnClearFilters.Appearance = Appearance8
        Me.btnClearFilters.AutoTranslate = True
        Me.btnClearFilters.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btnClearFilters.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnClearFilters.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnClearFilters.Location = New System.Drawing.Point(0, 0)
        Me.btnClearFilters.Name = "btnClearFilters"
        Me.btnClearFilters.Size = New System.Drawing.Size(244, 40)
        Me.btnClearFilters.TabIndex = 0
        Me.btnClearFilters.Text = "Zrušit filtry"
        Me.btnClearFilters.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(402, 225)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(145, 172)
        Me.Panel1.TabIndex = 1
        '
        'IxleZaGridInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "IxleZaGridInfo"
        Me.Size = New System.Drawing.Size(550, 400)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblNoData As Core.UI.Controls.ILabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnClearFilters As Core.UI.Controls.IStandardButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnClearFilters_Separator As System.Windows.Forms.Panel
    Friend WithEvents btnAdd As Core.UI.Controls.IStandardButton
    Friend WithEvents btnAdd_Separator As System.Windows.Forms.Panel

End Class
