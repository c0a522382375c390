#Region " Imports "

Imports System.Drawing.Design
Imports System.ComponentModel.Design
Imports System.ComponentModel

Imports System.Windows.Forms.Design

Imports Infragistics.Win.UltraWinListView

Imports Core.UI.Controls.Licencing

#End Region

#Region " LicencePropertyEditor class "

''' <summary>
''' Drop-down editor for a List(Of LicenceLevels) property. The list either holds only
''' _independent or the checked licence tiers.
''' </summary>
Public Class LicencePropertyEditor
    Inherits UITypeEditor

#Region " Private class members "

    ' the EditorService object used to process InSitu editing
    Private m_clsEditorService As IWindowsFormsEditorService

#End Region

#Region " Public control interface "

    ' tell the .Net RunTime System that we can edit the value
    ' in the properyGrid, in this example we show a DropDown box
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

    ' display drop-down UI and handle user interaction
    ' this function is called by the .Net RunTime when the editstyle is 
    ' UITypeEditorEditStyle.DropDown and should display a dropdown control
    ' allowing the user to modify the property's value interactively
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object

        ' A new list is built on every edit and returned in place of the incoming one. The
        ' incoming value is never changed.
        Dim lstValues As New List(Of LicenceLevels)

        ' access the property browser's UI display service,
        ' which we will use to actually display the dropdown
        m_clsEditorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        ' make sure we got the Editor Service
        If m_clsEditorService Is Nothing Then Return MyBase.EditValue(provider, value)

        ' create our drop-down control to show the different lines/options                        
        Dim clsEditor As New LicencingEditor(m_clsEditorService)

        ' attach an event handler to the list's ItemSelectionChanged
        ' event which will allow us to know when the user
        ' clicked one of the items in the list
        AddHandler clsEditor.lstLicences.ItemSelectionChanged, AddressOf Listbox_ItemSelected

        With clsEditor.lstLicences

            With .ViewSettingsDetails
                ' An empty Size leaves no room for item images, so only the check box and text
                ' show.
                .ImageSize = New Size
                .CheckBoxStyle = CheckBoxStyle.CheckBox

                .FullRowSelect = True
            End With

            ' With single selection and full-row select, clicking anywhere on a row raises
            ' ItemSelectionChanged, which closes the drop-down.
            .ItemSettings.SelectionType = SelectionType.Single

        End With

        ' The list is cleared and refilled on every edit, so no check state carries over from
        ' an earlier drop-down.
        clsEditor.lstLicences.Items.Clear()

        ' Add items
        Dim lvItem As UltraListViewItem = Nothing

        lvItem = clsEditor.lstLicences.Items.Add(LicenceLevels.Lite, LicenceLevels.Lite)
        lvItem.SubItems("LicenceID").Value = Val(LicenceLevels.Lite)


        lvItem = clsEditor.lstLicences.Items.Add(LicenceLevels.Evoin, LicenceLevels.Evoin)
        lvItem.SubItems("LicenceID").Value = Val(LicenceLevels.Evoin)

        lvItem = clsEditor.lstLicences.Items.Add(LicenceLevels.Enterprise, LicenceLevels.Enterprise)
        lvItem.SubItems("LicenceID").Value = Val(LicenceLevels.Enterprise)

        lvItem = clsEditor.lstLicences.Items.Add(LicenceLevels.WebManager, LicenceLevels.WebManager)
        lvItem.SubItems("LicenceID").Value = Val(LicenceLevels.WebManager)

        lvItem = clsEditor.lstLicences.Items.Add(LicenceLevels.InternalUse, LicenceLevels.InternalUse)
        lvItem.SubItems("LicenceID").Value = Val(LicenceLevels.InternalUse)

        ' Now pre-set the list items with our current value            
        ' initialize the checked state of the items in the list       
        ' according to the value passed in by the Property Browser
        '  
        ' convert the property's value to a List<LicenceLevels>
        Dim LicenceCol As List(Of LicenceLevels) = CType(value, List(Of LicenceLevels))

        ' step 1: if value is (Independent) then dont perform licence ops.
        If LicenceCol.Contains(LicenceLevels._independent) = True Then
            ' set the editor to Independent
            clsEditor.Independent = True

            ' step 2: mark the entries in the list we want checked
        Else
            clsEditor.Independent = False

            ' Only items whose key is in the current value get checked. Any other item stays
            ' unchecked because the list was just refilled.
            Dim enuItem As UltraListViewItemsCollection.UltraListViewItemEnumerator = clsEditor.lstLicences.Items.GetEnumerator
            While enuItem.MoveNext
                Dim ItemToCheck As UltraListViewItem = enuItem.Current
                If LicenceCol.Contains(CType(Val(ItemToCheck.Key), LicenceLevels)) = True Then ItemToCheck.CheckState = CheckState.Checked
            End While
        End If

        ' show/drop our control
        m_clsEditorService.DropDownControl(clsEditor)

        ' Independent wins. When it is set, checked items are ignored and the result holds
        ' only _independent.
        If clsEditor.Independent = False Then ' we are not returning (independent)
            ' collect the values of the checked items
            For Each item As UltraListViewItem In clsEditor.lstLicences.CheckedItems
                lstValues.Add(CType(item.Key, LicenceLevels))
            Next
        Else ' we are returning (independent)
            lstValues.Add(LicenceLevels._independent)
        End If

        ' clean up
        clsEditor.lstLicences.Items.Clear()

        ' clear handler
        RemoveHandler clsEditor.lstLicences.ItemSelectionChanged, AddressOf Listbox_ItemSelected

        ' if the user made a selection, set the value to that
        If clsEditor.DialogResult = DialogResult.OK Then
            ' Changes are kept only when the editor ends with OK. Any other close returns the
            ' original value, even though lstValues was already filled.
            Return lstValues
        End If

        ' else return original value
        Return value

    End Function

#End Region

#Region " Control Event Handlers "

    ' if the user selects an item in the lstbox, it closes the parent dropdown
    Private Sub Listbox_ItemSelected(ByVal sender As Object, ByVal e As ItemSelectionChangedEventArgs)

        Try
            ' Any exception from closing is ignored, so a selection change never raises an
            ' error out of the grid.
            m_clsEditorService.CloseDropDown()
        Catch
        End Try

    End Sub

#End Region

End Class

#End Region

#Region " LicencePropertyConverter class "

''' <summary>
''' Turns the licence list into the text shown in the grid.
''' </summary>
Public Class LicencePropertyConverter
    Inherits TypeConverter

    Public Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
        If destinationType Is GetType(List(Of LicenceLevels)) Then
            Return True
        End If
        Return MyBase.CanConvertTo(context, destinationType)
    End Function

    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Always returns text, whatever destinationType is. For example, a list of Lite then
    ''' Enterprise gives "Lite|Enterprise", in list order.
    ''' </summary>
    Public Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object

        Try
            Dim strValue As String = ""

            ' convert our value to a string which will be displayed in the
            ' PropertyGrid's field in List Box Mode
            Dim LicenceCol As List(Of LicenceLevels) = CType(value, List(Of LicenceLevels))

            ' step 1: if value is (Independent) then dont perform licence ops.
            If LicenceCol.Contains(LicenceLevels._independent) = True Then
                ' This wins over any other entries in the same list.
                Return "(independent)"

            End If

            ' step 2: assemble a string from the values.
            For Each item As LicenceLevels In LicenceCol
                If strValue.Length = 0 Then
                    strValue &= item.ToString
                Else
                    strValue &= "|" & item.ToString
                End If
            Next

            ' step 3: return the string.
            If strValue.Length > 0 Then
                Return strValue
            Else
                ' An empty list shows as "(not set)".
                Return "(not set)"
            End If

        Catch
            ' Any failure, such as a value that is not a List(Of LicenceLevels), is raised
            ' again as InvalidCastException.
            Throw New InvalidCastException(CStr(value))
        End Try

    End Function

    Public Overrides Function GetPropertiesSupported( _
        ByVal context As ITypeDescriptorContext) As Boolean

        ' The property does not expand into sub-properties in the grid.
        Return False
    End Function

End Class

#End Region
