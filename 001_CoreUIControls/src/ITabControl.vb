' A tab control that translates each tab caption, hides licence-restricted tab pages and has a
' licence-gated Visible. Each tab is identified by a string key built from its Key or, when that
' is empty, from its index. The first caption seen under that key is kept in OriginValues as the
' source text. Both Translate and the Ctrl+click handler read and fill that list, so later lookups
' always start from the original caption. ValidateLicenceLevel hands licence checking down to the
' ITabPage tabs.
Imports Core.UI.Controls.Licencing

Public Class ITabControl
    Inherits Infragistics.Win.UltraWinTabControl.UltraTabControl
    Implements ITranslatable
    Implements ILicenceDependent
    Public Property AutoTranslate As Boolean = True
    Private Property Translated As Boolean = False
    Private Property DynamicValue As Boolean = False
    ''' <summary>
    ''' Source captions by tab key, for example "Tab_General" for a tab keyed General or
    ''' "Tab_index2" for a keyless tab at index 2. Keyless tabs are tracked by position, so a tab
    ''' that moves maps to a different entry.
    ''' </summary>
    Private OriginValues As New SortedList(Of String, String)
    Private Sub Me_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        OriginValues.Clear()
    End Sub

    Public Sub Translate() Implements ITranslatable.Translate
        Try
            If Not Me.DesignMode And AutoTranslate = True Then
                Select Case TSaver.EnableTranslationMode
                    Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                        Dim VerticalTabUniqueKey As String = ""
                        For Each tab As Infragistics.Win.UltraWinTabControl.UltraTab In Me.Tabs
                            VerticalTabUniqueKey = ""
                            ' Keys in this branch, in the _WriteUntranslated branch and in
                            ' MouseDown must be built the same way, or the stored captions and
                            ' TSaver entries will not line up.
                            If tab.Key.Length = 0 Then
                                VerticalTabUniqueKey = "Tab_index" & tab.Index
                            Else
                                VerticalTabUniqueKey = "Tab_" & tab.Key
                            End If
                            ' Only the first caption is stored, so repeated calls translate from
                            ' the source text rather than from a caption that is already
                            ' translated.
                            If Not OriginValues.ContainsKey(VerticalTabUniqueKey) Then OriginValues.Add(VerticalTabUniqueKey, tab.Text)

                            ' Each tab's caption comes from TSaver under this control and the tab
                            ' key, and the stored source caption is passed along.
                            tab.Text = TSaver.LoadObject(Me, VerticalTabUniqueKey, OriginValues.Item(VerticalTabUniqueKey))

                        Next

                    Case TSaver.TranslatorMode._WriteUntranslated
                        Dim VerticalTabUniqueKey As String = ""
                        For Each tab As Infragistics.Win.UltraWinTabControl.UltraTab In Me.Tabs
                            VerticalTabUniqueKey = ""
                            If tab.Key.Length = 0 Then
                                VerticalTabUniqueKey = "Tab_index" & tab.Index
                            Else
                                VerticalTabUniqueKey = "Tab_" & tab.Key
                            End If
                            If Not OriginValues.ContainsKey(VerticalTabUniqueKey) Then OriginValues.Add(VerticalTabUniqueKey, tab.Text)

                            ' Writes the source caption, not the one currently shown, under the
                            ' tab key; the tab captions themselves are left unchanged.
                            TSaver.SaveObject(Me, VerticalTabUniqueKey, OriginValues.Item(VerticalTabUniqueKey))

                        Next
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Me_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            ' In on-demand mode the control is kept enabled so that Ctrl+click still raises
            ' MouseDown.
            Me.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Ctrl+left-click on a tab opens the translator for that tab's source caption. A tab that
    ''' Translate has not yet seen is added to OriginValues with its current caption.
    ''' </summary>
    Private Sub IListView_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If AutoTranslate Then

                If e.Button = MouseButtons.Left And ModifierKeys = Keys.Control Then
                    ' Clicks that miss every tab header give Nothing and are ignored.
                    If Not Me.TabFromPoint(e.Location) Is Nothing Then
                        Dim tab As Infragistics.Win.UltraWinTabControl.UltraTab = TabFromPoint(e.Location)
                        If tab.Key.Length = 0 Then
                            Dim VerticalTabUniqueKey As String = "Tab_index" & tab.Index
                            If Not OriginValues.ContainsKey(VerticalTabUniqueKey) Then OriginValues.Add(VerticalTabUniqueKey, tab.Text)
                            Dim t As New frmTranslator(Me, VerticalTabUniqueKey, OriginValues.Item(VerticalTabUniqueKey))
                            If t.ShowDialog = Windows.Forms.DialogResult.OK Then
                                ' The reloaded caption is assigned and the control is repainted so
                                ' the new text shows at once.
                                tab.Text = TSaver.LoadObjectOnDemand(Me, VerticalTabUniqueKey, OriginValues.Item(VerticalTabUniqueKey), TSaver.ActiveLanguage, True)
                                Me.Refresh()
                            End If
                            t.Dispose()
                        Else
                            Dim VerticalTabUniqueKey As String = "Tab_" & tab.Key
                            If Not OriginValues.ContainsKey(VerticalTabUniqueKey) Then OriginValues.Add(VerticalTabUniqueKey, tab.Text)
                            Dim t As New frmTranslator(Me, VerticalTabUniqueKey, OriginValues.Item(VerticalTabUniqueKey))
                            If t.ShowDialog = Windows.Forms.DialogResult.OK Then
                                tab.Text = TSaver.LoadObjectOnDemand(Me, VerticalTabUniqueKey, OriginValues.Item(VerticalTabUniqueKey), TSaver.ActiveLanguage, True)
                                Me.Refresh()
                            End If
                            t.Dispose()
                        End If

                    End If
                End If

            End If

        End If
    End Sub
    Public Property LicenceDependent As Boolean = True
    Public Property LicenceLevel As Licencing.LicenceLevels = LicenceLevels._independent
    Public Property LicencesAllowed As New List(Of Licencing.LicenceLevels)
    ''' <summary>
    ''' Checks only ITabPage tabs, each against its own levels. Plain UltraTab tabs are left as they
    ''' are, and this control's own LicenceLevel and LicencesAllowed are used only by the Visible
    ''' setter.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Me.Created Then
            Dim V As Infragistics.Win.UltraWinTabControl.UltraTab
            For Each V In Me.Tabs
                If TypeOf V Is ITabPage Then DirectCast(V, ITabPage).ValidateLicenceLevel()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same licence rule as the other controls: a non-empty LicencesAllowed decides on its own,
    ''' otherwise LicenceLevel must be _independent or not above the current licence. A blocked
    ''' control is forced hidden whatever value is set.
    ''' </summary>
    Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(LicenceLevels._independent) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            Else
                If LicenceLevel = LicenceLevels._independent Or LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            End If

        End Set
    End Property
End Class
