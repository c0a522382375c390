''' <summary>
''' Holds application-wide UI state and helpers as shared members: a message box whose text is
''' looked up by translation key, the currency digit count (2 by default), the main MDI form, and a
''' way to get a status bar progress item.
''' </summary>
Public Class UI

#Region "Translate Msgbox"
    ''' <summary>
    ''' Gọi thẳng đến hàm translate, nếu có truyền theo TranslationKey thì sẽ translate theo key này, nếu không thì lấy Group.Prompt left(50) upper
    ''' </summary>
    ''' <param name="Prompt"></param>
    ''' <param name="Buttons"></param>
    ''' <param name="Title"></param>
    ''' <param name="TranslationKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MsgboxTranslated(Prompt As Object, Optional Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional Title As Object = Nothing, Optional ByVal TranslationKey As String = "") As MsgBoxResult
        Dim sTransKey As String = TranslationKey
        If sTransKey.Length = 0 Then
            ' Without a key, one is built from the prompt. FormD splits accented letters so their
            ' marks are stripped along with everything but ASCII letters, digits and spaces. The
            ' text is then upper-cased, spaces become underscores and the first 50 characters are
            ' kept, so "Save failed, retry?" becomes SAVE_FAILED_RETRY.
            sTransKey = Mid(Replace(UCase(System.Text.RegularExpressions.Regex.Replace(Prompt.ToString.Normalize(System.Text.NormalizationForm.FormD), "[^A-Za-z 0-9]*", String.Empty).Trim), " ", "_"), 1, 50)
        End If
        Return MsgBox(TSaver.TranslateObject("MESSAGEBOX", sTransKey, CStr(Prompt)), Buttons, Title)

    End Function
#End Region
#Region "Các biến toàn cục dùng xuyên suốt trong project: UIPanel, tổng số chữ số thập phân dùng để kiểm tra dữ liệu nhập vào grid (<datatype>.Validated = parentGrid.get_TongsoChuSo)"
    Private Shared _CurrencyDigits As Integer = 2
    Public Shared Property CurrencyDigits As Integer
        Get
            Return _CurrencyDigits
        End Get
        Set(value As Integer)
            _CurrencyDigits = value
        End Set
    End Property

    Private Shared _MDIForm As IMDIForm
    Public Shared Property MDIForm As IMDIForm
        Get
            Return _MDIForm
        End Get
        Set(value As IMDIForm)
            _MDIForm = value
        End Set
    End Property

#End Region
#Region "Hiển thị progress bar trên thanh trangj thái"
    Public Shared Function AddProgress() As IMDIFormStatusBarProgressItem
        ' Without an MDI form, callers still get an item, attached to a new standalone progress
        ' object.
        If MDIForm IsNot Nothing Then
            Return MDIForm.Progress.AddProgress()
        Else
            Return New IMDIFormStatusBarProgressItem(New IMDIFormStatusBarProgress)
        End If
    End Function
#End Region

End Class
