' Draws and drives a custom caption bar that docks to the top of an IForm. It paints an icon, the
' form text, two optional descriptions and a row of custom drop-down menus, and it hosts
' right-docked window buttons plus a message panel below the caption strip. The header finds its
' IForm through ParentChanged or, failing that, Layout. It then follows that form's Load,
' SizeChanged, HandleCreated and style events to keep button visibility, the restore glyph and the
' message panel in step. Me_Paint stores each custom menu's Region, and the mouse handlers
' hit-test those regions, so they act on the layout of the most recent paint. Text translation
' through TSaver records the first text seen and treats any later, different text as dynamic.
Imports System.ComponentModel

Imports System.ComponentModel.Design

''' <summary>
''' Inherits Panel so that docked children and Padding position the caption buttons. A single
''' PriorityLevel property satisfies both the IDockingArea and IKeyboardShortcutInterface members of
''' that name.
''' </summary>
Public Class IFormHeader : Inherits Panel : Implements Infragistics.Win.UltraWinDock.IDockingArea, ITranslatable, IKeyboardShortcutInterface

#Region "VARIABLE"
    ''' <summary>
    ''' Shown below the caption strip only while it holds messages. MessagePanelLayout places it at
    ''' (0, HeightHeader), and the Layout handler grows the header by HeightInfopanel to make room
    ''' for it.
    ''' </summary>
    Private WithEvents MessagePanel As New IHeaderMessagePanel
    ''' <summary>
    ''' Never added to Controls. It only owns the tools for the window-menu popups built in
    ''' CreateMenus, and its ToolClick is dispatched in Toolbar_ToolClick.
    ''' </summary>
    Private WithEvents Toolbar As IFToolbar = New IFToolbar
    ''' <summary>
    ''' Each caption button's Click used below is IHeaderButton's shadowed event, which is raised
    ''' only for left clicks.
    ''' </summary>
    Private WithEvents ICSOverviewButton As IHeaderButton = New IHeaderButton
    Private WithEvents ButtonMinimize As IHeaderButton = New IHeaderButton
    Private WithEvents ButtonRestore As IHeaderButton = New IHeaderButton
    Private WithEvents ButtonClose As IHeaderButton = New IHeaderButton
    Private WithEvents ButtonConfigure As IHeaderButton = New IHeaderButton
    ''' <summary>
    ''' Set once the header finds an IForm above it. Handlers check it for Nothing because the
    ''' header exists before it is parented. Being WithEvents, assigning it rebinds every
    ''' ParentForm.* handler to the new form, and setting it to Nothing unhooks them.
    ''' </summary>
    Protected WithEvents ParentForm As IForm = Nothing
    ''' <summary>
    ''' Supplied from outside through MainToolbar. Custom menus pop up its tools by key, and its
    ''' AfterToolCloseup clears their pressed look.
    ''' </summary>
    Private WithEvents iMainToolbar As IToolbar = Nothing
    ''' <summary>
    ''' Becomes True at the end of CreateControls. From then on ControlAdded brings each new child
    ''' to the front, and the header's own buttons are not reordered while they are being built.
    ''' </summary>
    Private ControlsCreated As Boolean = False
    Protected LastActiveControl As Control = Nothing
    ''' <summary>
    ''' When False the header only draws. The window menu, the minimize/restore/close buttons,
    ''' dragging and double-click maximize all require it to be True.
    ''' </summary>
    Private iFormController As Boolean = False
    Private iTextDescription As String = ""
    Private iTextDescription2 As String = ""

#End Region

#Region "CONSTRUCTOR"
    ''' <summary>
    ''' Layout is suspended while the buttons and menus are built. CreateControls runs before
    ''' CreateMenus. This order works only because ParentForm is still Nothing, so
    ''' SetButtonVisibility takes the branch that does not look up the BtnConfigure tool.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.SuspendLayout()

        ' BackColor is shadowed read-only on this class, so the caption colour can only be written
        ' through MyBase. Dock would be forced to Top by the override in any case.
        MyBase.Dock = DockStyle.Top
        MyBase.BackColor = IStyle.BackColorCaption

        ' Double buffering with painting only in the paint message, plus a redraw on resize. The
        ' caption is painted entirely in Me_Paint, and its description clipping depends on the
        ' width.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or
                    ControlStyles.AllPaintingInWmPaint Or
                    ControlStyles.ResizeRedraw, True)

        CreateControls()
        CreateMenus()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Setting the WithEvents fields to Nothing unhooks their handlers before the children are torn
    ''' down. DestroyControls then disposes the panel, the hidden toolbar and the five buttons.
    ''' </summary>
    Private Sub Me_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        Me.ParentForm = Nothing
        Me.iMainToolbar = Nothing
        Me.LastActiveControl = Nothing
        DestroyControls()
    End Sub


#End Region

#Region "BUTTONS"
    ''' <summary>
    ''' All five buttons dock right at 32x35, matching HeightHeader. Because docking follows
    ''' z-order, the sequence of Add and SendToBack calls decides their left-to-right order. The
    ''' configure and history buttons start hidden, and SetButtonVisibility decides their final
    ''' state.
    ''' </summary>
    Private Sub CreateControls()

        With Me.ButtonConfigure
            .Dock = DockStyle.Right
            .Image = My.Resources.SF_button_Settings
            .ImageHover = My.Resources.SF_button_Settings
            .ImagePressed = My.Resources.SF_button_Settings
            .Size = New Size(32, 35)
            ' Capping MaximumSize at the size keeps a right-docked button 35 high when the header
            ' grows to make room for the message panel. Without it the button would stretch over
            ' the panel.
            .MaximumSize = .Size
            .Visible = False
            .TabStop = False
        End With
        Me.ButtonConfigure.SendToBack()
        Me.Controls.Add(Me.ButtonConfigure)

        With Me.ICSOverviewButton
            .Dock = DockStyle.Right
            .Image = My.Resources.SF_button_History
            .ImageHover = My.Resources.SF_button_History
            .ImagePressed = My.Resources.SF_button_History
            .Size = New Size(32, 35)
            .MaximumSize = .Size
            .Visible = False
            .TabStop = False
        End With
        Me.ICSOverviewButton.SendToBack()
        Me.Controls.Add(Me.ICSOverviewButton)

        With Me.ButtonMinimize
            .Image = My.Resources.minimize_16x16_a
            .ImageHover = My.Resources.minimize_16x16_a
            .ImagePressed = My.Resources.minimize_16x16_a
            .Dock = DockStyle.Right
            .TabStop = False
            .Size = New Size(32, 35)
            .MaximumSize = .Size
        End With
        Me.Controls.Add(Me.ButtonMinimize)

        With Me.ButtonRestore
            .Image = My.Resources.restore_16x16_a
            .ImageHover = My.Resources.restore_16x16_a
            .ImagePressed = My.Resources.restore_16x16_a
            .Dock = DockStyle.Right
            .TabStop = False
            .Size = New Size(32, 35)
            .MaximumSize = .Size
        End With
        Me.Controls.Add(Me.ButtonRestore)

        With Me.ButtonClose
            .Image = My.Resources.close_16x16_a
            .ImageHover = My.Resources.close_16x16_a
            .ImagePressed = My.Resources.close_16x16_a
            .Dock = DockStyle.Right
            .TabStop = False
            .Size = New Size(32, 35)
            .MaximumSize = .Size
        End With
        Me.Controls.Add(Me.ButtonClose)

        ' Dock None so it can be positioned by hand under the caption strip instead of joining the
        ' right-docked button layout.
        With MessagePanel
            .Dock = DockStyle.None
            .Visible = False
            .Padding = New Padding(2, 2, 2, 2)
            .TabStop = False
        End With
        Me.Controls.Add(Me.MessagePanel)

        ' ParentForm is still Nothing here, so every button is hidden. The real state is applied
        ' when the parent form loads.
        SetButtonVisibility()
        ControlsCreated = True
    End Sub
    ''' <summary>
    ''' Each button is removed from Controls before it is disposed. Clearing CustomMenus also
    ''' empties the list that Me_Paint and the mouse handlers iterate.
    ''' </summary>
    Private Sub DestroyControls()
        Me.MessagePanel.Dispose()
        Me.Toolbar.Dispose()

        Controls.Remove(ICSOverviewButton) : ICSOverviewButton.Dispose()
        Controls.Remove(ButtonConfigure) : ButtonConfigure.Dispose()
        Controls.Remove(ButtonMinimize) : ButtonMinimize.Dispose()
        Controls.Remove(ButtonRestore) : ButtonRestore.Dispose()
        Controls.Remove(ButtonClose) : ButtonClose.Dispose()

        CustomMenus.Clear()
    End Sub

#End Region

#Region "TRANSLATE"
    ''' <summary>
    ''' When False, Translate, the text-change tracking and ctrl-click translation all do nothing.
    ''' </summary>
    Public Property AutoTranslate As Boolean = True
    ''' <summary>
    ''' Once Translate has run, TextChanged_Translation stops recording. Text set by the translation
    ''' itself is therefore not taken for a dynamic value.
    ''' </summary>
    Private Property Translated As Boolean = False
    ''' <summary>
    ''' True once the text changed to something other than OriginValue before translation. Such text
    ''' is never loaded from or saved to TSaver.
    ''' </summary>
    Private Property DynamicValue As Boolean = False
    ''' <summary>
    ''' The first non-empty text seen before translation. It is the source text for on-demand
    ''' translation and is restored when the active language is the basic one.
    ''' </summary>
    Private Property OriginValue As String = ""
    ''' <summary>
    ''' In the basic language the original text is restored. In the four reading modes, Text is
    ''' replaced by TSaver.LoadObject, with the current text passed as the fallback.
    ''' _WriteUntranslated only stores the current text. A dynamic header is left alone except in
    ''' _ShowTranslated, where it shows the marker [D].
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        Translated = True
        If Not Me.DesignMode And AutoTranslate = True Then
            Select Case DynamicValue
                Case False
                    If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
                        Me.Text = OriginValue
                    Else
                        Select Case TSaver.EnableTranslationMode
                            Case TSaver.TranslatorMode._Translate,
                                 TSaver.TranslatorMode._ShowUntranslated,
                                 TSaver.TranslatorMode._ShowTranslated,
                                 TSaver.TranslatorMode._TranslateOnDemand
                                Me.Text = TSaver.LoadObject(Me, "text", Me.Text)
                            Case TSaver.TranslatorMode._WriteUntranslated
                                TSaver.SaveObject(Me, "text", Me.Text)
                        End Select
                    End If
                Case True
                    If TSaver.EnableTranslationMode = TSaver.TranslatorMode._ShowTranslated Then Me.Text = "[D]"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Example: setting the text to "Orders" records OriginValue = "Orders". A later change to
    ''' "Orders 12" before Translate sets DynamicValue. Assigning "Orders" again changes nothing.
    ''' </summary>
    Private Sub TextChanged_Translation() Handles Me.TextChanged
        If Not Me.DesignMode And AutoTranslate And Translated = False Then
            If OriginValue.Length = 0 And Me.Text.Length > 0 Then
                OriginValue = Text
            ElseIf OriginValue.Length > 0 Then
                If OriginValue <> Me.Text Then 'DYNAMIC VALUE DETECT
                    DynamicValue = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' In on-demand mode, a ctrl+left click opens frmTranslator for OriginValue and, on OK, reloads
    ''' the text for the active language. A dynamic header only shows a message box. Other modes
    ''' ignore the click here.
    ''' </summary>
    Private Sub MouseDown_Translation(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If AutoTranslate And DynamicValue = False Then
                If e.Button = MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                    Dim d As New frmTranslator(Me, "text", OriginValue)
                    If d.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Me.Text = TSaver.LoadObjectOnDemand(Me, "text", OriginValue, TSaver.ActiveLanguage, True)
                    End If
                    d.Dispose()
                End If
            ElseIf AutoTranslate = True Then
                If e.Button = MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                    MsgBox("Dynamic control. Can't be translated outside a code.")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' In on-demand mode the header is forced enabled on every layout, so ctrl-click translation
    ''' still receives mouse input even if something disabled it.
    ''' </summary>
    Private Sub Layout_Translation(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then Me.Enabled = True
    End Sub
#End Region

#Region "TOOLBAR MENU"
    ''' <summary>
    ''' Builds the hidden toolbar's tools once. Each tool is registered on Toolbar first and then
    ''' placed into WindowMenu or WindowConfigurationSaving by key, so every key must exist before
    ''' AddTool uses it. IsFirstInGroup draws a group divider before that entry.
    ''' </summary>
    Private Sub CreateMenus()
        Dim WindowMenu As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("WindowMenu") : Me.Toolbar.Tools.Add(WindowMenu)
        Dim ChildWindowMenu As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("ChildWindowMenu") : Me.Toolbar.Tools.Add(ChildWindowMenu)

        Dim Restore As New Infragistics.Win.UltraWinToolbars.ButtonTool("BtnRestore")
        With Restore
            .SharedProps.Caption = "Obnovit"
            .SharedProps.AppearancesSmall.Appearance.Image = My.Resources.top_iko_win2_tran
        End With
        Me.Toolbar.Tools.Add(Restore)

        Dim Move As New Infragistics.Win.UltraWinToolbars.ButtonTool("BtnMove")
        With Move
            .SharedProps.Caption = "Přesunout"
        End With
        Me.Toolbar.Tools.Add(Move)

        Dim Size As New Infragistics.Win.UltraWinToolbars.ButtonTool("BtnSize")
        With Size
            .SharedProps.Caption = "Velikost"
        End With
        Me.Toolbar.Tools.Add(Size)

        Dim Minimize As New Infragistics.Win.UltraWinToolbars.ButtonTool("BtnMinimize")
        With Minimize
            .SharedProps.Caption = "Minimalizovat"
            .SharedProps.AppearancesSmall.Appearance.Image = My.Resources.top_iko_mini2_tran
        End With
        Me.Toolbar.Tools.Add(Minimize)

        Dim Maximize As New Infragistics.Win.UltraWinToolbars.ButtonTool("BtnMaximize")
        With Maximize
            .SharedProps.Caption = "Maximalizovat"
            .SharedProps.AppearancesSmall.Appearance.Image = My.Resources.top_iko_win_back2_tran
        End With
        Me.Toolbar.Tools.Add(Maximize)

        Dim Configure As New Infragistics.Win.UltraWinToolbars.ButtonTool("BtnConfigure")
        With Configure
            .SharedProps.Caption = "Nastavení"
            .SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlS
            .SharedProps.AppearancesSmall.Appearance.Image = My.Resources.SF_button_Settings
        End With
        Me.Toolbar.Tools.Add(Configure)

        Dim ICSOverview As New Infragistics.Win.UltraWinToolbars.ButtonTool("BtnICSOverview")
        With ICSOverview
            .SharedProps.Caption = "Přehled změn"
            .SharedProps.Shortcut = Shortcut.CtrlO
            .SharedProps.AppearancesSmall.Appearance.Image = My.Resources.SF_button_History
        End With
        Me.Toolbar.Tools.Add(ICSOverview)

        Dim WindowConfigurationSaving As New Infragistics.Win.UltraWinToolbars.PopupMenuTool("WindowConfigurationSaving")
        With WindowConfigurationSaving
            .SharedProps.Caption = "Vlastnosti okna"
            .SharedProps.AppearancesSmall.Appearance.Image = My.Resources.window_config_16x16_C
        End With
        Me.Toolbar.Tools.Add(WindowConfigurationSaving)
        Dim WindowConfigSave As New Infragistics.Win.UltraWinToolbars.ButtonTool("BtnWindowConfigSave")
        With WindowConfigSave
            .SharedProps.Caption = "Uložit aktuální"
            .SharedProps.Shortcut = Shortcut.CtrlShiftF5
        End With
        Me.Toolbar.Tools.Add(WindowConfigSave)
        Dim WindowConfigResetCurrent As New Infragistics.Win.UltraWinToolbars.ButtonTool("BtnWindowConfigResetCurrent")
        With WindowConfigResetCurrent
            .SharedProps.Caption = "Obnovit výchozí (aktuální rozlišení)"
            .SharedProps.Shortcut = Shortcut.CtrlShiftF7
        End With
        Me.Toolbar.Tools.Add(WindowConfigResetCurrent)
        Dim WindowConfigResetAll As New Infragistics.Win.UltraWinToolbars.ButtonTool("BtnWindowConfigResetAll")
        With WindowConfigResetAll
            .SharedProps.Caption = "Obnovit výchozí (vše)"
            .SharedProps.Shortcut = Shortcut.CtrlShiftF8
        End With
        Me.Toolbar.Tools.Add(WindowConfigResetAll)
        ' The sub-menu refers to the three window-configuration tools by key, which is why they
        ' are added to Toolbar.Tools just above, before these calls.
        WindowConfigurationSaving.Tools.AddTool("BtnWindowConfigSave")
        WindowConfigurationSaving.Tools.AddTool("BtnWindowConfigResetCurrent")
        WindowConfigurationSaving.Tools("BtnWindowConfigResetCurrent").InstanceProps.IsFirstInGroup = True
        WindowConfigurationSaving.Tools.AddTool("BtnWindowConfigResetAll")

        Dim Close As New Infragistics.Win.UltraWinToolbars.ButtonTool("BtnClose")
        With Close
            .SharedProps.Caption = "Zavřít"
            .SharedProps.Shortcut = Shortcut.AltF4
            .SharedProps.AppearancesSmall.Appearance.Image = My.Resources.top_iko_cancel2_tran
        End With
        Me.Toolbar.Tools.Add(Close)

        Dim ChildExtract As New Infragistics.Win.UltraWinToolbars.ButtonTool("BtnChildExtract")
        With ChildExtract
            .SharedProps.Caption = "Otevřít v samostatném okně"
            .SharedProps.AppearancesSmall.Appearance.Image = My.Resources.top_iko_cancel2_tran
        End With
        Me.Toolbar.Tools.Add(ChildExtract)

        WindowMenu.Tools.AddTool("BtnRestore")
        WindowMenu.Tools.AddTool("BtnMove")
        WindowMenu.Tools.AddTool("BtnSize")
        WindowMenu.Tools.AddTool("BtnMinimize")
        WindowMenu.Tools.AddTool("BtnMaximize")
        WindowMenu.Tools.AddTool("BtnConfigure")
        WindowMenu.Tools("BtnConfigure").InstanceProps.IsFirstInGroup = True
        WindowMenu.Tools.AddTool("BtnICSOverview")
        WindowMenu.Tools("BtnICSOverview").InstanceProps.IsFirstInGroup = True
        WindowMenu.Tools.AddTool("WindowConfigurationSaving")
        WindowMenu.Tools("WindowConfigurationSaving").InstanceProps.IsFirstInGroup = True
        WindowMenu.Tools.AddTool("BtnClose")
        WindowMenu.Tools("BtnClose").InstanceProps.IsFirstInGroup = True
        ChildWindowMenu.Tools.AddTool("BtnChildExtract")
    End Sub
    ''' <summary>
    ''' Refreshes the window menu right before it may open, and does nothing unless FormController
    ''' is True and the handle exists. Entry visibility follows AllowSaveUserConfiguration,
    ''' ICSAutoTrack and FormConfigureButton. Enabled states follow WindowState, MaximizeBox,
    ''' MinimizeBox and Modal.
    ''' </summary>
    Private Sub MouseDown_Menus(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If Not iFormController Then Exit Sub
        If Me.IsHandleCreated Then
            If Not ParentForm Is Nothing Then
                If Me.ParentForm.AllowSaveUserConfiguration = True Then
                    Me.Toolbar.Tools("WindowConfigurationSaving").SharedProps.Visible = True
                Else
                    Me.Toolbar.Tools("WindowConfigurationSaving").SharedProps.Visible = False
                End If
                If Me.ParentForm.ICSAutoTrack = True Then
                    Me.Toolbar.Tools("BtnICSOverview").SharedProps.Visible = True
                Else
                    Me.Toolbar.Tools("BtnICSOverview").SharedProps.Visible = False
                End If
                If FormConfigureButton Then
                    Me.Toolbar.Tools("BtnConfigure").SharedProps.Visible = True
                Else
                    Me.Toolbar.Tools("BtnConfigure").SharedProps.Visible = False
                End If
                If ParentForm.WindowState = FormWindowState.Maximized Then
                    Me.Toolbar.Tools("BtnRestore").SharedProps.Enabled = True
                    Me.Toolbar.Tools("BtnMaximize").SharedProps.Enabled = False
                    Me.Toolbar.Tools("BtnSize").SharedProps.Enabled = False
                    Me.Toolbar.Tools("BtnMove").SharedProps.Enabled = False
                ElseIf ParentForm.WindowState = FormWindowState.Normal Then
                    Me.Toolbar.Tools("BtnRestore").SharedProps.Enabled = False
                    If ParentForm.MaximizeBox Then
                        Me.Toolbar.Tools("BtnMaximize").SharedProps.Enabled = True
                    Else
                        Me.Toolbar.Tools("BtnMaximize").SharedProps.Enabled = False
                    End If
                    Me.Toolbar.Tools("BtnMove").SharedProps.Enabled = True
                    Me.Toolbar.Tools("BtnSize").SharedProps.Enabled = True
                End If

                ' Minimize is offered only for non-modal forms with MinimizeBox, the same rule
                ' SetButtonVisibility applies to ButtonMinimize.
                If ParentForm.MinimizeBox And Not Me.ParentForm.Modal Then
                    Me.Toolbar.Tools("BtnMinimize").SharedProps.Enabled = True
                Else
                    Me.Toolbar.Tools("BtnMinimize").SharedProps.Enabled = False
                End If

                Me.Toolbar.Tools("BtnClose").SharedProps.Enabled = True
                Me.Toolbar.Tools("BtnSize").SharedProps.Enabled = False
                Me.Toolbar.Tools("BtnMove").SharedProps.Enabled = False
                If Not ParentForm.IsMdiChild Then
                    ' A right click anywhere on the header opens the menu at the cursor. A left
                    ' click opens it only inside the 40 by 35 icon area and only when an Image is
                    ' set, anchored just under the icon.
                    If e.Button = Windows.Forms.MouseButtons.Right Then
                        Me.Toolbar.ShowPopup("WindowMenu", Me)
                    ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
                        ' Example: a left click at (20, 10) falls inside (0, 0, 40, 35), so the
                        ' menu opens at PointToScreen(1, 35), directly below the caption strip.
                        Dim Rect As New Rectangle(0, 0, 40, Me.HeightHeader)
                        If Rect.Contains(e.Location) And Image IsNot Nothing Then
                            Me.Toolbar.ShowPopup("WindowMenu", Me.PointToScreen(New Point(1, Me.HeightHeader)), Me)
                        End If
                    End If
                Else  'MDI CHILD
                    If e.Button = Windows.Forms.MouseButtons.Right Then
                        Me.Toolbar.ShowPopup("WindowMenu", Me)
                    ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
                        Dim Rect As New Rectangle(0, 0, 40, Me.HeightHeader)
                        If Rect.Contains(e.Location) And Image IsNot Nothing Then
                            Me.Toolbar.ShowPopup("WindowMenu", Me.PointToScreen(New Point(1, Me.HeightHeader)), Me)
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Dispatches the hidden toolbar's tools by key. BtnClose sets DialogResult to Cancel before
    ''' closing, so a modal caller sees Cancel; the caption ButtonClose closes without setting it.
    ''' </summary>
    Private Sub Toolbar_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles Toolbar.ToolClick
        Dim ToolKey As String = e.Tool.Key
        Select Case ToolKey
            Case "BtnRestore"
                Me.ParentForm.WindowState = FormWindowState.Normal
            Case "BtnMove"
                ' Builds a message with code 161 and wParam 2 for the parent's handle and passes
                ' it to this control's DefWndProc. Me_MouseDown takes the same step on a single
                ' left press.
                Dim m As Message = Message.Create(Me.Parent.Handle, 161, New IntPtr(2), IntPtr.Zero)
                Me.DefWndProc(m)
            Case "BtnSize"
            Case "BtnMinimize"
                Me.ParentForm.WindowState = FormWindowState.Minimized
            Case "BtnMaximize"
                Me.ParentForm.WindowState = FormWindowState.Maximized
            Case "BtnClose"
                Me.ParentForm.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.ParentForm.Close()
            Case "BtnICSOverview"
                If Not Me.ParentForm Is Nothing Then
                    EventManager.Instance.ICSShowOverview(Me.ParentForm)
                End If
            ' Follows the same path as ButtonConfigure_Click: the parent form raises its configure
            ' event.
            Case "BtnConfigure"
                If Not Me.ParentForm Is Nothing Then
                    If TypeOf Me.ParentForm Is IForm Then
                        Me.ParentForm.RaiseConfigureEvent()
                    End If
                End If
            Case "BtnWindowConfigSave"
                If Not Me.ParentForm Is Nothing Then
                    If TypeOf Me.ParentForm Is IForm Then
                        CType(Me.ParentForm, IForm).WindowConfigSave()
                    End If
                End If
            Case "BtnWindowConfigResetCurrent"
                If Not Me.ParentForm Is Nothing Then
                    If TypeOf Me.ParentForm Is IForm Then
                        CType(Me.ParentForm, IForm).WindowConfigReset()
                    End If
                End If
            Case "BtnWindowConfigResetAll"
                If Not Me.ParentForm Is Nothing Then
                    If TypeOf Me.ParentForm Is IForm Then
                        CType(Me.ParentForm, IForm).WindowConfigResetAll()
                    End If
                End If
        End Select
    End Sub

#End Region

#Region "MESSAGE PANEL"

    ''' <summary>
    ''' Lays the panel out once on parent Load. This covers messages added before the form was
    ''' shown, because MessageAdd, MessageRemove and MessageClear relayout only once IsShown is
    ''' True.
    ''' </summary>
    Private Sub MessagePanel_ParentLoad(sender As Object, e As EventArgs) Handles ParentForm.Load
        MessagePanelLayout()
    End Sub
    ''' <summary>
    ''' Appends to the panel's list. Before the form is shown, the layout waits for the parent's
    ''' Load.
    ''' </summary>
    Public Sub MessageAdd(ByVal m As IHeaderMessagePanel.Message)
        MessagePanel.Messages.Add(m)
        If Not ParentForm Is Nothing AndAlso Me.ParentForm.IsShown Then MessagePanelLayout()
    End Sub
    Public Sub MessageRemove(ByVal m As IHeaderMessagePanel.Message)
        ' Loops over a copy made by ToList, so removing from the live list does not break the
        ' enumeration. Every message equal to m is removed, not just the first.
        For Each mm As IHeaderMessagePanel.Message In MessagePanel.Messages.ToList()
            If mm.Equals(m) Then MessagePanel.Messages.Remove(mm)
        Next
        If Not ParentForm Is Nothing AndAlso Me.ParentForm.IsShown Then MessagePanelLayout()
    End Sub
    Public Sub MessageClear()
        MessagePanel.Messages.Clear()
        If Not ParentForm Is Nothing AndAlso Me.ParentForm.IsShown Then MessagePanelLayout()
    End Sub

    ''' <summary>
    ''' Visibility follows the message count. When shown, the panel sits at (0, 35) and spans the
    ''' full header width at 26 high. Location and size are written only when they differ, which
    ''' avoids extra layout passes. The header's own height is set in the Layout handler, which
    ''' reads MessagePanel.Visible.
    ''' </summary>
    Private Sub MessagePanelLayout()
        If MessagePanel.Messages.Count > 0 Then
            MessagePanel.Visible = True
        Else
            MessagePanel.Visible = False
        End If

        If MessagePanel.Visible Then
            Dim Size As New Size(Me.Width, Me.HeightInfopanel)
            Dim Loc As New Point(0, Me.HeightHeader)
            If Not MessagePanel.Location.Equals(Loc) Then MessagePanel.Location = Loc
            If Not MessagePanel.Size.Equals(Size) Then MessagePanel.Size = Size
        End If
    End Sub
    ''' <summary>
    ''' Returns the panel's live list, not a copy. Changes made through it are laid out only on the
    ''' next Resize, parent Load or Message* call.
    ''' </summary>
    Public ReadOnly Property Messages As List(Of IHeaderMessagePanel.Message)
        Get
            Messages = MessagePanel.Messages
        End Get
    End Property

    ''' <summary>
    ''' Keeps the panel as wide as the header whenever the header resizes after the form has been
    ''' shown.
    ''' </summary>
    Private Sub Resize_InfoPanel(sender As Object, e As EventArgs) Handles Me.Resize
        If Not ParentForm Is Nothing AndAlso Me.ParentForm.IsShown Then MessagePanelLayout()
    End Sub
#End Region

#Region "EVENTS"
    ''' <summary>
    ''' Must be set before a custom menu is clicked; otherwise Me_MouseDown shows a message box and
    ''' stops.
    ''' </summary>
    Public Property MainToolbar() As IToolbar
        Get
            Return Me.iMainToolbar
        End Get
        Set(ByVal value As IToolbar)
            Me.iMainToolbar = value
        End Set
    End Property
    ''' <summary>
    ''' Only a direct IForm parent is picked up here. A header nested in other containers is found
    ''' later through FindForm in the Layout handler. KeyPreview lets the form's KeyDown reach
    ''' ParentForm_KeyDown before child controls.
    ''' </summary>
    Private Sub IMDIFormCaption_ParentChanged(sender As Object, e As System.EventArgs) Handles Me.ParentChanged
        If Not Me.Parent Is Nothing AndAlso TypeOf Me.Parent Is IForm Then
            Me.ParentForm = CType(Me.Parent, IForm)
            ParentForm.KeyPreview = True
        End If
    End Sub
    Private Sub ParentForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ParentForm.KeyDown
        'KEYBOARD SHORTCUTS HERE
        Select Case e.KeyCode
            Case Keys.F

        End Select

    End Sub
    ''' <summary>
    ''' Depth-first search from the parent form that focuses the first UltraGrid it finds and
    ''' returns True. Any exception yields False, including the one raised when ParentForm is
    ''' Nothing.
    ''' </summary>
    Protected Function SetBestFormControl() As Boolean
        Return SetBestFormControl(Me.ParentForm)
    End Function
    Private Function SetBestFormControl(ByVal Container As System.Windows.Forms.Control) As Boolean
        Try
            ' Children are visited in Controls order, so a grid inside an earlier container wins
            ' over a later top-level one.
            For Each c As Control In Container.Controls
                If TypeOf c Is Infragistics.Win.UltraWinGrid.UltraGrid Then
                    c.Focus()
                    Return True
                ElseIf c.HasChildren Then
                    If SetBestFormControl(c) Then Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "BUTTON CONTROL"

    Private Property ViewICSOverviewButton As Boolean
        Get
            Return Me.ICSOverviewButton.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.ICSOverviewButton.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Changing it reapplies button visibility at once. The menu and drag handlers read
    ''' iFormController on each mouse press.
    ''' </summary>
    Public Property FormController As Boolean
        Get
            Return iFormController
        End Get
        Set(ByVal value As Boolean)
            iFormController = value
            SetButtonVisibility()
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer and serialization, and read-only, so the painted caption cannot be
    ''' given a background image.
    ''' </summary>
    <Browsable(False)> <EditorBrowsable(EditorBrowsableState.Never)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property BackgroundImage As Image
        Get
            Return MyBase.BackgroundImage
        End Get
    End Property

    ''' <summary>
    ''' Read-only and hidden, so the caption colour set in the constructor through MyBase cannot be
    ''' changed from outside.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> <DebuggerBrowsable(DebuggerBrowsableState.Never)> <Browsable(False)>
    Public Shadows ReadOnly Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
    End Property

    ''' <summary>
    ''' Setting it only repaints. Its position is computed in Me_Paint, right after the main text.
    ''' </summary>
    Public Property Description As String
        Get
            Return iTextDescription
        End Get
        Set(ByVal value As String)
            iTextDescription = value
            Me.Invalidate(False)
        End Set
    End Property

    Public Property Description2 As String
        Get
            Return iTextDescription2
        End Get
        Set(ByVal value As String)
            iTextDescription2 = value
            Me.Invalidate(False)
        End Set
    End Property

    ''' <summary>
    ''' In design mode the buttons follow the form's layout. At run time they are set on Load and
    ''' whenever FormController or FormConfigureButton changes.
    ''' </summary>
    Private Sub ParentForm_Layout(sender As Object, e As LayoutEventArgs) Handles ParentForm.Layout
        If DesignMode Then SetButtonVisibility()
    End Sub
    Private Sub ParentForm_Load(sender As Object, e As EventArgs) Handles ParentForm.Load
        If Not DesignMode Then SetButtonVisibility()
    End Sub
    ''' <summary>
    ''' Minimize, restore and close appear only when FormController is True. Minimize also needs
    ''' MinimizeBox on a non-modal form, and restore needs MaximizeBox. The history and configure
    ''' buttons ignore FormController. Example: a modal dialog with MinimizeBox True, MaximizeBox
    ''' False and FormController True shows only ButtonClose, plus configure and history if enabled.
    ''' </summary>
    Private Sub SetButtonVisibility()
        If Not ParentForm Is Nothing Then
            If ParentForm.ICSAutoTrack Then
                Me.ViewICSOverviewButton = True
            Else
                Me.ViewICSOverviewButton = False
            End If
            If FormConfigureButton Then
                Me.ButtonConfigure.Visible = True
            Else
                Me.ButtonConfigure.Visible = False
            End If
            ' Keeps the configure entry of the window menu in step with the caption button. This
            ' lookup requires CreateMenus to have already run.
            Me.Toolbar.Tools("BtnConfigure").SharedProps.Visible = FormConfigureButton
            If ParentForm.MinimizeBox = True And Not Me.ParentForm.Modal Then
                Me.ButtonMinimize.Visible = Me.iFormController
            Else
                Me.ButtonMinimize.Visible = False
            End If

            If ParentForm.MaximizeBox Then
                Me.ButtonRestore.Visible = Me.iFormController
            Else
                Me.ButtonRestore.Visible = False
            End If
            Me.ButtonClose.Visible = Me.iFormController
        Else
            Me.ViewICSOverviewButton = False
            Me.ButtonConfigure.Visible = False
            Me.ButtonClose.Visible = False
            Me.ButtonMinimize.Visible = False
            Me.ButtonRestore.Visible = False
        End If
    End Sub

    Private iFormConfigureButton As Boolean = False
    Public Property FormConfigureButton As Boolean
        Get
            Return iFormConfigureButton
        End Get
        Set(ByVal value As Boolean)
            iFormConfigureButton = value
            SetButtonVisibility()
        End Set
    End Property


#End Region

#Region "FORM CONTROLLER"

    ''' <summary>
    ''' Swaps the glyph of the restore button: the restore image while maximized, the maximize image
    ''' while normal. A minimized form keeps its current glyph. The old images are disposed before
    ''' the new ones are loaded from resources.
    ''' </summary>
    Private Sub SizeChanged_FormController(sender As Object, e As EventArgs) Handles ParentForm.SizeChanged
        If ParentForm.WindowState = FormWindowState.Maximized Then
            If ButtonRestore.Image IsNot Nothing Then ButtonRestore.Image.Dispose()
            If ButtonRestore.ImageHover IsNot Nothing Then ButtonRestore.ImageHover.Dispose()
            If ButtonRestore.ImagePressed IsNot Nothing Then ButtonRestore.ImagePressed.Dispose()
            ButtonRestore.Image = My.Resources.restore_16x16_a
            ButtonRestore.ImageHover = My.Resources.restore_16x16_a
            ButtonRestore.ImagePressed = My.Resources.restore_16x16_a
        ElseIf ParentForm.WindowState = FormWindowState.Normal Then
            If ButtonRestore.Image IsNot Nothing Then ButtonRestore.Image.Dispose()
            If ButtonRestore.ImageHover IsNot Nothing Then ButtonRestore.ImageHover.Dispose()
            If ButtonRestore.ImagePressed IsNot Nothing Then ButtonRestore.ImagePressed.Dispose()
            ButtonRestore.Image = My.Resources.maximize_16x16_a
            ButtonRestore.ImageHover = My.Resources.maximize_16x16_a
            ButtonRestore.ImagePressed = My.Resources.maximize_16x16_a
        End If
    End Sub

    Private Sub ICSOverviewButton_Click(sender As Object, e As EventArgs) Handles ICSOverviewButton.Click
        If Not Me.ParentForm Is Nothing Then EventManager.Instance.ICSShowOverview(Me.ParentForm)
    End Sub
    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        If Not ParentForm Is Nothing Then ParentForm.Close()
    End Sub
    Private Sub ButtonMinimize_Click(sender As Object, e As EventArgs) Handles ButtonMinimize.Click
        If Not ParentForm Is Nothing Then ParentForm.WindowState = FormWindowState.Minimized
    End Sub
    ''' <summary>
    ''' Toggles between Maximized and Normal; a minimized form goes to Maximized.
    ''' </summary>
    Private Sub ButtonRestore_Click(sender As Object, e As EventArgs) Handles ButtonRestore.Click
        If Not ParentForm Is Nothing Then
            If ParentForm.WindowState = FormWindowState.Maximized Then
                ParentForm.WindowState = FormWindowState.Normal
            Else
                ParentForm.WindowState = FormWindowState.Maximized
            End If
        End If
    End Sub
    Private Sub ParentForm_VisibleChanged(sender As Object, e As EventArgs) Handles ParentForm.VisibleChanged
    End Sub
    Private Sub ParentForm_StyleChanged(sender As Object, e As EventArgs) Handles ParentForm.StyleChanged
        If Me.DesignMode Then SetButtonVisibility()
    End Sub
    Private Sub ButtonConfigure_Click(sender As Object, e As EventArgs) Handles ButtonConfigure.Click
        If Not Me.ParentForm Is Nothing Then
            If TypeOf Me.ParentForm Is IForm Then
                Me.ParentForm.RaiseConfigureEvent()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs once the form's handle exists, before the form is shown. A borderless frame is applied
    ''' only to a top-level, non-MDI form in Normal state with FormController on, and
    ''' NXStyle_SetPadding then receives True. Every other run-time case passes False.
    ''' </summary>
    Private Sub ParentForm_HandleCreated(sender As Object, e As EventArgs) Handles ParentForm.HandleCreated
        If Not Me.DesignMode Then
            If ParentForm IsNot Nothing And FormController = True And ParentForm.WindowState = FormWindowState.Normal And Not ParentForm.IsMdiChild And Not ParentForm.IsMdiContainer Then
                If ParentForm.FormBorderStyle <> Windows.Forms.FormBorderStyle.None Then
                    ParentForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                End If
                ParentForm.NXStyle_SetPadding(True)
            Else
                ParentForm.NXStyle_SetPadding(False)
            End If

        End If
    End Sub
    Private Sub NXStyleForm_Load(sender As Object, e As EventArgs) Handles ParentForm.Load
        If Not Me.DesignMode Then
            If ParentForm IsNot Nothing And FormController = True And ParentForm.WindowState = FormWindowState.Normal And Not ParentForm.IsMdiChild And Not ParentForm.IsMdiContainer Then
            End If
        End If
    End Sub
    Private Sub NXStyleForm_VisibleChanged(sender As Object, e As EventArgs) Handles ParentForm.VisibleChanged
        If Me.Visible = True Then
        End If
    End Sub

    Private Sub NXStyleForm_Activated(sender As Object, e As EventArgs) Handles ParentForm.Activated
    End Sub

    Private Sub NXStyleForm_Shown(sender As Object, e As EventArgs) Handles ParentForm.Shown
    End Sub

    Private Sub ParentForm_InitializeLayout(sender As Object, e As EventArgs) Handles ParentForm.InitializeLayout

    End Sub

#End Region

#Region "CUSTOM MENUS"
    ''' <summary>
    ''' Any assignment is replaced by Top, so the header always docks at the top. The property is
    ''' also hidden from the property grid and from serialization.
    ''' </summary>
    <Browsable(False)> <DebuggerBrowsable(DebuggerBrowsableState.Never)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property Dock() As DockStyle
        Get
            Return MyBase.Dock
        End Get
        Set(ByVal value As DockStyle)
            MyBase.Dock = DockStyle.Top
        End Set
    End Property

    ''' <summary>
    ''' Owner-drawn caption button with separate normal, hover and pressed images drawn at
    ''' ImageSize. Hover and press flags trigger repaints. The button disposes its images along with
    ''' itself, so images handed to it become its own.
    ''' </summary>
    Protected Class IHeaderButton : Inherits Control
        Public Property Image As Image
        Public Property ImageHover As Image
        Public Property ImagePressed As Image
        Public Property ImageSize As Size
        Private iIsPressed As Boolean
        Private iIsHovered As Boolean

        Enum ButtonState
            base = 1
            hover = 2
            pressed = 3
        End Enum

        Public Sub New()
            Me.Image = Nothing
            Me.ImageHover = Nothing
            Me.ImagePressed = Nothing
            ' All three images are drawn at this size regardless of their real dimensions.
            Me.ImageSize = New Size(16, 16)
            Me.iIsPressed = False
            Me.iIsHovered = False

            Me.SuspendLayout()
            Me.SetStyle(ControlStyles.SupportsTransparentBackColor Or
                        ControlStyles.OptimizedDoubleBuffer Or
                        ControlStyles.AllPaintingInWmPaint Or
                        ControlStyles.ResizeRedraw Or
                        ControlStyles.UserPaint, True)
            Me.BackColor = Color.Transparent
            ' Width 34 is only a default; the header assigns 32x35.
            Me.Width = 34
            Me.ResumeLayout(False)

        End Sub
        Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
            If Me.Image IsNot Nothing Then Me.Image.Dispose()
            If Me.ImageHover IsNot Nothing Then Me.ImageHover.Dispose()
            If Me.ImagePressed IsNot Nothing Then Me.ImagePressed.Dispose()
        End Sub

#Region "OPTIONS"
        ''' <summary>
        ''' Always reports False and forces the base TabStop to False, so caption buttons never take
        ''' focus through Tab, whatever a caller sets.
        ''' </summary>
        Public Shadows Property TabStop As Boolean
            Get
                Return False
            End Get
            Set(value As Boolean)
                MyBase.TabStop = False
            End Set
        End Property

        ''' <summary>
        ''' Setting it repaints without invalidating children, and the paint handler reads it to
        ''' choose the pressed look.
        ''' </summary>
        Private Property IsPressed As Boolean
            Get
                Return iIsPressed
            End Get
            Set(value As Boolean)
                iIsPressed = value
                Me.Invalidate(False)
            End Set
        End Property

        Private Property IsHovered As Boolean
            Get
                Return iIsHovered
            End Get
            Set(value As Boolean)
                iIsHovered = value
                Me.Invalidate(False)
            End Set
        End Property
#End Region

#Region "EVENTS"
        ''' <summary>
        ''' Only the left button shows the pressed look. MouseUp clears it for any button.
        ''' </summary>
        Private Sub CaptionButton_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
            If e.Button = MouseButtons.Left Then
                Me.IsPressed = True
            End If
        End Sub
        Private Sub CaptionButton_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
            Me.IsPressed = False
        End Sub
        Private Sub CaptionButton_MouseEnter(sender As Object, e As System.EventArgs) Handles Me.MouseEnter
            Me.IsHovered = True
        End Sub
        Private Sub CaptionButton_MouseLeave(sender As Object, e As System.EventArgs) Handles Me.MouseLeave
            Me.IsHovered = False
        End Sub
        ''' <summary>
        ''' Centres the image with integer division. Example with the header's 32x35 buttons: mx =
        ''' (32-16)\2 = 8 and my = (35-16)\2 + 1 = 10. A pressed image shifts to (9, 11). Pressed
        ''' fills the clip area with grey 190, and hover without a press draws a grey 200 box with a
        ''' grey 190 border.
        ''' </summary>
        Private Sub CaptionButton_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
            Dim mx As Single = (Me.Width - Me.ImageSize.Width) \ 2
            Dim my As Single = (Me.Height - Me.ImageSize.Height) \ 2 + 1
            Dim ImageLoc As New Point(mx, my)
            Dim ImageLocPressed As New Point(ImageLoc.X + 1, ImageLoc.Y + 1)

            'Zobrazeni obrazku
            If Not Me.IsHovered Then
                If Not Me.IsPressed Then
                    e.Graphics.DrawImage(Me.Image, ImageLoc.X, ImageLoc.Y, Me.ImageSize.Width, Me.ImageSize.Height)
                Else
                    Using sb As New SolidBrush(Color.FromArgb(190, 190, 190))
                        e.Graphics.FillRectangle(sb, e.ClipRectangle)
                    End Using
                    e.Graphics.DrawImage(Me.ImagePressed, ImageLocPressed.X, ImageLocPressed.Y, Me.ImageSize.Width, Me.ImageSize.Height)
                End If
            Else
                If Me.IsHovered Then
                    If Not Me.IsPressed Then
                        ' The box leaves 2 px at the left and top, 2 px at the right and 3 px at
                        ' the bottom. For 32x35 it starts at (2, 2) and is 28x30.
                        Dim BtnRect As New Rectangle(New Point(2, 2), New Size(Me.Width - 4, Me.Height - 5))
                        Using sb As New SolidBrush(Color.FromArgb(200, 200, 200))
                            e.Graphics.FillRectangle(sb, BtnRect)
                        End Using
                        Using p As New Pen(Color.FromArgb(190, 190, 190))
                            e.Graphics.DrawRectangle(p, BtnRect)
                        End Using
                        e.Graphics.DrawImage(Me.ImageHover, ImageLoc.X, ImageLoc.Y, Me.ImageSize.Width, Me.ImageSize.Height)
                    Else
                        Using sb As New SolidBrush(Color.FromArgb(190, 190, 190))
                            e.Graphics.FillRectangle(sb, e.ClipRectangle)
                        End Using
                        e.Graphics.DrawImage(Me.ImagePressed, ImageLocPressed.X, ImageLocPressed.Y, Me.ImageSize.Width, Me.ImageSize.Height)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Shadows Control.Click, so handlers bound through an IHeaderButton-typed field hear only
        ''' left-button clicks.
        ''' </summary>
        Public Shadows Event Click(ByVal sender As Object, e As EventArgs)
        Private Sub WindowsStateButton_Click(sender As Object, e As EventArgs) Handles MyBase.Click
            ' The base Click arguments are read as MouseEventArgs so that right and middle clicks
            ' can be filtered out.
            Dim ev As MouseEventArgs = CType(e, MouseEventArgs)
            If ev.Button = MouseButtons.Left Then
                RaiseEvent Click(sender, e)
            End If
        End Sub
#End Region

    End Class


#End Region

    ''****CUSTOM CONTROL****'
#Region "CUSTOM MENUS"
    ''' <summary>
    ''' Designer-serialized list of custom caption menus. Painting order and hit-testing both follow
    ''' list order.
    ''' </summary>
    <Browsable(True)> _
    <EditorBrowsable(EditorBrowsableState.Always)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property CustomMenus As New List(Of IHeaderMenu)

    ''' <summary>
    ''' Key lookup overload that returns the first menu with that key, or Nothing.
    ''' </summary>
    <Browsable(False)> <EditorBrowsable(EditorBrowsableState.Never)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property CustomMenus(ByVal Key As String) As IHeaderMenu
        Get
            For Each h As IHeaderMenu In Me.CustomMenus
                If h.Key = Key Then
                    Return h
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Hit-tests each custom menu against the Region stored by the last paint. A hit marks the menu
    ''' pressed and opens its drop-down from MainToolbar under the caption. A press outside a menu
    ''' clears its pressed flag. A missing MainToolbar or unknown key stops the whole handler with a
    ''' message box, which skips the drag and maximize handling below.
    ''' </summary>
    Private Sub Me_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        For Each Cm As IHeaderMenu In CustomMenus
            If Cm.Region.Contains(e.Location) Then
                If MainToolbar Is Nothing Then MsgBox("Main toolbar not set", MsgBoxStyle.Exclamation) : Exit Sub
                If Not MainToolbar.Tools.Exists(Cm.DropDownMenuKey) Then MsgBox("Main toolbar menu key not found (key=" & Cm.DropDownMenuKey & ")", MsgBoxStyle.Exclamation) : Exit Sub
                Cm.IsPressed = True
                Me.Invalidate(False)
                ' The popup is anchored at the menu's left edge, 35 px down, converted to screen
                ' coordinates.
                Me.MainToolbar.ShowPopup(Cm.DropDownMenuKey, Me.PointToScreen(New Point(Cm.Region.Location.X, Cm.Region.Location.Y + HeightHeader)))
            Else
                If Cm.IsPressed Then
                    Cm.IsPressed = False
                    Me.Invalidate(False)
                End If
            End If
        Next

        If e.Button = MouseButtons.Left Then
            ' Mouse capture taken by the press is released before the window message below is
            ' processed.
            Me.Capture = False
            ' A double click toggles between Maximized and Normal only with FormController on and
            ' a non-MDI IForm parent. A minimized form is left unchanged.
            If e.Clicks = 2 Then
                If Not (Me.Parent Is Nothing) Then
                    If FormController = True AndAlso TypeOf Me.Parent Is IForm AndAlso Not ParentForm.IsMdiChild Then
                        If TypeOf Me.Parent Is IForm Then
                            If CType(Me.Parent, IForm).WindowState = FormWindowState.Maximized Then
                                CType(Me.Parent, IForm).WindowState = FormWindowState.Normal
                            ElseIf CType(Me.Parent, IForm).WindowState = FormWindowState.Normal Then
                                CType(Me.Parent, IForm).WindowState = FormWindowState.Maximized
                            End If
                        End If
                    End If
                End If
            Else
                ' A single left press hands the parent message to DefWndProc, under the same
                ' FormController and non-MDI conditions.
                If ParentForm IsNot Nothing Then
                    If FormController = True And TypeOf Me.Parent Is IForm And Not ParentForm.IsMdiChild Then
                        Dim m As Message = Message.Create(Me.Parent.Handle, 161, New IntPtr(2), IntPtr.Zero)
                        Me.DefWndProc(m)
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Whenever any MainToolbar drop-down closes, every custom menu drops its pressed look, not
    ''' only the one that opened.
    ''' </summary>
    Private Sub iMainToolbar_AfterToolCloseup(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolDropdownEventArgs) Handles iMainToolbar.AfterToolCloseup
        For Each Cm As IHeaderMenu In CustomMenus
            If Cm.IsPressed Then
                Cm.IsPressed = False
                Me.Invalidate(False)
            End If
        Next
    End Sub
    Private Sub Me_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        Me.Invalidate(False)
    End Sub
    ''' <summary>
    ''' Repaints only when a menu's hover state actually flips, so plain mouse movement does not
    ''' cause a repaint.
    ''' </summary>
    Private Sub IFormMainBar_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        For Each Cm As IHeaderMenu In CustomMenus
            If Cm.Region.Contains(e.Location) Then
                If Not Cm.IsHovered Then
                    Cm.IsHovered = True
                    Me.Invalidate(False)
                End If
            Else
                If Cm.IsHovered Then
                    Cm.IsHovered = False
                    Me.Invalidate(False)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Leaving the header clears any remaining hover highlight, because MouseMove no longer fires
    ''' outside it.
    ''' </summary>
    Private Sub Me_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        For Each Cm As IHeaderMenu In CustomMenus
            If Cm.IsHovered Then
                Cm.IsHovered = False
                Me.Invalidate(False)
            End If
        Next
    End Sub
#End Region

#Region "PROPERTIES"

    Private iImage As Image = Nothing
    ''' <summary>
    ''' The icon drawn at the left of the caption. When it is Nothing, the text starts at x 10 and
    ''' the left-click window menu is not offered.
    ''' </summary>
    Public Property Image As Image
        Get
            Return iImage
        End Get
        Set(ByVal value As Image)
            iImage = value
            Me.Invalidate(False)
        End Set
    End Property
    ''' <summary>
    ''' The getter always returns 24x24, the size Me_Paint uses for the icon.
    ''' </summary>
    Public Property ImageSize As Size
        Get
            Dim s As New Size(24, 24)
            Return s
        End Get
        Set(value As Size)

        End Set
    End Property

    ''' <summary>
    ''' Get returns the first matching menu's text, or an empty string. Set updates every menu
    ''' sharing the key and repaints.
    ''' </summary>
    Public Property TextCM(ByVal CustomMenuKey As String) As String
        Get
            For Each Cm As IHeaderMenu In CustomMenus
                If Cm.Key = CustomMenuKey Then Return Cm.Text
            Next
            Return ""
        End Get
        Set(ByVal value As String)
            For Each Cm As IHeaderMenu In CustomMenus
                If Cm.Key = CustomMenuKey Then
                    Cm.Text = value
                    Me.Invalidate()
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' Repaints on each assignment because the text is drawn in Me_Paint, not by a child label. The
    ''' base setter also raises TextChanged, which feeds the translation tracking.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Always)> <Browsable(True)> _
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            Me.Invalidate(False)
        End Set
    End Property
#End Region

#Region "LAYOUT"
    ''' <summary>
    ''' Height is 35 without messages and 61 (35 + 26) while the message panel is shown. While
    ''' ParentForm is unknown, FindForm searches the containing form, which also works when the
    ''' header sits inside nested containers.
    ''' </summary>
    Private Sub IFormMainBar_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout

        If MessagePanel.Visible = False Then
            If Not Me.Height = HeightHeader Then
                Me.Height = HeightHeader
            End If
        Else
            If Not Me.Height = HeightHeader + HeightInfopanel Then
                Me.Height = HeightHeader + HeightInfopanel
            End If
        End If

        If ParentForm Is Nothing Then
            Dim f As Form = Me.FindForm
            If Not f Is Nothing Then
                If TypeOf f Is IForm Then
                    If ParentForm Is Nothing Then
                        ParentForm = CType(f, IForm)
                        ParentForm.KeyPreview = True
                    End If
                End If
            End If
        End If
    End Sub
#End Region

#Region "PAINT"
    Private iPaintSeparator As Boolean = False
    ''' <summary>
    ''' Draws a horizontal line under the caption strip; setting it repaints.
    ''' </summary>
    Public Property PaintSeparator As Boolean
        Get
            Return iPaintSeparator
        End Get
        Set(value As Boolean)
            iPaintSeparator = value
            Me.Invalidate(False)
        End Set
    End Property

    ''' <summary>
    ''' Lays out the caption from left to right: icon, main text, Description, Description2, then
    ''' the visible custom menus, each starting where the previous one ended. The final x becomes
    ''' the left Padding, so docked children begin after the last menu. Any exception is shown in a
    ''' message box instead of propagating.
    ''' </summary>
    Private Sub Me_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Try
            Using f As Font = GetFont()
                If PaintSeparator Then
                    Using p As New Pen(Color.FromArgb(195, 195, 195))
                        ' The line sits 2 px above the bottom of the caption strip, inset 10 px
                        ' from each side.
                        e.Graphics.DrawLine(p, 10, Me.HeightHeader - 2, Me.Width - 10, Me.HeightHeader - 2)
                    End Using
                End If
                Dim imageMarginY As Integer = 0
                Dim imageMarginX As Integer = 0
                Dim imageAreaWidth As Integer = 0
                If Not Image Is Nothing Then
                    ' The icon is centred in the strip above the 3 px bottom margin: (35 - 3 - 24)
                    ' / 2 = 4, so it is drawn at (10, 4). The icon area is 34 px wide, which
                    ' pushes the text to x = 44.
                    imageMarginY = (Me.HeightHeader - 3 - Me.ImageSize.Height) / 2
                    imageMarginX = 10
                    imageAreaWidth = Me.ImageSize.Width + 10
                    e.Graphics.DrawImage(Me.Image, imageMarginX, imageMarginY, Me.ImageSize.Width, Me.ImageSize.Height)
                End If
                e.Graphics.TextRenderingHint = Settings.TextRendering

                Dim TextOffsetX As Integer = 10 + imageAreaWidth
                ' The text rectangle is exactly as wide as the measured text. Only the
                ' descriptions are clipped to the room left before the right-docked buttons.
                Dim TextMeasureSize As Integer = TextRenderer.MeasureText(Me.Text, f).Width
                Dim TextRect As New Rectangle(TextOffsetX, 0, TextMeasureSize, Me.HeightHeader - 3)
                TextRenderer.DrawText(e.Graphics, Me.Text, f, TextRect, IStyle.BaseForeColor, GetFlags)
                Dim DescriptionOffsetX As Integer = 0
                If Me.Description.Length > 0 Then
                    ' Example: text 100 px wide at x 44 puts the divider at X = 147. With a width
                    ' of 800 and three visible 32 px buttons, the room is 800 - (147 + 96) = 557.
                    ' A description measuring 120 becomes 126, fits, and is drawn at x 153, 120
                    ' wide. DescriptionOffsetX becomes 129.
                    Dim X As Integer = TextOffsetX + TextMeasureSize + 3
                    Dim TextWidth As Integer = Me.Width - (X + Me.RightVisibleControlsWidth())
                    Dim DescriptionMeasureSize As Integer = TextRenderer.MeasureText(Me.Description, f).Width + 6
                    If DescriptionMeasureSize > TextWidth Then
                        DescriptionMeasureSize = TextWidth
                    End If
                    Dim DescriptionRect As New Rectangle(X + 6, 0, DescriptionMeasureSize - 6, Me.HeightHeader - 3)
                    DescriptionOffsetX = DescriptionMeasureSize + 3
                    ' A width of 15 or less (at most 9 px of text after the 6 px inset) draws
                    ' neither the text nor the divider, though the offset is still advanced.
                    If DescriptionMeasureSize > 15 Then
                        TextRenderer.DrawText(e.Graphics, Me.Description, f, DescriptionRect, IStyle.BaseForeColor, GetFlags)
                        Using p As New Pen(Color.FromArgb(180, 180, 180))
                            e.Graphics.DrawLine(p, X, 8, X, Me.HeightHeader - 10)
                        End Using
                    End If
                End If
                If Me.Description2.Length > 0 Then
                    ' Starts after the first description. DescriptionOffsetX then grows by
                    ' this description's own width.
                    Dim X As Integer = DescriptionOffsetX + TextOffsetX + TextMeasureSize + 3
                    ' Continuing the example, Description2 starts at X = 129 + 44 + 100 + 3 = 276,
                    ' and its room is measured from there.
                    Dim TextWidth As Integer = Me.Width - (X + Me.RightVisibleControlsWidth())
                    Dim DescriptionMeasureSize As Integer = TextRenderer.MeasureText(Me.Description2, f).Width + 6
                    If DescriptionMeasureSize > TextWidth Then
                        DescriptionMeasureSize = TextWidth
                    End If
                    Dim DescriptionRect As New Rectangle(X + 6, 0, DescriptionMeasureSize - 6, Me.HeightHeader - 3)
                    DescriptionOffsetX += DescriptionMeasureSize + 3
                    If DescriptionMeasureSize > 15 Then
                        TextRenderer.DrawText(e.Graphics, Me.Description2, f, DescriptionRect, IStyle.BaseForeColor, GetFlags)
                        Using p As New Pen(Color.FromArgb(180, 180, 180))
                            e.Graphics.DrawLine(p, X, 8, X, Me.HeightHeader - 10)
                        End Using
                    End If
                End If

                Dim MenuOffsetX As Integer = 0
                Dim MenuIndex As Integer = 0
                ' With an empty Text, the menus start right after the icon area: x 37 with an
                ' icon, 3 without. Otherwise they start after the text and both descriptions. In
                ' the example without Description2 that is 44 + 100 + 3 + 129 = 276.
                If Me.Text = "" Then MenuOffsetX = 3 + imageAreaWidth Else MenuOffsetX = TextOffsetX + TextMeasureSize + 3 + DescriptionOffsetX
                For Each cm As IHeaderMenu In CustomMenus
                    If cm.Visible = True Then
                        ' The region, text and button rectangles all come from IHeaderMenu for the
                        ' current x and the 32 px strip height. Storing Region here is what the
                        ' mouse handlers later hit-test.
                        Dim RG As Rectangle = cm.RG(MenuOffsetX, 0, Me.HeightHeader - 3)
                        Dim RGText As Rectangle = cm.RGText(MenuOffsetX, 0, Me.HeightHeader - 3)
                        Dim RGButton As Rectangle = cm.RGButton(MenuOffsetX, 0, Me.HeightHeader - 3)
                        cm.Region = RG
                        ' Only the first visible menu of a header without text omits its leading
                        ' divider.
                        If MenuIndex = 0 And Me.Text = "" Then
                            cm.Separator = False
                        Else
                            cm.Separator = True
                        End If
                        MenuIndex += 1

                        If cm.Separator Then
                            If Not cm.IsDropDown Then
                                Using p As New Pen(Color.FromArgb(180, 180, 180))
                                    e.Graphics.DrawLine(p, RG.Left, 8, RG.Left, Me.HeightHeader - 10)
                                End Using
                            Else
                                ' Drop-down menus hide the divider while hovered or pressed,
                                ' because the button background is drawn over that edge.
                                If Not cm.IsPressed And Not cm.IsHovered Then
                                    Using p As New Pen(Color.FromArgb(180, 180, 180))
                                        e.Graphics.DrawLine(p, RG.Left, 8, RG.Left, Me.HeightHeader - 10)
                                    End Using
                                End If
                            End If
                        End If

                        ' A pressed or hovered drop-down is drawn from three bitmaps: the left cap
                        ' at the left edge, the right cap 8 px from the right, and the middle
                        ' tiled from x + 3 over the width minus 11.
                        If cm.IsDropDown Then
                            If cm.IsPressed Then
                                Using bkgL As Bitmap = My.Resources.form_caption_btn_left_pressed
                                    e.Graphics.DrawImageUnscaled(bkgL, RG.Left, RG.Top)
                                End Using
                                Using bkgR As Bitmap = My.Resources.form_caption_btn_right_pressed
                                    e.Graphics.DrawImageUnscaled(bkgR, RG.Left + RG.Width - 8, RG.Top)
                                End Using
                                Using bkgM As Bitmap = My.Resources.form_caption_btn_middle_pressed
                                    Using tb As New TextureBrush(bkgM)
                                        e.Graphics.FillRectangle(tb, RG.Left + 3, RG.Top, RG.Width - 8 - 3, bkgM.Height)
                                    End Using
                                End Using
                            Else
                                If cm.IsHovered Then
                                    Using bkgL As Bitmap = My.Resources.form_caption_btn_left
                                        e.Graphics.DrawImageUnscaled(bkgL, RG.Left, RG.Top)
                                    End Using
                                    Using bkgR As Bitmap = My.Resources.form_caption_btn_right
                                        e.Graphics.DrawImageUnscaled(bkgR, RG.Left + RG.Width - 8, RG.Top)
                                    End Using
                                    Using bkgM As Bitmap = My.Resources.form_caption_btn_middle
                                        Using tb As New TextureBrush(bkgM)
                                            e.Graphics.FillRectangle(tb, RG.Left + 3, RG.Top, RG.Width - 8 - 3, bkgM.Height)
                                        End Using
                                    End Using
                                End If
                            End If
                            Using ar As Bitmap = My.Resources.dropdown_arrow
                                ' The arrow is centred inside RGButton, 1 px below true vertical
                                ' centre.
                                Dim y As Integer = RGButton.Top + (RGButton.Height - ar.Height) / 2 + 1
                                Dim x As Integer = RGButton.Left + (RGButton.Width - ar.Width) / 2
                                e.Graphics.DrawImageUnscaled(ar, x, y)
                            End Using
                        End If
                        TextRenderer.DrawText(e.Graphics, cm.Text, f, RGText, IStyle.BaseForeColor, GetFlags)

                        ' Advancing by the full region width places the next menu flush against
                        ' this one.
                        MenuOffsetX += RG.Width
                    End If
                Next

                ' Padding is written only when it differs, because assigning it triggers a layout;
                ' writing it on every repaint would keep relaying out.
                Dim pMe As New Padding(MenuOffsetX, 0, 0, 0)
                If Not Me.Padding = pMe Then Me.Padding = New Padding(MenuOffsetX, 0, 0, 0)
            End Using

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "WINDOW IMAGE RESOURCE"

    ''' <summary>
    ''' Sums the widths of visible right-docked children, the caption buttons and anything else
    ''' docked right, so descriptions stop short of them.
    ''' </summary>
    Private Function RightVisibleControlsWidth() As Integer
        Dim w As Integer = 0
        For Each c As Control In Me.Controls
            If c.Dock = DockStyle.Right And c.Visible Then
                w += c.Width
            End If
        Next
        Return w
    End Function
    ''' <summary>
    ''' Text is centred vertically, and text too wide for its rectangle is cut with an ellipsis.
    ''' </summary>
    Private Function GetFlags() As TextFormatFlags
        Dim f As TextFormatFlags
        f = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
        Return f
    End Function
    ''' <summary>
    ''' Creates a new font on each call; Me_Paint disposes it with Using.
    ''' </summary>
    Private Function GetFont() As Font
        Dim f As Font = New Font("Calibri", 14.5, FontStyle.Regular, GraphicsUnit.Point)
        Return f
    End Function
#End Region

#Region "HEADER PAINT CONSTANTS"
    ''' <summary>
    ''' Height of the caption strip. The caption buttons are 35 high and all painting is measured
    ''' against it.
    ''' </summary>
    Private ReadOnly HeightHeader As Integer = 35
    ''' <summary>
    ''' Extra height added below the caption strip while the message panel is shown.
    ''' </summary>
    Private ReadOnly HeightInfopanel As Integer = 26

#End Region


    ''' <summary>
    ''' After construction, new children go to the front of the z-order. Since docking lays out from
    ''' the back, they dock inside the header's own right-docked buttons.
    ''' </summary>
    Private Sub IFormMainBar_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
        If ControlsCreated Then e.Control.BringToFront()
    End Sub

#Region "KEYBOARD SHORTCUT LIST"

    ''' <summary>
    ''' Returns 1000 for both interfaces through this one property.
    ''' </summary>
    Public ReadOnly Property PriorityLevel As Integer Implements IKeyboardShortcutInterface.PriorityLevel, Infragistics.Win.UltraWinDock.IDockingArea.PriorityLevel
        Get
            Return 1000
        End Get
    End Property
    ''' <summary>
    ''' The name is passed through TSaver on each read, so it follows the active language.
    ''' </summary>
    Public ReadOnly Property ControlName As String Implements IKeyboardShortcutInterface.ControlName
        Get
            Return TSaver.TranslateObject("Hledací pole")
        End Get
    End Property
    ''' <summary>
    ''' Builds a new list on each call, with both the key text and its description passed through
    ''' TSaver.
    ''' </summary>
    Public ReadOnly Property ShortcutList As List(Of ShortcutInfo) Implements IKeyboardShortcutInterface.ShortcutList
        Get
            Dim l As New List(Of ShortcutInfo)
            l.Add(New ShortcutInfo(TSaver.TranslateObject("Ctrl + F"), TSaver.TranslateObject("Skok do hledacího pole a označení textu")))
            l.Add(New ShortcutInfo(TSaver.TranslateObject("Alt + F"), TSaver.TranslateObject("Vymazání hledacího pole a zobrazení všech výsledků")))
            l.Add(New ShortcutInfo(TSaver.TranslateObject("Ctrl + O"), TSaver.TranslateObject("Historie úprav na formuláři")))
            Return l
        End Get
    End Property

#End Region
End Class
