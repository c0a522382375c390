' Provides attribute types whose category, display name and description are stored as keys and
' passed through TSaver.TranslateObject when read. It also provides a UI class of shared enum
' helpers. GetEnumDescription gives a member's text, translated from its DescriptionAttribute or
' else its plain name. The Fill helpers walk Enum.GetValues and load those texts, paired with each
' member's integer value, into a combo editor, a dictionary, a value list or a list view. Each
' Fill helper clears its target first, so repeated calls replace the contents rather than append.
Imports System.ComponentModel
Imports Core.UI.Controls.PropertyTranslate.LocalizedPropertyGrid
Namespace PropertyTranslate
    Public Class TCategory
        Inherits CategoryAttribute

        Public Sub New(ByVal categoryKey As String)
            MyBase.New(categoryKey)
        End Sub

        ''' <summary>
        ''' CategoryAttribute calls this the first time Category is read and keeps the result, so
        ''' the translation is fixed at that point; a Nothing return leaves the key as the category.
        ''' </summary>
        Protected Overrides Function GetLocalizedString(ByVal value As String) As String
            Return TSaver.TranslateObject(value)
        End Function
    End Class
    Public Class TDisplayName
        Inherits DisplayNameAttribute
        Public Sub New(ByVal displayName As String)
            MyBase.New(displayName)
        End Sub
        Public Overrides ReadOnly Property DisplayName As String
            Get

                ' Looked up again on every read, with no caching as in TCategory.
                Return TSaver.TranslateObject(MyBase.DisplayName)
            End Get
        End Property
    End Class
    Public Class TDescription
        Inherits DescriptionAttribute
        Public Sub New(ByVal descriptionKey As String)
            MyBase.New(descriptionKey)
        End Sub
        Public Overrides ReadOnly Property Description As String
            Get

                Return TSaver.TranslateObject(MyBase.Description)
            End Get
        End Property
    End Class
    Public Class UI
        ''' <summary>
        ''' lấy description của tất cả các phần tử của enum
        ''' </summary>
        ''' <param name="T">T as type (System.Type)</param>
        ''' <returns>name() as string</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetEnumDescriptions(ByVal T As Type) As String()
            Try
                ' A type that is not an enum yields an empty array instead of an exception.
                If (T.IsEnum = False) Then Return New String() {}
                Dim lv = [Enum].GetValues(T)
                Dim strText As New List(Of String)
                ' Enum.GetValues returns members sorted by their underlying binary value, so
                ' negative values come after positive ones, and the descriptions follow that
                ' order.
                For Each xList As [Enum] In lv
                    strText.Add(GetEnumDescription(xList))
                Next
                Return strText.ToArray
            Catch ex As Exception
                Throw ex

            End Try

        End Function
        ''' <summary>
        ''' Lấy Description củaEnum Const
        ''' nếu ko có description thì return chính tên Enum Const
        ''' </summary>
        ''' <param name="EnumConstant">enum to want get description</param>
        ''' <returns>name of Enum</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEnumDescription(ByVal EnumConstant As [Enum]) As String
            Try
                ' The constant must be a single defined member. For any other value, ToString
                ' gives a number or a comma list, GetField returns Nothing, and the next call
                ' throws, which is rethrown.
                Dim fi As System.Reflection.FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())
                Dim aattr() As System.ComponentModel.DescriptionAttribute = DirectCast(fi.GetCustomAttributes(GetType(System.ComponentModel.DescriptionAttribute), False), System.ComponentModel.DescriptionAttribute())
                ' Only the first DescriptionAttribute counts. TDescription derives from
                ' DescriptionAttribute and so matches too, and its already translated text passes
                ' through TranslateObject a second time.
                If aattr.Length > 0 Then
                    Return TSaver.TranslateObject(aattr(0).Description)
                Else
                    Return EnumConstant.ToString()
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Shared Sub FillEnumCombo(ByRef cmb As Core.UI.Controls.IComboEditor, ByRef T As Type, Optional DefaultValue As String = "0", Optional SortStyle As Infragistics.Win.ValueListSortStyle = Infragistics.Win.ValueListSortStyle.None, Optional CustomText As SortedList(Of Integer, String) = Nothing)
            ' This overload keeps negative members.
            FillEnumCombo(cmb, T, False, DefaultValue, SortStyle, CustomText)
        End Sub
        Public Shared Sub FillEnumCombo(ByRef cmb As Core.UI.Controls.IComboEditor, ByRef T As Type, ExcludeMinusValues As Boolean, DefaultValue As String, SortStyle As Infragistics.Win.ValueListSortStyle, CustomText As SortedList(Of Integer, String))
            Try
                cmb.Items.Clear()
                Dim sName As String = ""
                Dim lv = [Enum].GetValues(T)
                Dim strText As New List(Of String)
                For Each xList In lv
                    ' A member is kept when negatives are not excluded or its value is at least 0.
                    ' For example, for an enum of -1, 0 and 1 with ExcludeMinusValues True, only 0
                    ' and 1 are added.
                    If (ExcludeMinusValues And CInt(xList) >= 0) Or Not ExcludeMinusValues Then
                        ' CustomText replaces the text for the integer values it holds, and that
                        ' text is translated too; other members use their enum description.
                        If CustomText Is Nothing Then
                            cmb.Items.Add(CInt(xList), GetEnumDescription(xList))
                        Else
                            If Not CustomText.ContainsKey(CInt(xList)) Then
                                cmb.Items.Add(CInt(xList), GetEnumDescription(xList))
                            Else
                                cmb.Items.Add(CInt(xList), TSaver.TranslateObject(CustomText(CInt(xList))))
                            End If
                        End If
                    End If

                Next
                ' Sort style and default value are applied only after items exist, so an enum that
                ' adds nothing leaves the combo's settings untouched.
                If (cmb.Items.Count > 0) Then
                    cmb.SortStyle = SortStyle
                    cmb.Value = DefaultValue
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
#Region "lấy danh sách các item của kiểu liệt kê"
        ''' <summary>
        ''' lấy danh sách các item của kiểu liệt kê
        ''' </summary>
        ''' <param name="dct">dictionary as Dictionary(Of String, Integer)()</param>
        ''' <param name="T">the LietKe type </param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Sub FillEnumDictionary(ByRef dct As Dictionary(Of String, Integer), ByRef T As Type)
            Try
                dct.Clear()
                Dim sName As String = ""
                Dim lv = [Enum].GetValues(T)
                Dim strText As New List(Of String)
                For Each xList In lv
                    ' Descriptions are the keys, so two members with the same description make Add
                    ' throw an ArgumentException, which is rethrown.
                    dct.Add(GetEnumDescription(xList), CInt(xList))
                Next

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
#End Region
#Region "Đổ danh sách enum vào value list"
        ''' <summary>
        ''' đổ danh sách enum vào value list
        ''' </summary>
        ''' <param name="data">value list as ValueList</param>
        ''' <param name="T">lietke as Type</param>
        ''' <remarks></remarks>
        Shared Sub FillEnumValueList(ByRef data As Infragistics.Win.ValueList, ByRef T As Type)
            Try
                data.ValueListItems.Clear()
                Dim sName As String = ""
                Dim lv = [Enum].GetValues(T)
                Dim strText As New List(Of String)
                For Each xList In lv
                    ' The enum is converted to its integer value, which becomes the item's data
                    ' value.
                    Dim k As Integer = xList
                    data.ValueListItems.Add(k, GetEnumDescription(xList))
                Next
                ' The first item is selected whenever the list is not empty.
                If (data.ValueListItems.Count > 0) Then
                    data.SelectedIndex = 0
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
#End Region
#Region "Đổ danh sách vào listview"
        ''' <summary>
        ''' đổ danh sách enum vào value list
        ''' </summary>
        ''' <param name="lv">list view as ListView</param>
        ''' <param name="T">lietke as Type</param>
        ''' <param name="DefaultIndex">Index of default selected item</param>
        ''' <remarks></remarks>
        Shared Sub FillEnumListView(ByRef lv As Core.UI.Controls.IListView, ByRef T As Type, DefaultIndex As Integer)
            Try
                lv.Items.Clear()
                Dim sName As String = ""
                Dim LstV = [Enum].GetValues(T)
                Dim strText As New List(Of String)
                For Each xList In LstV
                    Dim lvi As New Infragistics.Win.UltraWinListView.UltraListViewItem
                    ' The member name is the key and the description is the shown value.
                    lvi.Key = xList.ToString
                    lvi.Value = GetEnumDescription(xList).ToString
                    lv.Items.Add(lvi)
                    ' DefaultIndex is compared with the member's value, not its position. With
                    ' values 0, 5 and 10 and DefaultIndex 5, the second item is activated and
                    ' selected.
                    If CInt(xList) = DefaultIndex Then
                        lvi.Activate()
                        lv.SelectedItems.Add(lvi)
                    End If
                Next

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
#End Region
    End Class
End Namespace
