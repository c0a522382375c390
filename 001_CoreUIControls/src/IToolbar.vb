' Extends the toolbars manager with a fixed visual style, caption translation and hiding of tools
' by licence level. The constructors and the ToolbarPurpose setter run SetBaseDesignOptions. That
' method installs the nested draw filter and writes style, appearance and menu colours from
' IStyle.Toolbar; the read-only shadowing properties then keep those settings out of the designer.
' When initialisation ends, design mode rebuilds the ToolsLicenceLevel string from the current
' tools, and run time hides the tools whose stored level is above the current licence level.
' Translate takes one snapshot of the original captions, then loads or saves them through TSaver
' and skips any key registered with DynamicKeysAdd. The container in di, captured in the
' PropertyChanged handler, is passed to every TSaver and translator-form call.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Globalization
Imports System.Windows.Forms.Design
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars

Public Class IToolbar
    Inherits UltraWinToolbars.UltraToolbarsManager
    Implements ITranslatable

    ''' <summary>
    ''' Stays Nothing until the PropertyChanged handler captures DockWithinContainer, so any
    ''' Translate or on-demand call made before that passes Nothing to TSaver and to the translator
    ''' form.
    ''' </summary>
    Private WithEvents di As Control = Nothing
    ''' <summary>
    ''' Maps each tool key to the caption it had when Translate first found this list empty and
    ''' tools present. Tools added after that snapshot never enter the list, so Translate never
    ''' loads or saves captions for them.
    ''' </summary>
    Private TransTools As New SortedList(Of String, String)
    ''' <summary>
    ''' Keys listed here are skipped by both branches of Translate and by the Ctrl-click and
    ''' Ctrl-dropdown translator, so captions set at run time are never replaced or written as
    ''' translation sources.
    ''' </summary>
    Private DynamicKeys As New List(Of String)
    ''' <summary>
    ''' Prefix of every translation key: prefix &amp; "_Tool_" &amp; key for the caption and
    ''' prefix &amp; "_MD_Tool_" &amp; key for the menu description. For tool "save" this gives
    ''' "IXLEZA_TOOLBAR_Tool_save".
    ''' </summary>
    Private iTranslationID As String = "IXLEZA_TOOLBAR"
    ''' <summary>
    ''' When False, Translate returns without work and the PropertyChanged handler exits at once, so
    ''' di is never captured.
    ''' </summary>
    Public Property AutoTranslate As Boolean = True
    ''' <summary>
    ''' Backing store for ToolsLicenceLevel. It holds items separated by "│", each in the form
    ''' key;level;type name;caption, as built by CheckFoundTools.
    ''' </summary>
    Private LicenceLevelSettings As String
    ''' <summary>
    ''' Defaults to _general, and the constructors style the toolbar from this value before any
    ''' purpose is assigned.
    ''' </summary>
    Private iToolbarPurpose As ToolbarPurposes = ToolbarPurposes._general

    ''' <summary>
    ''' Styling is applied at once, so a new instance already has the general look and the draw
    ''' filter before it is configured.
    ''' </summary>
    Public Sub New()
        SetBaseDesignOptions()
    End Sub
    ''' <summary>
    ''' Passes the container to the base manager, then applies the same styling as the parameterless
    ''' constructor.
    ''' </summary>
    Public Sub New(container As IContainer)
        MyBase.New(container)
        SetBaseDesignOptions()
    End Sub

    ''' <summary>
    ''' Drops the container reference and empties the caption snapshot, the dynamic keys and the
    ''' licence string, so a disposed instance holds none of them.
    ''' </summary>
    Private Sub IToolbar_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        di = Nothing
        TransTools.Clear()
        DynamicKeys.Clear()
        LicenceLevelSettings = ""
    End Sub

    ''' <summary>
    ''' Registers a key once. The check uses ordinary string equality, so "Save" and "save" count as
    ''' two different keys.
    ''' </summary>
    Public Sub DynamicKeysAdd(Key As String)
        If DynamicKeys.Contains(Key) = False Then DynamicKeys.Add(Key)
    End Sub
    ''' <summary>
    ''' Does nothing in design mode or with AutoTranslate off. The first call that sees tools fills
    ''' the caption snapshot, and the current TSaver mode then picks loading or saving. Any
    ''' exception, from the snapshot or from TSaver, is caught and dropped.
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        Try
            If Me.DesignMode = False And Me.AutoTranslate Then
                ' The snapshot is taken only while the list is empty, so later calls keep working
                ' from the captions captured on the first successful call.
                If TransTools.Count = 0 And Tools.Count > 0 Then
                    Dim e As ToolEnumerator = Tools.GetEnumerator
                    While e.MoveNext
                        Dim i As ToolBase = e.Current
                        If TransTools.ContainsKey(i.Key.ToString) = False Then
                            TransTools.Add(i.Key.ToString, i.SharedProps.Caption)
                        End If
                    End While
                End If
                ' With no tools at the first call the snapshot stays empty and nothing is loaded
                ' or saved.
                If TransTools.Count > 0 Then
                    Try
                        ' Four modes load translated text. _WriteUntranslated saves the source
                        ' text. Any other mode leaves the captions untouched.
                        Select Case TSaver.EnableTranslationMode
                            Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                                Dim e As ToolEnumerator = Tools.GetEnumerator
                                While e.MoveNext
                                    Dim i As ToolBase = e.Current
                                    If TransTools.ContainsKey(i.Key.ToString) And DynamicKeys.Contains(i.Key.ToString) = False Then
                                        ' The translation key is iTranslationID & "_Tool_" & key.
                                        ' The third argument is the snapshot caption, not the
                                        ' current one, so repeated calls always start from the
                                        ' original text.
                                        i.SharedProps.Caption = TSaver.LoadObject(di, iTranslationID & "_Tool_" & i.Key, TransTools(i.Key.ToString))
                                        ' Menu descriptions are not in the snapshot, so the
                                        ' current DescriptionOnMenu is passed instead, under the
                                        ' "_MD_Tool_" key.
                                        i.SharedProps.DescriptionOnMenu = TSaver.LoadObject(di, iTranslationID & "_MD_Tool_" & i.Key, i.SharedProps.DescriptionOnMenu)
                                    End If
                                End While
                            Case TSaver.TranslatorMode._WriteUntranslated
                                Dim e As ToolEnumerator = Tools.GetEnumerator
                                While e.MoveNext
                                    Dim i As ToolBase = e.Current
                                    If TransTools.ContainsKey(i.Key.ToString) And DynamicKeys.Contains(i.Key.ToString) = False Then
                                        ' Saves the snapshot caption, so the stored source text
                                        ' stays the untranslated caption even after an earlier
                                        ' load changed the visible one.
                                        TSaver.SaveObject(di, iTranslationID & "_Tool_" & i.Key, TransTools(i.Key.ToString))
                                        TSaver.SaveObject(di, iTranslationID & "_MD_Tool_" & i.Key, i.SharedProps.DescriptionOnMenu)
                                    End If
                                End While
                        End Select
                    Catch
                    Finally
                    End Try
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The base end-init runs first so the tools collection is complete before it is read. Any
    ''' error, in design mode or at run time, is shown in a message box rather than thrown.
    ''' </summary>
    Protected Overrides Sub OnEndInit()
        Try
            MyBase.OnEndInit()
            If Me.DesignMode = True Then
                CheckFoundTools()
            Else
                ApplyToolsSettings()
            End If
        Catch ex As Exception
            MsgBox("OnEndInit " & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Hides each tool whose stored level is neither _independent nor at or below
    ''' Licencing.Licencing.LicenceLevel. For the item "save;3;ButtonTool;Save", Level becomes the
    ''' enum value 3, and tool save is hidden only if that value is above the current licence level.
    ''' </summary>
    Private Sub ApplyToolsSettings()
        Try
            ' An unset property counts as empty, so no tool is hidden.
            Dim LicenceLevels As String = If(ToolsLicenceLevel, "")
            If LicenceLevels.Length > 0 Then
                Dim LLItems() As String = Nothing
                If LicenceLevels.Length > 0 Then LLItems = LicenceLevels.Split("│")
                For Each LLItem As String In LLItems
                    Dim Level As Licencing.LicenceLevels = Licencing.LicenceLevels._independent
                    If LLItem.Length > 0 Then
                        ' Items without ";" are skipped. An item that has one splits into at least
                        ' two parts, so LLValue(1) below always exists.
                        If LLItem.Contains(";") Then
                            Dim LLValue() As String = LLItem.Split(";")
                            If LLValue.Length > 0 Then
                                ' The key from the string is lower-cased before the lookup, so it
                                ' is matched in its lower-case form.
                                If Me.Tools.Exists(LLValue(0).ToLower) Then
                                    ' A non-numeric level leaves Level at _independent, and the
                                    ' tool keeps its visibility.
                                    If IsNumeric(If(LLValue(1), "")) Then Level = CType(LLValue(1), Licencing.LicenceLevels)
                                    ' The empty Then branch means this method only ever hides
                                    ' tools. It never sets Visible back to True.
                                    If Level = Licencing.LicenceLevels._independent Or Level <= Licencing.Licencing.LicenceLevel Then
                                    Else
                                        Me.Tools.Item(LLValue(0).ToLower).SharedProps.Visible = False
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' One row of the licence string while CheckFoundTools rebuilds it. Fields are written in the
    ''' order key, level, type name, caption.
    ''' </summary>
    Private Structure ToolsStruct
        Dim Key As String
        Dim Type As Type
        Dim Value As Licencing.LicenceLevels
        Dim Caption As String
    End Structure
    ''' <summary>
    ''' Rebuilds ToolsLicenceLevel from the tools that exist now. Levels already stored for a key
    ''' are kept, new tools get _independent, and entries for tools that no longer exist drop out.
    ''' Only button, state button, popup menu and control container tools are listed.
    ''' </summary>
    Private Sub CheckFoundTools()
        Try

            Dim LicenceLevels As String = If(ToolsLicenceLevel, "")
            Dim LLItems() As String = Nothing
            ' Without a stored string, LLItems stays Nothing, and every listed tool gets
            ' _independent.
            If LicenceLevels.Length > 0 Then LLItems = LicenceLevels.Split("│")

            Dim SLicenceLevels As New List(Of ToolsStruct)

            Dim En As Infragistics.Win.UltraWinToolbars.ToolEnumerator = Me.Tools.GetEnumerator
            While En.MoveNext
                Dim Found As Boolean = False
                Dim Li As ToolBase = En.Current
                ' Matches keys case-insensitively, so of two keys that differ only in case, only
                ' the first is listed.
                For Each LLItem As ToolsStruct In SLicenceLevels
                    If LLItem.Key.ToLower = Li.Key.ToLower Then Found = True
                Next

                If Found = False Then
                    If TypeOf Li Is ButtonTool Or TypeOf Li Is StateButtonTool Or TypeOf Li Is PopupMenuTool Or TypeOf Li Is ControlContainerTool Then
                        Dim tLi As New ToolsStruct
                        tLi.Key = Li.Key
                        Dim Level As Licencing.LicenceLevels = Licencing.LicenceLevels._independent
                        If Not IsNothing(LLItems) Then
                            ' Every stored item is scanned. If the same key appears more than
                            ' once, the level of the last numeric match wins.
                            For Each LLItm As String In LLItems
                                If LLItm.Length > 0 Then
                                    If LLItm.Contains(";") Then
                                        Dim LLValue() As String = LLItm.Split(";")
                                        If LLValue.Length > 0 Then
                                            If LLValue(0).ToLower = Li.Key.ToLower Then
                                                ' Items whose level is not numeric are ignored, so
                                                ' the level found so far stays.
                                                If IsNumeric(If(LLValue(1), "")) Then Level = CType(LLValue(1), Licencing.LicenceLevels)
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                        End If
                        tLi.Value = Level
                        tLi.Type = Li.GetType
                        tLi.Caption = Li.SharedProps.Caption
                        SLicenceLevels.Add(tLi)
                    End If
                End If
            End While
            ' The variable is reused for the output string, so no qualifying tools gives an empty
            ' string.
            LicenceLevels = ""
            If SLicenceLevels.Count > 0 Then
                For Each LiInst In SLicenceLevels
                    ' Concatenation writes the enum as its number, which is the form
                    ' ApplyToolsSettings reads back with IsNumeric. The type name and caption are
                    ' written for display and are not read by ApplyToolsSettings.
                    LicenceLevels &= LiInst.Key & ";" & LiInst.Value & ";" & LiInst.Type.Name & ";" & LiInst.Caption & "│"
                Next
                ' Removes the trailing separator. "a;0;ButtonTool;A│b;2;PopupMenuTool;B│" becomes
                ' "a;0;ButtonTool;A│b;2;PopupMenuTool;B".
                If LicenceLevels.Length > 0 Then LicenceLevels = LicenceLevels.Substring(0, LicenceLevels.Length - 1)
            End If
            SLicenceLevels.Clear()
            ToolsLicenceLevel = LicenceLevels
        Catch ex As Exception
            ' Shows the inner exception's message when there is one, else the exception's own
            ' message.
            MsgBox("CheckFoundTools " & If(ex.InnerException, ex).Message)
        End Try
    End Sub
    ''' <summary>
    ''' Captures the dock container for translation calls, once only: at run time, with
    ''' AutoTranslate on, while di is still Nothing, and only when the change chain holds the
    ''' property id given below. Errors are dropped.
    ''' </summary>
    Private Sub IToolbar_PropertyChanged(sender As Object, e As Infragistics.Win.PropertyChangedEventArgs) Handles MyBase.PropertyChanged
        If AutoTranslate = False Then Exit Sub
        Try
            If Me.DesignMode = False Then
                If di Is Nothing Then
                    Dim pc As Infragistics.Shared.PropChangeInfo = e.ChangeInfo.FindPropId(CType(67, Infragistics.Win.UltraWinToolbars.PropertyIds))
                    If pc IsNot Nothing Then
                        If Not di Is Me.DockWithinContainer Then di = Me.DockWithinContainer
                    End If
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' In on-demand mode, clicking a tool with Ctrl alone held opens the translator for its
    ''' caption. Ctrl combined with Shift or Alt does not equal Keys.Control, so it does not
    ''' qualify.
    ''' </summary>
    Private Sub IToolbar_ToolClick(sender As Object, e As ToolClickEventArgs) Handles Me.ToolClick
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If Control.ModifierKeys = Keys.Control Then
                If DynamicKeys.Contains(e.Tool.Key) = False Then
                    ' The key matches the caption key Translate uses, so on-demand edits and bulk
                    ' loads share one entry. After OK, the caption is reloaded for
                    ' TSaver.ActiveLanguage.
                    Using F As New frmTranslator(di, iTranslationID & "_Tool_" & e.Tool.Key, e.Tool.SharedProps.Caption)
                        If F.ShowDialog = DialogResult.OK Then
                            e.Tool.SharedProps.Caption = TSaver.LoadObjectOnDemand(di, iTranslationID & "_Tool_" & e.Tool.Key, e.Tool.SharedProps.Caption, TSaver.ActiveLanguage, True)
                        End If
                    End Using
                Else
                    ' Dynamic tools get this notice instead of the translator, because their
                    ' captions are set at run time.
                    MsgBox("Cant translate dynamic control.", MsgBoxStyle.Information)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does the same as the click handler, for tools that drop down. The outer test already
    ''' requires a non-dynamic key, so no translator opens for dynamic tools.
    ''' </summary>
    Private Sub IToolbar_AfterToolDropdown(sender As Object, e As ToolDropdownEventArgs) Handles Me.AfterToolDropdown
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If Control.ModifierKeys = Keys.Control And DynamicKeys.Contains(e.Tool.Key) = False Then
                If DynamicKeys.Contains(e.Tool.Key) = False Then
                    Using F As New frmTranslator(di, iTranslationID & "_Tool_" & e.Tool.Key, e.Tool.SharedProps.Caption)
                        If F.ShowDialog = DialogResult.OK Then
                            e.Tool.SharedProps.Caption = TSaver.LoadObjectOnDemand(di, iTranslationID & "_Tool_" & e.Tool.Key, e.Tool.SharedProps.Caption, TSaver.ActiveLanguage, True)
                        End If
                    End Using
                Else
                    MsgBox("Cant translate dynamic control.", MsgBoxStyle.Information)
                End If
            End If
        End If
    End Sub

#Region "Controls Style"
    ''' <summary>
    ''' Holds the licence string described at LicenceLevelSettings. The property grid shows it
    ''' through MoreVarsConstConverter, and it is edited only through the modal LicenceLevelEditor.
    ''' </summary>
    <Browsable(True)>
    <EditorBrowsable(CType(-1, EditorBrowsableState))>
    <TypeConverter(GetType(MoreVarsConstConverter))>
    <System.ComponentModel.Editor(GetType(LicenceLevelEditor), GetType(UITypeEditor))>
    Public Property ToolsLicenceLevel As String
        Get
            Return LicenceLevelSettings
        End Get
        Set(value As String)
            LicenceLevelSettings = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning at run time re-runs SetBaseDesignOptions, so the purpose's style and menu colours
    ''' replace the general ones set by the constructor. In design mode the value is only stored.
    ''' </summary>
    Public Property ToolbarPurpose As ToolbarPurposes
        Get
            Return iToolbarPurpose
        End Get
        Set(value As ToolbarPurposes)
            iToolbarPurpose = value
            If Me.DesignMode = False Then SetBaseDesignOptions()
        End Set
    End Property
    ''' <summary>
    ''' GetPhasesToFilter names, for each element type, the numeric phases this filter wants.
    ''' DrawElement returns True when it has drawn a phase itself, which suppresses the default
    ''' drawing for that phase.
    ''' </summary>
    Private Class IToolbarDrawFilter
        Implements IUIElementDrawFilter

        ''' <summary>
        ''' The phase values returned here are the same numbers DrawElement compares against, so the
        ''' two methods must be changed together.
        ''' </summary>
        Public Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase Implements IUIElementDrawFilter.GetPhasesToFilter
            If TypeOf drawParams.Element Is PopupMenuSeparatorItemUIElement Then
                Return CType(1, DrawPhase)
            ElseIf TypeOf drawParams.Element Is PopupMenuControlUIElement Then
                Return CType(144, DrawPhase)
            ElseIf TypeOf drawParams.Element Is PopupMenuSideStripUIElement Then
                Return CType(648, DrawPhase)
            ElseIf TypeOf drawParams.Element Is PopupMenuItemAreaUIElement Then
                Return CType(8, DrawPhase)
            ElseIf TypeOf drawParams.Element Is ToolSeparatorUIElement Then
                Return CType(1, DrawPhase)
            ElseIf TypeOf drawParams.Element Is ArrowUIElement Then
                Return CType(512, DrawPhase)
            ElseIf TypeOf drawParams.Element Is ButtonToolUIElement Then
                Return CType(128, DrawPhase)
            ElseIf TypeOf drawParams.Element Is PopupMenuItemUIElement Then
                Return CType(128, DrawPhase)
            ElseIf TypeOf drawParams.Element Is PopupMenuSeparatorItemUIElement Then
                Return CType(1, DrawPhase)
            ElseIf TypeOf drawParams.Element Is CheckMarkUIElement Then
                Return CType(648, DrawPhase)
            ElseIf TypeOf drawParams.Element Is CheckMarkImageUIElement Then
                Return CType(512, DrawPhase)
            End If
            ' Nothing becomes zero for the enum, so elements not listed request no phases and are
            ' drawn entirely by default.
            Return Nothing
        End Function

        ''' <summary>
        ''' Checks are made in a fixed order, and the first branch that draws returns True.
        ''' Unmatched cases and any exception end in False, which leaves that phase to the default
        ''' drawing.
        ''' </summary>
        Public Function DrawElement(drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean Implements IUIElementDrawFilter.DrawElement
            Try
                If drawPhase = CType(1, DrawPhase) Then
                    If TypeOf drawParams.Element Is ToolSeparatorUIElement Then
                        drawParams.AppearanceData.BackColor = IStyle.Toolbar.ToolbarItemSeparatorColor
                        drawParams.DrawBackColor(New Rectangle(drawParams.Element.Rect.X + 2, drawParams.Element.Rect.Y + 5, 1, 16))
                        Return True
                    ElseIf TypeOf drawParams.Element Is PopupMenuSeparatorItemUIElement Then
                        With drawParams.AppearanceData
                            ' BackColorDisabled2 carries the menu separator colour, which
                            ' SetBaseDesignOptions stores in MenuSettings.ToolAppearance. That is
                            ' why it is copied into BackColor here.
                            .BackColor = .BackColorDisabled2
                        End With
                        ' Draws a 1-pixel line across the full width, one pixel below the item's
                        ' top edge.
                        drawParams.DrawBackColor(New Rectangle(drawParams.Element.Rect.X, drawParams.Element.Rect.Y + 1, drawParams.Element.Rect.Width, 1))
                        Return True
                    End If
                End If
                If drawPhase = CType(128, DrawPhase) Then
                    If TypeOf drawParams.Element Is PopupMenuControlUIElement Then
                        drawParams.AppearanceData.ThemedElementAlpha = CType(3, Alpha)
                        drawParams.DrawBorders(CType(4, UIElementBorderStyle), Windows.Forms.Border3DSide.All)
                        Return True
                    ElseIf TypeOf drawParams.Element Is ButtonToolUIElement Then
                        ' A checked state button always gets the border. Any other button gets it
                        ' only while hot-tracked; otherwise the method falls through to default
                        ' drawing.
                        Dim tool As ToolBase = CType(drawParams.Element.GetContext(GetType(ToolBase)), ToolBase)
                        If tool IsNot Nothing Then
                            If TypeOf tool Is StateButtonTool Then
                                If CType(tool, StateButtonTool).Checked = True Then
                                    drawParams.DrawBorders(CType(4, UIElementBorderStyle), Windows.Forms.Border3DSide.All)
                                    Return True
                                End If
                            End If
                        End If
                        If CType(drawParams.Element, ButtonToolUIElement).IsHotTracked Then
                            drawParams.DrawBorders(CType(4, UIElementBorderStyle), Windows.Forms.Border3DSide.All)
                            Return True
                        End If
                    End If
                End If
                ' Returning True for both phases suppresses the default check mark. The visible
                ' mark comes from the CheckMarkImageUIElement branch below.
                If TypeOf drawParams.Element Is CheckMarkUIElement Then
                    Dim itm As StateButtonTool = CType(drawParams.Element.GetContext(GetType(StateButtonTool)), StateButtonTool)
                    If drawPhase = CType(128, DrawPhase) Then
                        Return True
                    ElseIf drawPhase = CType(8, DrawPhase) Then
                        With drawParams.AppearanceData
                        End With
                        Return True
                    End If
                End If
                If drawPhase = CType(512, DrawPhase) Then
                    If TypeOf drawParams.Element Is CheckMarkImageUIElement Then
                        Dim itm As StateButtonTool = CType(drawParams.Element.GetContext(GetType(StateButtonTool)), StateButtonTool)
                        ' Without a state button in the context, this branch does not return, and
                        ' default drawing applies.
                        If itm IsNot Nothing Then
                            ' An unchecked item still returns True below, so its check image area
                            ' stays blank.
                            If itm.Checked Then
                                ' The resource image is disposed as soon as it has been drawn.
                                Using img As Image = My.Resources.check_inactive_16
                                    drawParams.DrawImage(img, drawParams.Element.Rect, False, Nothing)
                                End Using
                            End If
                            Return True
                        End If
                    End If
                End If
                If drawPhase = CType(8, DrawPhase) Then
                    ' The owning manager supplies the icon-area colour, which SetBaseDesignOptions
                    ' sets per toolbar purpose.
                    Dim itm As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager = DirectCast(drawParams.Element.GetContext(GetType(Infragistics.Win.UltraWinToolbars.UltraToolbarsManager)), Infragistics.Win.UltraWinToolbars.UltraToolbarsManager)
                    If itm IsNot Nothing Then
                        If TypeOf drawParams.Element Is PopupMenuItemAreaUIElement Then
                            With drawParams.AppearanceData
                                .BackColor = itm.MenuSettings.IconAreaAppearance.BackColor
                            End With
                            ' Fills a band 26 pixels wide that reaches one pixel past the top and
                            ' bottom. For an item area 200 high it covers Y=-1 to Y=201.
                            drawParams.DrawBackColor(New Rectangle(0, -1, 26, drawParams.Element.Rect.Height + 2))
                            Return True
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
            Return False
        End Function
    End Class
    ''' <summary>
    ''' Returning False from BeforeCreateChildElements lets the default child elements be created,
    ''' and AfterCreateChildElements leaves them unchanged.
    ''' </summary>
    Private Class IToolbarCreationFilter
        Implements Infragistics.Win.IUIElementCreationFilter
        Private ItemPadding As New Padding(5)
        Private ItemHeight As Integer = 26
        Private itemPaddingHorizontal As Integer = 0

        Public Sub AfterCreateChildElements(parent As UIElement) Implements Infragistics.Win.IUIElementCreationFilter.AfterCreateChildElements

        End Sub

        Public Function BeforeCreateChildElements(parent As UIElement) As Boolean Implements Infragistics.Win.IUIElementCreationFilter.BeforeCreateChildElements
            Return False
        End Function
    End Class
    ''' <summary>
    ''' Only these three values are handled in SetBaseDesignOptions. Any other number assigned to
    ''' ToolbarPurpose skips both Select blocks, and the style and menu settings stay as they were.
    ''' </summary>
    Public Enum ToolbarPurposes
        _general = 0
        _formheader = 1
        _mdiform = 5
    End Enum

    ''' <summary>
    ''' Installs a fresh draw filter on every call, replacing the previous one. The general and MDI
    ''' purposes get the same numeric style, and the form header gets a different one.
    ''' </summary>
    Private Sub SetBaseDesignOptions()
        DrawFilter = New IToolbarDrawFilter
        Select Case Me.ToolbarPurpose
            Case ToolbarPurposes._general
                MyBase.Style = CType(9, ToolbarStyle)
            Case ToolbarPurposes._formheader
                MyBase.Style = CType(1, ToolbarStyle)
            Case ToolbarPurposes._mdiform
                MyBase.Style = CType(9, ToolbarStyle)
        End Select
        ' Writes go through MyBase because the same-named properties of this class are read-only.
        MyBase.UseOsThemes = DefaultableBoolean.False
        MyBase.UseAppStyling = False
        MyBase.UseFlatMode = DefaultableBoolean.True
        MyBase.ShowMenuShadows = DefaultableBoolean.True
        MyBase.RightAlignedMenus = DefaultableBoolean.False
        With MyBase.Appearance
            .BackColor = IStyle.Toolbar.BackColor
            .ForeColor = Color.Black
            .FontData.SizeInPoints = 10
            .BackGradientStyle = GradientStyle.None
        End With
        With MyBase.DockAreaAppearance
            .BackColor = IStyle.Toolbar.BackColor
            .BorderColor = Color.Transparent
            .BackGradientStyle = GradientStyle.None
        End With
        ' This reads the shadowing ToolbarSettings property, which returns the base object, so
        ' these values land on the base settings.
        With ToolbarSettings
            .BorderStyleDocked = UIElementBorderStyle.None
            .GrabHandleStyle = GrabHandleStyle.Hidden
            .AllowCustomize = DefaultableBoolean.False
            .AllowFloating = DefaultableBoolean.False
            .AllowHiding = DefaultableBoolean.False
            .FillEntireRow = DefaultableBoolean.True
            .PaddingLeft = 10
            .PaddingRight = 10
            .PaddingTop = 3
            .PaddingBottom = 3
            With .Appearance
                .ForeColor = Color.Black
                .FontData.SizeInPoints = 10
                .BackGradientStyle = GradientStyle.None
            End With
            With .ToolAppearance
                .ForeColor = IStyle.Toolbar.ToolbarItemForeColor
                .BackGradientStyle = GradientStyle.None
            End With
            With .HotTrackAppearance
                .ForeColor = IStyle.Toolbar.ToolbarItemForeColorHotTrack
                .BorderColor = IStyle.Toolbar.ToolbarItemBorderColorHotTrack
                .BackColor = IStyle.Toolbar.ToolbarItemBackColorHotTrack
                .BackGradientStyle = GradientStyle.None
            End With
            With .PressedAppearance
                .ForeColor = IStyle.Toolbar.ToolbarItemForeColorPressed
                .BorderColor = IStyle.Toolbar.ToolbarItemBorderColorPressed
                .BackColor = IStyle.Toolbar.ToolbarItemBackColorPressed
                .BackGradientStyle = GradientStyle.None
            End With
        End With
        ' The general and form-header cases set identical menu colours. The MDI case uses the
        ' separate MDI colour set.
        Select Case Me.ToolbarPurpose
            Case ToolbarPurposes._general
                With MyBase.MenuSettings
                    With .Appearance
                        .FontData.SizeInPoints = 10
                        .BackColor = IStyle.Toolbar.MenuBackColor
                        .BorderColor = IStyle.Toolbar.MenuBorderColor
                        .BackGradientStyle = GradientStyle.None
                    End With
                    With .ToolAppearance
                        .ForeColor = IStyle.Toolbar.MenuItemForeColor
                        .BorderColor = Color.Transparent
                        .BackColorDisabled2 = IStyle.Toolbar.MenuSeparatorColor
                        .BackGradientStyle = GradientStyle.None
                    End With
                    With .HotTrackAppearance
                        .ForeColor = IStyle.Toolbar.MenuItemForeColorHotTrack
                        .BackColor = IStyle.Toolbar.MenuItemBackColorHotTrack
                        .BorderColor = IStyle.Toolbar.MenuItemBorderColorHotTrack
                        .BackGradientStyle = GradientStyle.None
                    End With
                    With .PressedAppearance
                        .ForeColor = IStyle.Toolbar.MenuItemForeColorPressed
                        .BackColor = IStyle.Toolbar.MenuItemBackColorPressed
                        .BorderColor = IStyle.Toolbar.MenuItemBorderColorPressed
                        .BackGradientStyle = GradientStyle.None
                    End With
                    With .IconAreaAppearance
                        .BackColor = IStyle.Toolbar.MenuIconAreaColor
                        .BackGradientStyle = GradientStyle.None
                    End With
                End With
            Case ToolbarPurposes._formheader
                With MyBase.MenuSettings
                    With .Appearance
                        .FontData.SizeInPoints = 10
                        .BackColor = IStyle.Toolbar.MenuBackColor
                        .BorderColor = IStyle.Toolbar.MenuBorderColor
                        .BackGradientStyle = GradientStyle.None
                    End With
                    With .ToolAppearance
                        .ForeColor = IStyle.Toolbar.MenuItemForeColor
                        .BorderColor = Color.Transparent
                        .BackColorDisabled2 = IStyle.Toolbar.MenuSeparatorColor
                        .BackGradientStyle = GradientStyle.None
                    End With
                    With .HotTrackAppearance
                        .ForeColor = IStyle.Toolbar.MenuItemForeColorHotTrack
                        .BackColor = IStyle.Toolbar.MenuItemBackColorHotTrack
                        .BorderColor = IStyle.Toolbar.MenuItemBorderColorHotTrack
                        .BackGradientStyle = GradientStyle.None
                    End With
                    With .PressedAppearance
                        .ForeColor = IStyle.Toolbar.MenuItemForeColorPressed
                        .BackColor = IStyle.Toolbar.MenuItemBackColorPressed
                        .BorderColor = IStyle.Toolbar.MenuItemBorderColorPressed
                        .BackGradientStyle = GradientStyle.None
                    End With
                    With .IconAreaAppearance
                        .BackColor = IStyle.Toolbar.MenuIconAreaColor
                        .BackGradientStyle = GradientStyle.None
                    End With
                End With
            Case ToolbarPurposes._mdiform
                With MyBase.MenuSettings
                    With .Appearance
                        .FontData.SizeInPoints = 10
                        .BackColor = IStyle.Toolbar.MDIMenuBackColor
                        .BorderColor = IStyle.Toolbar.MDIMenuBorderColor
                        .BackGradientStyle = GradientStyle.None
                    End With
                    With .ToolAppearance
                        .ForeColor = IStyle.Toolbar.MDIMenuItemForeColor
                        .BorderColor = Color.Transparent
                        .BackColorDisabled2 = IStyle.Toolbar.MDIMenuSeparatorColor
                        .BackGradientStyle = GradientStyle.None
                    End With
                    With .HotTrackAppearance
                        .ForeColor = IStyle.Toolbar.MDIMenuItemForeColorHotTrack
                        .BackColor = IStyle.Toolbar.MDIMenuItemBackColorHotTrack
                        .BorderColor = IStyle.Toolbar.MDIMenuItemBorderColorHotTrack
                        .BackGradientStyle = GradientStyle.None
                    End With
                    With .PressedAppearance
                        .ForeColor = IStyle.Toolbar.MDIMenuItemForeColorPressed
                        .BackColor = IStyle.Toolbar.MDIMenuItemBackColorPressed
                        .BorderColor = IStyle.Toolbar.MDIMenuItemBorderColorPressed
                        .BackGradientStyle = GradientStyle.None
                    End With
                    With .IconAreaAppearance
                        .BackColor = IStyle.Toolbar.MDIMenuIconAreaColor
                        .BackGradientStyle = GradientStyle.None
                    End With
                End With
        End Select

    End Sub

#Region "Fakking hide"
    ''' <summary>
    ''' These read-only overloads hide the styling properties from the property grid and from
    ''' designer serialization. Code holding the object as an IToolbar can only read them, while a
    ''' reference typed as the base manager still reaches the base setters.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads ReadOnly Property UseOsThemes As DefaultableBoolean
        Get
            Return MyBase.UseOsThemes
        End Get
    End Property

    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads ReadOnly Property UseAppStyling As Boolean
        Get
            Return MyBase.UseAppStyling
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads ReadOnly Property Style As ToolbarStyle
        Get
            Return MyBase.Style
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads ReadOnly Property UseFlatMode As DefaultableBoolean
        Get
            Return MyBase.UseFlatMode
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads ReadOnly Property MenuSettings As MenuSettings
        Get
            Return MyBase.MenuSettings
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads ReadOnly Property ToolbarSettings As ToolbarSettings
        Get
            Return MyBase.ToolbarSettings
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads ReadOnly Property ShowMenuShadows As DefaultableBoolean
        Get
            Return MyBase.ShowMenuShadows
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads ReadOnly Property Appearance As Appearance
        Get
            Return MyBase.Appearance
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads ReadOnly Property DockAreaAppearance As Appearance
        Get
            Return MyBase.DockAreaAppearance
        End Get
    End Property
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads ReadOnly Property RightAlignedMenus As DefaultableBoolean
        Get
            Return MyBase.RightAlignedMenus
        End Get
    End Property
#End Region

#End Region

#Region "More Value editors"
    ''' <summary>
    ''' Converts to and from String only. ConvertTo always returns an empty string, so the grid
    ''' shows no text for the licence string, and changes come from LicenceLevelEditor.
    ''' </summary>
    Friend Class MoreVarsConstConverter
        Inherits TypeConverter
        ' Methods
        Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
            If (destinationType Is GetType(String)) Then
                Return True
            End If
            Return False
        End Function

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            If (sourceType Is GetType(String)) Then
                Return True
            End If
            Return False
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
            Dim v As String = CType(value, String)
            Try
                Return ""
            Catch
                Throw New InvalidCastException(CType(value, String))
            End Try
        End Function

        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
            ' Accepts any incoming value as its string form, unchanged.
            Return value.ToString
        End Function

        Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return False
        End Function

    End Class
    ''' <summary>
    ''' Shows a modal "..." editor. The current string goes to IToolbarSet, and its ReturnValue
    ''' replaces the value only when the dialog closes with OK.
    ''' </summary>
    Friend Class LicenceLevelEditor
        Inherits UITypeEditor
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            Dim svc As IWindowsFormsEditorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If svc IsNot Nothing Then
                Using F As New IToolbarSet(CStr(value))
                    If F.ShowDialog() = DialogResult.OK Then
                        value = F.ReturnValue
                    End If
                End Using
            End If
            ' If the editor service is missing or the dialog is cancelled, the original value is
            ' returned, so the property does not change.
            Return value
        End Function
    End Class
#End Region
End Class
