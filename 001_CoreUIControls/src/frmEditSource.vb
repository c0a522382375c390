''' <summary>
''' A dialog that shows HTML source in a syntax-highlighted editor, reflows single-line markup into
''' several lines, and hands back either the edited text or the untouched input. The constructor
''' keeps the original, reformats it with BeautifulCode and auto-indents it. The Closing handler
''' decides what Output returns, so callers should read Output only after the dialog has closed.
''' Toolbar clicks toggle wrapping and folding, or open the editor's go-to, find and replace
''' dialogs.
''' </summary>
Public Class frmEditSource
    ''' <summary>
    ''' Holds the text exactly as passed in, before reformatting, so a cancelled dialog can return
    ''' it unchanged.
    ''' </summary>
    Dim iSourceData As String = ""
    ''' <summary>
    ''' Stays empty until the Closing handler runs.
    ''' </summary>
    Dim iOutput As String = ""

    Sub New(Source As String)
        Try
            ' This call is required by the designer.
            InitializeComponent()

            Me.txtSource.Language = FastColoredTextBoxNS.Language.HTML

            ' Add any initialization after the InitializeComponent() call.
            Me.iSourceData = Source
            Me.txtSource.Text = Me.iSourceData
            ' BeautifulCode reads the editor's line count, which here reflects the raw text
            ' assigned just above. Any exception in this setup is swallowed, leaving the editor
            ' with whatever was set before it.
            Me.txtSource.Text = BeautifulCode(txtSource.Text)
            Me.txtSource.DoAutoIndent()
        Catch ex As Exception

        End Try

    End Sub

    Function BeautifulCode(ByVal Source As String) As String
        Try
            Source = If(Source, "")
            ' Only single-line text is reflowed. The check reads the editor rather than Source, so
            ' it depends on the editor already holding that text. Example: "<DIV>a</DIV><BR>b"
            ' becomes "<div>a</div>" & vbCrLf & "<br>" & vbCrLf & "b".
            If Me.txtSource.LinesCount = 1 Then
                Source = Source.Replace("</A>", "</a>")
                Source = Source.Replace("</SPAN>", "</span>")
                Source = Source.Replace("</DIV>", "</div>")
                Source = Source.Replace("</TABLE>", "</table>")
                Source = Source.Replace("</TR>", "</tr>")
                Source = Source.Replace("</TD>", "</td>")
                Source = Source.Replace("</TH>", "</th>")
                Source = Source.Replace("</CENTER>", "</center>")
                Source = Source.Replace("</P>", "</p>")
                Source = Source.Replace("</IMG>", "</img>")
                ' Opening tags are lowercased only in the exact forms "<TAG " or "<TAG>", so mixed
                ' case such as "<Div>" is left as is.
                Source = Source.Replace("<A ", "<a ")
                Source = Source.Replace("<SPAN ", "<span ")
                Source = Source.Replace("<SPAN>", "<span>")
                Source = Source.Replace("<DIV ", "<div ")
                Source = Source.Replace("<DIV>", "<div>")
                Source = Source.Replace("<TABLE ", "<table ")
                Source = Source.Replace("<TABLE>", "<table>")
                Source = Source.Replace("<TR ", "<tr ")
                Source = Source.Replace("<TR>", "<tr>")
                Source = Source.Replace("<TD ", "<td ")
                Source = Source.Replace("<TD>", "<td>")
                Source = Source.Replace("<TH ", "<th ")
                Source = Source.Replace("<TH>", "<th>")
                Source = Source.Replace("<IMG ", "<img ")
                Source = Source.Replace("<BR>", "<br>")
                ' Breaks are added only after the lowercase forms, so the lowercasing steps above
                ' must run first.
                Source = Source.Replace("<br>", "<br>" & vbCrLf)
                Source = Source.Replace("</p>", "</p>" & vbCrLf)
                Source = Source.Replace("</a>", "</a>" & vbCrLf)
                Source = Source.Replace("</span>", "</span>" & vbCrLf)
                Source = Source.Replace("</div>", "</div>" & vbCrLf)
                Source = Source.Replace("</table>", "</table>" & vbCrLf)
                Source = Source.Replace("</tr>", "</tr>" & vbCrLf)
                Source = Source.Replace("</td>", "</td>" & vbCrLf)
                Source = Source.Replace("</th>", "</th>" & vbCrLf)
                Source = Source.Replace("</center>", "</center>" & vbCrLf)
                Source = Source.Replace(" />", " />" & vbCrLf)
            End If

            Return Source
        Catch ex As Exception
            ' Returns Source with whatever replacements finished before the failure.
            Return Source
        End Try
    End Function

    ReadOnly Property Output As String
        Get
            Return Me.iOutput
        End Get
    End Property

    Private Sub frmEditSource_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' With OK the editor text is returned, including the reformatting even if the user edited
        ' nothing. Any other result returns the original.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Me.iOutput = Me.txtSource.Text
        Else
            Me.iOutput = Me.iSourceData
        End If
    End Sub


    Private Sub frmEditSource_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' The Finally block restores these right away, so both states are set within this one
            ' handler.
            Me.IFormDialogPanel1.Enabled = False
            Me.lblLoading.Visible = True
            Me.txtSource.Visible = False

        Catch ex As Exception
        Finally
            Me.txtSource.Visible = True
            Me.lblLoading.Visible = False
            Me.IFormDialogPanel1.Enabled = True
        End Try
    End Sub

    Private Sub IToolbar1_ToolClick(sender As System.Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles IToolbar1.ToolClick
        Try

            ' Keys are compared in upper case, so tool keys match whatever their letter case.
            Select Case e.Tool.Key.ToUpper()
                Case "K_WORDWRAP"
                    ' Checked is read after the click, and that state is copied straight to the
                    ' editor.
                    If CType(Me.IToolbar1.Tools("K_WORDWRAP"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                        Me.txtSource.WordWrap = True
                    Else
                        Me.txtSource.WordWrap = False
                    End If
                Case "K_SHOWFOLDING"
                    If CType(Me.IToolbar1.Tools("K_SHOWFOLDING"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
                        Me.txtSource.ShowFoldingLines = True
                    Else
                        Me.txtSource.ShowFoldingLines = False
                    End If
                Case "K_GOTODIALOG"
                    Me.txtSource.ShowGoToDialog()
                Case "K_SEARCH"
                    Me.txtSource.ShowFindDialog()
                Case "K_REPLACE"
                    Me.txtSource.ShowReplaceDialog()
            End Select
        Catch ex As Exception
        End Try
    End Sub

End Class
