' An explorer bar control that translates its group and item captions through TSaver and hides
' itself, its groups or its items according to licence level. Translate first records each
' caption's original text in OriginValues under a key built from the group key or index and the
' item key or index. Depending on TSaver's mode, it then either loads translated text for each key
' or writes the originals out. Because an original is recorded only once per key, later Translate
' calls work from the first caption seen rather than from text that is already translated. In
' on-demand mode, a Ctrl+left click on a group or item opens frmTranslator for that caption's key;
' the two extended subclasses apply the same visibility rule as the bar, where a non-empty
' LicencesAllowed list takes precedence over LicenceLevel.
Imports Core.UI.Culture
Imports Core.UI.Controls.Licencing
Imports System.Runtime.CompilerServices
Imports Infragistics.Win.UltraWinExplorerBar
Public Class IExplorerBar
    Inherits UltraExplorerBar
    Implements ITranslatable
    Implements ILicenceDependent
    ''' <summary>
    ''' When False, Translate changes no captions, and a Ctrl+click in on-demand mode only shows a
    ''' message.
    ''' </summary>
    Public Property AutoTranslate As Boolean = True

    ''' <summary>
    ''' When False, group captions are still translated but item captions are left as they are, and
    ''' a Ctrl+click on an item is refused.
    ''' </summary>
    Public Property AutoTranslateItems As Boolean = True

    ''' <summary>
    ''' Maps each caption key to the first text seen for it. Groups without a key become
    ''' "ebgroup_index" plus the index, so index 2 gives "ebgroup_index2", and a group keyed "Main"
    ''' gives "ebgroup_keyMain". Item keys are prefixed by the group index or key, so item 0 in
    ''' group 2 gives "2ebitem_index0", and item "Open" in group "Main" gives "Mainebitem_keyOpen".
    ''' SaveOriginValues, Translate and the click handler must all build these keys the same way.
    ''' </summary>
    Dim OriginValues As New SortedList(Of String, String)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Any exception ends the pass and is discarded, so captions handled before the failure keep
    ''' their new text and the rest keep their old text.
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        Try

            ' Skipped in design mode, so captions entered in the designer stay as they are.
            If Me.DesignMode = False And AutoTranslate Then
                ' Runs before the loops so every lookup below finds the original caption instead
                ' of one already replaced by an earlier translation.
                Me.SaveOriginValues()

                Dim key As String = ""
                Dim ovalue As String = ""
                Dim ikey As String = ""
                Dim ivalue As String = ""


                ' The four listed modes replace captions with loaded text, _WriteUntranslated only
                ' writes the originals, and any other mode value leaves the captions untouched.
                Select Case TSaver.EnableTranslationMode
                    Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                        For Each grp As UltraExplorerBarGroup In Me.Groups
                            ' A group without a key is identified by its position, so reordering
                            ' groups changes which stored translation each group receives.
                            If grp.Key.Length = 0 Then
                                key = "ebgroup_index" & grp.Index
                                If OriginValues.ContainsKey(key) Then
                                    ovalue = OriginValues(key)
                                Else
                                    ovalue = grp.Text
                                End If
                                ' The original caption, not the current one, is passed to TSaver
                                ' together with the key, and the returned string becomes the
                                ' caption.
                                grp.Text = TSaver.LoadObject(Me, key, ovalue)
                                If AutoTranslateItems Then
                                    For Each litem As UltraExplorerBarItem In grp.Items
                                        If litem.Key.Length = 0 Then
                                            ' In an index-identified group, the item key starts
                                            ' with the group index, for example "0ebitem_key" plus
                                            ' the item key.
                                            ikey = grp.Index & "ebitem_index" & litem.Index
                                        Else
                                            ikey = grp.Index & "ebitem_key" & litem.Key
                                        End If
                                        If OriginValues.ContainsKey(ikey) Then
                                            ivalue = OriginValues(ikey)
                                        Else
                                            ivalue = litem.Text
                                        End If
                                        litem.Text = TSaver.LoadObject(Me, ikey, ivalue)
                                    Next
                                End If
                            Else
                                ' A keyed group keeps its translation key wherever it sits in the
                                ' Groups collection.
                                key = "ebgroup_key" & grp.Key
                                If OriginValues.ContainsKey(key) Then
                                    ovalue = OriginValues(key)
                                Else
                                    ovalue = grp.Text
                                End If
                                grp.Text = TSaver.LoadObject(Me, key, ovalue)
                                If AutoTranslateItems Then
                                    For Each litem As UltraExplorerBarItem In grp.Items
                                        If litem.Key.Length = 0 Then
                                            ' Items in a keyed group are prefixed with the group
                                            ' key, so they stay stable when groups move.
                                            ikey = grp.Key & "ebitem_index" & litem.Index
                                        Else
                                            ikey = grp.Key & "ebitem_key" & litem.Key
                                        End If
                                        If OriginValues.ContainsKey(ikey) Then
                                            ivalue = OriginValues(ikey)
                                        Else
                                            ivalue = litem.Text
                                        End If
                                        litem.Text = TSaver.LoadObject(Me, ikey, ivalue)
                                    Next
                                End If
                            End If
                            
                        Next
                    ' Write mode sends each original caption to TSaver.SaveObject under its key,
                    ' and the visible captions are not changed.
                    Case TSaver.TranslatorMode._WriteUntranslated
                        For Each grp As UltraExplorerBarGroup In Me.Groups
                            If grp.Key.Length = 0 Then
                                key = "ebgroup_index" & grp.Index
                                If OriginValues.ContainsKey(key) Then
                                    ovalue = OriginValues(key)
                                Else
                                    ovalue = grp.Text
                                End If
                                TSaver.SaveObject(Me, key, ovalue)
                                If AutoTranslateItems Then
                                    For Each litem As UltraExplorerBarItem In grp.Items
                                        If litem.Key.Length = 0 Then
                                            ikey = grp.Index & "ebitem_index" & litem.Index
                                        Else
                                            ikey = grp.Index & "ebitem_key" & litem.Key
                                        End If
                                        If OriginValues.ContainsKey(ikey) Then
                                            ivalue = OriginValues(ikey)
                                        Else
                                            ivalue = litem.Text
                                        End If
                                        TSaver.SaveObject(Me, ikey, ivalue)
                                    Next
                                End If
                            Else
                                key = "ebgroup_key" & grp.Key
                                If OriginValues.ContainsKey(key) Then
                                    ovalue = OriginValues(key)
                                Else
                                    ovalue = grp.Text
                                End If
                                TSaver.SaveObject(Me, key, ovalue)
                                If AutoTranslateItems Then
                                    For Each litem As UltraExplorerBarItem In grp.Items
                                        If litem.Key.Length = 0 Then
                                            ikey = grp.Key & "ebitem_index" & litem.Index
                                        Else
                                            ikey = grp.Key & "ebitem_key" & litem.Key
                                        End If
                                        If OriginValues.ContainsKey(ikey) Then
                                            ivalue = OriginValues(ikey)
                                        Else
                                            ivalue = litem.Text
                                        End If
                                        TSaver.SaveObject(Me, ikey, ivalue)
                                    Next
                                End If
                            End If
                        Next
                End Select

            End If

            ' Outside the AutoTranslate and design-mode check, so in on-demand mode the bar is
            ' enabled even when translation is switched off.
            If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
                Me.Enabled = True
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Records every group caption and item caption, whether or not AutoTranslateItems is set. An
    ''' existing key is never overwritten, so a new group placed at an index already recorded
    ''' inherits the earlier original text as its source.
    ''' </summary>
    Private Sub SaveOriginValues()
        Dim key As String = ""
        Dim ikey As String = ""

        For Each grp As UltraExplorerBarGroup In Me.Groups
            If grp.Key.Length = 0 Then
                key = "ebgroup_index" & grp.Index
                If OriginValues.ContainsKey(key) = False Then
                    OriginValues.Add(key, grp.Text)
                End If
                For Each litem As UltraExplorerBarItem In grp.Items
                    If litem.Key.Length = 0 Then
                        ikey = grp.Index & "ebitem_index" & litem.Index
                    Else
                        ikey = grp.Index & "ebitem_key" & litem.Key
                    End If
                    If OriginValues.ContainsKey(ikey) = False Then
                        OriginValues.Add(ikey, litem.Text)
                    End If
                Next
            Else
                key = "ebgroup_key" & grp.Key
                If OriginValues.ContainsKey(key) = False Then
                    OriginValues.Add(key, grp.Text)
                End If
                For Each litem As UltraExplorerBarItem In grp.Items
                    If litem.Key.Length = 0 Then
                        ikey = grp.Key & "ebitem_index" & litem.Index
                    Else
                        ikey = grp.Key & "ebitem_key" & litem.Key
                    End If
                    If OriginValues.ContainsKey(ikey) = False Then
                        OriginValues.Add(ikey, litem.Text)
                    End If
                Next
            End If
            
        Next
    End Sub

    ''' <summary>
    ''' Handles MouseClick. An item under the pointer is checked first, and the group is checked
    ''' only when there is no item there. Nothing happens unless TSaver is in on-demand mode and the
    ''' left button is clicked with Ctrl as the only modifier.
    ''' </summary>
    Private Sub Me_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseClick

        ' Ignored in the designer and before the window handle exists.
        If Me.DesignMode Or Me.Created = False Then Exit Sub

        If MyBase.ItemFromPoint(e.Location) IsNot Nothing Then
            ' is item
            Dim itm As UltraExplorerBarItem = MyBase.ItemFromPoint(e.Location)
            If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
                If AutoTranslate Then

                    ' The equality with Keys.Control means Ctrl+Shift or Ctrl+Alt does not open
                    ' the translator.
                    If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                        If AutoTranslateItems = False Then
                            MsgBox("Automated translation for item is disabled.")
                            Exit Sub
                        End If
                        Dim langkey As String = ""
                        ' Builds the same item key that SaveOriginValues and Translate build, so
                        ' the dialog edits the entry that Translate later loads.
                        If itm.Group.Key.Length = 0 Then
                            If itm.Key.Length = 0 Then
                                langkey = itm.Group.Index & "ebitem_index" & itm.Index
                            Else
                                langkey = itm.Group.Index & "ebitem_key" & itm.Key
                            End If
                        Else
                            If itm.Key.Length = 0 Then
                                langkey = itm.Group.Key & "ebitem_index" & itm.Index
                            Else
                                langkey = itm.Group.Key & "ebitem_key" & itm.Key
                            End If
                        End If
                        ' The dialog receives the current caption, which may already be
                        ' translated, rather than the stored original.
                        Dim Transl As New frmTranslator(Me, langkey, itm.Text)
                        If Transl.ShowDialog = Windows.Forms.DialogResult.OK Then
                            ' On OK the caption is reloaded from TSaver for the active language,
                            ' and on any other result it stays unchanged.
                            itm.Text = TSaver.LoadObjectOnDemand(Me, langkey, itm.Text, TSaver.ActiveLanguage, True)
                        End If
                        ' The dialog is disposed on every path after it is shown.
                        Transl.Dispose()
                    End If
                Else
                    ' When AutoTranslate is off, a Ctrl+click only explains that the caption
                    ' cannot be translated here.
                    If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                        MsgBox("Dynamic control. Can't be translated outside a code.")
                    End If
                End If
            End If


        Else
            ' is group
            If MyBase.GroupFromPoint(e.Location) IsNot Nothing Then
                Dim grp As UltraExplorerBarGroup = MyBase.GroupFromPoint(e.Location)
                If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
                    If AutoTranslate Then

                        If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                            Dim langkey As String = ""
                            ' Same group key formula as Translate, so "ebgroup_index" plus the
                            ' index for an unkeyed group.
                            If grp.Key.Length = 0 Then
                                langkey = "ebgroup_index" & grp.Index
                            Else
                                langkey = "ebgroup_key" & grp.Key
                            End If
                            Dim Transl As New frmTranslator(Me, langkey, grp.Text)
                            If Transl.ShowDialog = Windows.Forms.DialogResult.OK Then
                                grp.Text = TSaver.LoadObjectOnDemand(Me, langkey, grp.Text, TSaver.ActiveLanguage, True)
                            End If
                            Transl.Dispose()
                        End If
                    Else
                        If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                            MsgBox("Dynamic control. Can't be translated outside a code.")
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drops the recorded originals when the control is disposed.
    ''' </summary>
    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

        Me.OriginValues.Clear()

    End Sub


#Region "LICENCE"

    Public Property LicenceDependent As Boolean = True

    ''' <summary>
    ''' Consulted only when LicencesAllowed is empty; _independent always allows the requested
    ''' visibility.
    ''' </summary>
    Public Property LicenceLevel As LicenceLevels = LicenceLevels._independent

    ''' <summary>
    ''' When non-empty, this list acts as an explicit set of allowed licence levels, and
    ''' LicenceLevel is ignored.
    ''' </summary>
    Public Property LicencesAllowed As New List(Of LicenceLevels)

    ''' <summary>
    ''' Runs only after the handle is created, and it cascades only to groups and items of the
    ''' extended types. The bar's own visibility is not changed here.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Me.Created Then
            For Each grp As UltraExplorerBarGroup In Me.Groups
                If TypeOf grp Is extUltraExplorerBarGroup Then CType(grp, extUltraExplorerBarGroup).ValidateLicenceLevel()
                For Each item As UltraExplorerBarItem In grp.Items
                    If TypeOf item Is extUltraExplorerBarItem Then CType(item, extUltraExplorerBarItem).ValidateLicenceLevel()
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Setting False always hides the bar, while setting True shows it only if the licence rule
    ''' allows it. Because this property is declared Overloads rather than Overrides, code that
    ''' holds the bar as an UltraExplorerBar sets the base Visible and skips the check.
    ''' </summary>
    Public Overloads Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            If Me.LicencesAllowed.Count > 0 Then
                If Me.LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or Me.LicencesAllowed.Contains(LicenceLevels._independent) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            Else
                ' For example, with an empty list and a LicenceLevel above the current
                ' Licencing.LicenceLevel, assigning True still leaves the bar hidden.
                If Me.LicenceLevel = LicenceLevels._independent Or Me.LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            End If
        End Set
    End Property

#End Region

End Class

''' <summary>
''' An explorer bar group that can be hidden according to licence level, using the same rule as the
''' bar.
''' </summary>
Public Class extUltraExplorerBarGroup
    Inherits UltraExplorerBarGroup
    Implements ILicenceDependent

    Public Property LicenceLevel As LicenceLevels

    ''' <summary>
    ''' The constructor sets this to an empty list; assigning Nothing would make the Count checks
    ''' below throw.
    ''' </summary>
    Public Property LicencesAllowed As List(Of LicenceLevels)

    ''' <summary>
    ''' Declared Shadows, so the licence check applies only when the group is accessed through this
    ''' type.
    ''' </summary>
    Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            If Me.LicencesAllowed.Count > 0 Then
                If Me.LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or Me.LicencesAllowed.Contains(LicenceLevels._independent) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            Else
                If Me.LicenceLevel = LicenceLevels._independent Or Me.LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Can only hide the group and never shows it again. A group that is already visible stays
    ''' visible only while the licence rule allows it.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Me.LicencesAllowed.Count > 0 Then
            If Not Me.LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not Me.LicencesAllowed.Contains(LicenceLevels._independent) Then
                Me.Visible = False
            End If
        Else
            ' The Not applies to the whole comparison, so the condition is the exact negation of
            ' the setter's rule for showing the group.
            If Not Me.LicenceLevel = LicenceLevels._independent And Me.LicenceLevel > Licencing.Licencing.LicenceLevel Then
                Me.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Defaults make a new group independent of licences until the caller sets a level or a list.
    ''' </summary>
    Public Sub New()
        Me.LicenceLevel = LicenceLevels._independent
        Me.LicencesAllowed = New List(Of LicenceLevels)
    End Sub
End Class

''' <summary>
''' An explorer bar item with the same licence-based visibility rule as the group and the bar.
''' </summary>
Public Class extUltraExplorerBarItem
    Inherits UltraExplorerBarItem
    Implements ILicenceDependent

    Public Property LicenceLevel As LicenceLevels

    Public Property LicencesAllowed As List(Of LicenceLevels)

    ''' <summary>
    ''' Declared Overloads, so the check runs only when the item is accessed through this type.
    ''' </summary>
    Public Overloads Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            If Me.LicencesAllowed.Count > 0 Then
                If Me.LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or Me.LicencesAllowed.Contains(LicenceLevels._independent) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            Else
                If Me.LicenceLevel = LicenceLevels._independent Or Me.LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with the group, this only hides the item. ValidateLicenceLevel on IExplorerBar reaches it
    ''' only when the item is an extUltraExplorerBarItem.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Me.LicencesAllowed.Count > 0 Then
            If Not Me.LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not Me.LicencesAllowed.Contains(LicenceLevels._independent) Then
                Me.Visible = False
            End If
        Else
            If Not Me.LicenceLevel = LicenceLevels._independent And Me.LicenceLevel > Licencing.Licencing.LicenceLevel Then
                Me.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chains to the parameterless constructor first, so the licence defaults are set before Key
    ''' and Text.
    ''' </summary>
    Public Sub New(Key As String, Text As String)
        Me.New
        Me.Key = Key
        Me.Text = Text
    End Sub

    Public Sub New()
        Me.LicenceLevel = LicenceLevels._independent
        Me.LicencesAllowed = New List(Of LicenceLevels)
    End Sub

End Class
