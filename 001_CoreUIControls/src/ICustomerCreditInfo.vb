''' <summary>
''' Draws a customer's credit summary panel: credit limits before and after the due date with how
''' much of each is used, two usage gauges, an optional rating, an over-limit warning and three debt
''' totals along the bottom. Data comes in one of two ways. Init supplies it directly. InitAsync
''' raises GetData on a BackgroundWorker and repaints when the result returns, and while it runs,
''' Loading and IDCustomer decide what Paint shows. Every region's position comes from Padding and
''' the control's size through chained rectangle properties, which Paint and the Ctrl+click
''' translation handler both use. The ten captions take part in the TSaver scheme: their first
''' values are kept as origins, and Translate restores, loads or saves them according to the active
''' mode.
''' </summary>
Public Class ICustomerCreditInfo
    Inherits System.Windows.Forms.Control
    Implements ITranslatable

#Region "Translation"
    ''' <summary>
    ''' When False, Translate, origin capture and on-demand translation all skip this control, and a
    ''' Ctrl+click in on-demand mode only shows a message.
    ''' </summary>
    Public Property AutoTranslate As Boolean = True
    ''' <summary>
    ''' Set by the first Translate call, even in design mode or with AutoTranslate off. From then on
    ''' Me_TextChanged stops recording origins.
    ''' </summary>
    Private Property Translated As Boolean = False
    ''' <summary>
    ''' Each OriginValue field holds a caption as it stood before any translation. An empty one
    ''' means no origin was captured, and Translate then leaves that caption unchanged in the basic
    ''' language.
    ''' </summary>
    Private Property OriginValueText As String = ""
    Private Property OriginValueTextCreditBefore As String = ""
    Private Property OriginValueTextDebtsNonOverdue As String = ""
    Private Property OriginValueTextCreditAfter As String = ""
    Private Property OriginValueTextDebtsOverdue As String = ""
    Private Property OriginValueTextRating As String = ""
    Private Property OriginValueTextWarning As String = ""
    Private Property OriginValueTextSummaryDeliveryNotes As String = ""
    Private Property OriginValueTextSummaryInvoices As String = ""
    Private Property OriginValueTextSummary As String = ""
    ''' <summary>
    ''' Called by the translation framework. In the basic language it puts back the captured
    ''' origins. In any other language the mode decides whether each caption is replaced through
    ''' LoadObject or written out through SaveObject, keyed by the property name.
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        Translated = True
        ' Design mode returns after marking the control as translated, so designer captions are
        ' never replaced.
        If Me.DesignMode = True Then Exit Sub
        If AutoTranslate = False Then Exit Sub
        If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
            If OriginValueText.Length > 0 Then Me.Text = OriginValueText
            If OriginValueTextCreditBefore.Length > 0 Then Me.TextCreditBefore = OriginValueTextCreditBefore
            If OriginValueTextDebtsNonOverdue.Length > 0 Then Me.TextDebtsNonOverdue = OriginValueTextDebtsNonOverdue
            If OriginValueTextCreditAfter.Length > 0 Then Me.TextCreditAfter = OriginValueTextCreditAfter
            If OriginValueTextDebtsOverdue.Length > 0 Then Me.TextDebtsOverdue = OriginValueTextDebtsOverdue
            If OriginValueTextRating.Length > 0 Then Me.TextRating = OriginValueTextRating
            If OriginValueTextWarning.Length > 0 Then Me.TextWarning = OriginValueTextWarning
            If OriginValueTextSummaryDeliveryNotes.Length > 0 Then Me.TextSummaryDeliveryNotes = OriginValueTextSummaryDeliveryNotes
            If OriginValueTextSummaryInvoices.Length > 0 Then Me.TextSummaryInvoices = OriginValueTextSummaryInvoices
            If OriginValueTextSummary.Length > 0 Then Me.TextSummary = OriginValueTextSummary
        Else
            ' The four display modes all load. Each LoadObject call gets the control, the property
            ' name as key, and the caption's current value.
            Select Case TSaver.EnableTranslationMode
                Case TSaver.TranslatorMode._Translate,
                     TSaver.TranslatorMode._ShowTranslated,
                     TSaver.TranslatorMode._ShowUntranslated,
                     TSaver.TranslatorMode._TranslateOnDemand
                    Me.Text = TSaver.LoadObject(Me, "Text", Me.Text)
                    Me.TextCreditBefore = TSaver.LoadObject(Me, "TextCreditBefore", Me.TextCreditBefore)
                    Me.TextDebtsNonOverdue = TSaver.LoadObject(Me, "TextDebtsNonOverdue", Me.TextDebtsNonOverdue)
                    Me.TextCreditAfter = TSaver.LoadObject(Me, "TextCreditAfter", Me.TextCreditAfter)
                    Me.TextDebtsOverdue = TSaver.LoadObject(Me, "TextDebtsOverdue", Me.TextDebtsOverdue)
                    Me.TextRating = TSaver.LoadObject(Me, "TextRating", Me.TextRating)
                    Me.TextWarning = TSaver.LoadObject(Me, "TextWarning", Me.TextWarning)
                    Me.TextSummaryDeliveryNotes = TSaver.LoadObject(Me, "TextSummaryDeliveryNotes", Me.TextSummaryDeliveryNotes)
                    Me.TextSummaryInvoices = TSaver.LoadObject(Me, "TextSummaryInvoices", Me.TextSummaryInvoices)
                    Me.TextSummary = TSaver.LoadObject(Me, "TextSummary", Me.TextSummary)
                ' Writes the current captions under the same keys the loading branch reads, and
                ' changes none of them.
                Case TSaver.TranslatorMode._WriteUntranslated
                    TSaver.SaveObject(Me, "Text", Me.Text)
                    TSaver.SaveObject(Me, "TextCreditBefore", Me.TextCreditBefore)
                    TSaver.SaveObject(Me, "TextDebtsNonOverdue", Me.TextDebtsNonOverdue)
                    TSaver.SaveObject(Me, "TextCreditAfter", Me.TextCreditAfter)
                    TSaver.SaveObject(Me, "TextDebtsOverdue", Me.TextDebtsOverdue)
                    TSaver.SaveObject(Me, "TextRating", Me.TextRating)
                    TSaver.SaveObject(Me, "TextWarning", Me.TextWarning)
                    TSaver.SaveObject(Me, "TextSummaryDeliveryNotes", Me.TextSummaryDeliveryNotes)
                    TSaver.SaveObject(Me, "TextSummaryInvoices", Me.TextSummaryInvoices)
                    TSaver.SaveObject(Me, "TextSummary", Me.TextSummary)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Captures origins. Each origin is taken once: a TextChanged must arrive while that origin is
    ''' still empty, its caption is non-empty, and Translate has not run. Only Text raises this
    ''' event, so the other nine origins get whatever those captions hold at that moment. A caption
    ''' changed later without a Text change is not captured.
    ''' </summary>
    Private Sub Me_TextChanged() Handles Me.TextChanged
        If Me.DesignMode = True Then Exit Sub
        If AutoTranslate = False Then Exit Sub
        ' After Translate the captions may hold translated text, which must not become an origin.
        If Me.Translated = True Then Exit Sub

        If OriginValueText.Length = 0 And Me.Text.Length > 0 Then OriginValueText = Me.Text
        If OriginValueTextCreditBefore.Length = 0 And Me.TextCreditBefore.Length > 0 Then OriginValueTextCreditBefore = Me.TextCreditBefore
        If OriginValueTextDebtsNonOverdue.Length = 0 And Me.TextDebtsNonOverdue.Length > 0 Then OriginValueTextDebtsNonOverdue = Me.TextDebtsNonOverdue
        If OriginValueTextCreditAfter.Length = 0 And Me.TextCreditAfter.Length > 0 Then OriginValueTextCreditAfter = Me.TextCreditAfter
        If OriginValueTextDebtsOverdue.Length = 0 And Me.TextDebtsOverdue.Length > 0 Then OriginValueTextDebtsOverdue = Me.TextDebtsOverdue
        If OriginValueTextRating.Length = 0 And Me.TextRating.Length > 0 Then OriginValueTextRating = Me.TextRating
        If OriginValueTextWarning.Length = 0 And Me.TextWarning.Length > 0 Then OriginValueTextWarning = Me.TextWarning
        If OriginValueTextSummaryDeliveryNotes.Length = 0 And Me.TextSummaryDeliveryNotes.Length > 0 Then OriginValueTextSummaryDeliveryNotes = Me.TextSummaryDeliveryNotes
        If OriginValueTextSummaryInvoices.Length = 0 And Me.TextSummaryInvoices.Length > 0 Then OriginValueTextSummaryInvoices = Me.TextSummaryInvoices
        If OriginValueTextSummary.Length = 0 And Me.TextSummary.Length > 0 Then OriginValueTextSummary = Me.TextSummary
    End Sub
    ''' <summary>
    ''' In _TranslateOnDemand mode, a Ctrl+left-click opens the translator dialog for the region
    ''' under the pointer. The hit tests use the same rectangles that Paint draws into, so layout
    ''' changes move the clickable areas too.
    ''' </summary>
    Private Sub ILabel_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown

        'Translate On Demand
        If TSaver.EnableTranslationMode <> TSaver.TranslatorMode._TranslateOnDemand Then Exit Sub
        If AutoTranslate = False Then
            If AutoTranslate = False And e.Button = Windows.Forms.MouseButtons.Left And Windows.Forms.Control.ModifierKeys = Keys.Control Then
                MsgBox("Dynamic control. Can't be translated outside a code.")
            End If
            Exit Sub
        End If

        If e.Button = Windows.Forms.MouseButtons.Left And Windows.Forms.Control.ModifierKeys = Keys.Control Then
            ' The checks are independent. On a control short enough for regions to overlap, one
            ' click opens a dialog for every region containing the point, one after another.
            If rText.Contains(e.Location) = True Then
                Using f As New frmTranslator(Me, "Text", OriginValueText)
                    ' After OK, the caption is reloaded for the active language, with the captured
                    ' origin passed in.
                    If f.ShowDialog() = DialogResult.OK Then Me.Text = TSaver.LoadObjectOnDemand(Me, "text", OriginValueText, TSaver.ActiveLanguage, True)
                End Using
            End If
            If rValueCreditBefore.Contains(e.Location) = True Then
                Using f As New frmTranslator(Me, "TextCreditBefore", OriginValueTextCreditBefore)
                    If f.ShowDialog() = DialogResult.OK Then Me.TextCreditBefore = TSaver.LoadObjectOnDemand(Me, "TextCreditBefore", OriginValueTextCreditBefore, TSaver.ActiveLanguage, True)
                End Using
            End If
            If rValueDebtsNonOverdue.Contains(e.Location) = True Then
                Using f As New frmTranslator(Me, "TextDebtsNonOverdue", OriginValueTextDebtsNonOverdue)
                    If f.ShowDialog() = DialogResult.OK Then Me.TextDebtsNonOverdue = TSaver.LoadObjectOnDemand(Me, "TextDebtsNonOverdue", OriginValueTextDebtsNonOverdue, TSaver.ActiveLanguage, True)
                End Using
            End If
            If rValueCreditAfter.Contains(e.Location) = True Then
                Using f As New frmTranslator(Me, "TextCreditAfter", OriginValueTextCreditAfter)
                    If f.ShowDialog() = DialogResult.OK Then Me.TextCreditAfter = TSaver.LoadObjectOnDemand(Me, "TextCreditAfter", OriginValueTextCreditAfter, TSaver.ActiveLanguage, True)
                End Using
            End If
            If rValueDebtsOverdue.Contains(e.Location) = True Then
                Using f As New frmTranslator(Me, "TextDebtsOverdue", OriginValueTextDebtsOverdue)
                    If f.ShowDialog() = DialogResult.OK Then Me.TextDebtsOverdue = TSaver.LoadObjectOnDemand(Me, "TextDebtsOverdue", OriginValueTextDebtsOverdue, TSaver.ActiveLanguage, True)
                End Using
            End If
            If rValueRating.Contains(e.Location) = True Then
                Using f As New frmTranslator(Me, "TextRating", OriginValueTextRating)
                    If f.ShowDialog() = DialogResult.OK Then Me.TextRating = TSaver.LoadObjectOnDemand(Me, "TextRating", OriginValueTextRating, TSaver.ActiveLanguage, True)
                End Using
            End If
            If rValueWarning.Contains(e.Location) = True Then
                Using f As New frmTranslator(Me, "TextWarning", OriginValueTextWarning)
                    If f.ShowDialog() = DialogResult.OK Then Me.TextWarning = TSaver.LoadObjectOnDemand(Me, "TextWarning", OriginValueTextWarning, TSaver.ActiveLanguage, True)
                End Using
            End If
            If rValueSummaryDeliveryNotes.Contains(e.Location) = True Then
                Using f As New frmTranslator(Me, "TextSummaryDeliveryNotes", OriginValueTextSummaryDeliveryNotes)
                    If f.ShowDialog() = DialogResult.OK Then Me.TextSummaryDeliveryNotes = TSaver.LoadObjectOnDemand(Me, "TextSummaryDeliveryNotes", OriginValueTextSummaryDeliveryNotes, TSaver.ActiveLanguage, True)
                End Using
            End If
            If rValueSummaryInvoices.Contains(e.Location) = True Then
                Using f As New frmTranslator(Me, "TextSummaryInvoices", OriginValueTextSummaryInvoices)
                    If f.ShowDialog() = DialogResult.OK Then Me.TextSummaryInvoices = TSaver.LoadObjectOnDemand(Me, "TextSummaryInvoices", OriginValueTextSummaryInvoices, TSaver.ActiveLanguage, True)
                End Using
            End If
            If rValueSummary.Contains(e.Location) = True Then
                Using f As New frmTranslator(Me, "TextSummary", OriginValueTextSummary)
                    If f.ShowDialog() = DialogResult.OK Then Me.TextSummary = TSaver.LoadObjectOnDemand(Me, "TextSummary", OriginValueTextSummary, TSaver.ActiveLanguage, True)
                End Using
            End If
        End If
    End Sub
    Private Sub Me_Layout(sender As Object, e As LayoutEventArgs) Handles MyBase.Layout
        'Translate On Demand
        If TSaver.EnableTranslationMode <> TSaver.TranslatorMode._TranslateOnDemand Then Exit Sub
        ' A disabled control receives no mouse events. In on-demand mode the control is therefore
        ' re-enabled on every layout so Ctrl+click keeps working.
        Me.Enabled = True
    End Sub
#End Region

#Region "Create"
    Public Sub New()
        ' Paint draws everything itself. Double buffering keeps the many regions from flickering
        ' while they are redrawn, and a transparent BackColorContainer is allowed.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or _
                    ControlStyles.AllPaintingInWmPaint Or _
                    ControlStyles.UserPaint Or _
                    ControlStyles.SupportsTransparentBackColor Or _
                    ControlStyles.OptimizedDoubleBuffer, True)

    End Sub
#End Region

#Region "Data Ini"
    ''' <summary>
    ''' Read by Paint once Loading is False. It becomes Nothing after a failed asynchronous load or
    ''' an Init with Nothing.
    ''' </summary>
    Dim Data As New ICustomerCreditInfoData
    ''' <summary>
    ''' -1 means no customer, and Paint then draws only the frame and title.
    ''' </summary>
    Dim IDCustomer As Integer = -1
    ''' <summary>
    ''' While True, Paint shows a loading message in place of the values.
    ''' </summary>
    Dim Loading As Boolean = False
    ''' <summary>
    ''' The customer ID the running worker was started with. On completion it is compared with
    ''' IDCustomer to detect a newer request.
    ''' </summary>
    Dim LoadIDCustomer As Integer = -1
    ''' <summary>
    ''' Sets the customer and its data straight from the caller, with no GetData event. A worker
    ''' still running keeps going, and because its start ID no longer matches IDCustomer, its
    ''' completion starts a load for this customer that replaces the data given here.
    ''' </summary>
    Public Sub Init(IDCustomer As Integer, Data As ICustomerCreditInfoData)
        Loading = True
        Invalidate()
        Me.IDCustomer = IDCustomer
        Me.Data = Data
        Loading = False
        Invalidate()
    End Sub
    ''' <summary>
    ''' Raised on the worker's thread, not the UI thread, with the ID to load. A handler fills or
    ''' replaces Data and must not touch controls directly.
    ''' </summary>
    Public Event GetData(IDCustomer As Integer, ByRef Data As ICustomerCreditInfoData)
    Dim WithEvents BG As New System.ComponentModel.BackgroundWorker
    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' The worker is created with the control and disposed with it.
        BG.Dispose()
    End Sub
    ''' <summary>
    ''' Shows the loading message at once and asks for the customer's data in the background. Only
    ''' one worker run exists at a time.
    ''' </summary>
    Public Sub InitAsync(IDCustomer As Integer)
        Loading = True
        Invalidate()
        Me.IDCustomer = IDCustomer
        ' A call while the worker is busy starts no second load at once. IDCustomer changes, and
        ' when the running load completes, the newest IDCustomer is loaded in its place.
        If BG.IsBusy = False Then
            LoadIDCustomer = IDCustomer
            BG.RunWorkerAsync(IDCustomer)
        End If
    End Sub
    ''' <summary>
    ''' Runs on a thread-pool thread. A fresh data object per load keeps one load's result separate
    ''' from the next.
    ''' </summary>
    Private Sub BG_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BG.DoWork
        Dim Data As New ICustomerCreditInfoData
        ' The handler gets the ID passed when this load started. Because the argument is ByRef, it may
        ' fill the passed object or replace it.
        RaiseEvent GetData(CInt(e.Argument), Data)
        e.Result = Data
    End Sub
    ''' <summary>
    ''' Runs on the thread that started the worker when that thread has a synchronization context,
    ''' normally the UI thread. Example: InitAsync(5) starts a load, then InitAsync(7) arrives while
    ''' it runs, so IDCustomer is 7 and LoadIDCustomer is 5. On completion 5 differs from 7, so the
    ''' result for 5 is dropped and a load for 7 starts. Only when the IDs match is the result
    ''' shown.
    ''' </summary>
    Private Sub BG_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BG.RunWorkerCompleted
        If LoadIDCustomer <> IDCustomer Then
            LoadIDCustomer = IDCustomer
            BG.RunWorkerAsync(IDCustomer)
            Exit Sub
        End If
        ' If a GetData handler threw, no data is shown and Loading is still reset.
        If e.Error Is Nothing Then Me.Data = CType(e.Result, ICustomerCreditInfoData) Else Me.Data = Nothing
        Loading = False : Invalidate()
    End Sub
#End Region

#Region "Design"
    ''' <summary>
    ''' Overridden to repaint on change. Setting it also raises TextChanged, which drives origin
    ''' capture.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Default captions for the value rows. Unlike Text, setting them does not repaint, so a change
    ''' shows at the next repaint.
    ''' </summary>
    Public Property TextCreditBefore As String = "Před splatností"
    Public Property TextDebtsNonOverdue As String = "Vyčerpáno"
    Public Property TextCreditAfter As String = "Po splatnosti"
    Public Property TextDebtsOverdue As String = "Vyčerpáno"
    Public Property TextRating As String = "Rating"
    Public Property TextWarning As String = "Překročení kreditu"
    Public Property TextSummaryDeliveryNotes As String = "Nevyúčtované"
    Public Property TextSummaryInvoices As String = "Vyúčtované"
    Public Property TextSummary As String = "Pohledávky celkem"

    ''' <summary>
    ''' Panel fill colour, painted inside OuterPadding by Paint and exposed through the BackColor
    ''' property below.
    ''' </summary>
    Private iBackColor As Color = Color.FromArgb(230, 230, 230)
    ''' <summary>
    ''' Gives access to the base BackColor, which the control's own background painting uses,
    ''' visible in the margin that OuterPadding leaves around the frame.
    ''' </summary>
    Public Property BackColorContainer As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Color)
            MyBase.BackColor = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Hides the base BackColor, so setting BackColor in the designer or in code changes the panel
    ''' fill and not the control background.
    ''' </summary>
    Public Overloads Property BackColor As Color
        Get
            Return iBackColor
        End Get
        Set(value As Color)
            iBackColor = value
            Invalidate()
        End Set
    End Property

    Private iBorderColor As Color = Color.FromArgb(190, 190, 190)
    Public Property BorderColor As Color
        Get
            Return iBorderColor
        End Get
        Set(value As Color)
            iBorderColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer and from serialization because the value read is derived.
    ''' </summary>
    <ComponentModel.Browsable(False)>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Padding As Padding
        Get
            ' Rows use the sum of both paddings. For example, InnerPadding 4 and OuterPadding 2 on
            ' the left start every row at X 6. The setter writes the base Padding, while this
            ' getter reads only the two properties.
            Return New Padding(InnerPadding.Left + OuterPadding.Left,
                               InnerPadding.Top + OuterPadding.Top,
                               InnerPadding.Right + OuterPadding.Right,
                               InnerPadding.Bottom + OuterPadding.Bottom)
        End Get
        Set(value As Padding)
            MyBase.Padding = value
        End Set
    End Property
    ''' <summary>
    ''' Space between the frame and the rows. It does not move the frame.
    ''' </summary>
    Private iInnerPadding As New Padding(0)
    Public Property InnerPadding As Padding
        Get
            Return iInnerPadding
        End Get
        Set(value As Padding)
            iInnerPadding = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Space between the control edge and the frame. It also adds to every row's inset.
    ''' </summary>
    Private iOuterPadding As New Padding(0)
    Public Property OuterPadding As Padding
        Get
            Return iOuterPadding
        End Get
        Set(value As Padding)
            iOuterPadding = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Top regions are chained: each starts below the previous one, so changing any height moves
    ''' everything beneath it. With zero padding, the title is at Y 0 with height 20, followed by
    ''' rows at Y 25 and 45, a gauge at 70, rows at 80 and 105, a gauge at 130, the rating at 150
    ''' and the warning at 175.
    ''' </summary>
    Private ReadOnly Property rText As Rectangle
        Get
            Return New Rectangle(Padding.Left, Padding.Top, Me.Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    Public ReadOnly Property rValueCreditBefore As Rectangle
        Get
            Return New Rectangle(Padding.Left, rText.Y + rText.Height + 5, Me.Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    Public ReadOnly Property rValueDebtsNonOverdue As Rectangle
        Get
            Return New Rectangle(Padding.Left, rValueCreditBefore.Y + rValueCreditBefore.Height, Me.Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    Public ReadOnly Property rValueCreditBeforeGauge As Rectangle
        Get
            Return New Rectangle(Padding.Left, rValueDebtsNonOverdue.Y + rValueDebtsNonOverdue.Height + 5, Me.Width - Padding.Left - Padding.Right, 5)
        End Get
    End Property
    Public ReadOnly Property rValueCreditAfter As Rectangle
        Get
            Return New Rectangle(Padding.Left, rValueCreditBeforeGauge.Y + rValueCreditBeforeGauge.Height + 5, Me.Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    Public ReadOnly Property rValueDebtsOverdue As Rectangle
        Get
            Return New Rectangle(Padding.Left, rValueCreditAfter.Y + rValueCreditAfter.Height + 5, Me.Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    Public ReadOnly Property rValueCreditAfterGauge As Rectangle
        Get
            Return New Rectangle(Padding.Left, rValueDebtsOverdue.Y + rValueDebtsOverdue.Height + 5, Me.Width - Padding.Left - Padding.Right, 5)
        End Get
    End Property
    Public ReadOnly Property rValueRating As Rectangle
        Get
            Return New Rectangle(Padding.Left, rValueCreditAfterGauge.Y + rValueCreditAfterGauge.Height + 15, Me.Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    Public ReadOnly Property rValueWarning As Rectangle
        Get
            ' The warning takes whatever height is left between the rating row and the bottom
            ' block. With Height 300 and zero padding it spans Y 175 to 240, which is 65 pixels.
            ' On a short control this height can reach zero or below.
            Return New Rectangle(Padding.Left, rValueRating.Y + rValueRating.Height + 5, Me.Width - Padding.Left - Padding.Right, rValueSummaryDeliveryNotes.Y - (rValueRating.Y + rValueRating.Height + 5))
        End Get
    End Property
    ''' <summary>
    ''' The three bottom rows are chained upward from rValueSummary, so they stay anchored to the
    ''' bottom edge at any height.
    ''' </summary>
    Private ReadOnly Property rValueSummaryDeliveryNotes As Rectangle
        Get
            Return New Rectangle(Padding.Left, rValueSummaryInvoices.Y - 20, Me.Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    Private ReadOnly Property rValueSummaryInvoices As Rectangle
        Get
            Return New Rectangle(Padding.Left, rValueSummary.Y - 20, Me.Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    Public ReadOnly Property rValueSummary As Rectangle
        Get
            ' The bottom row. With Height 300 and zero padding it sits at Y 280, with invoices at
            ' 260 and delivery notes at 240.
            Return New Rectangle(Padding.Left, Me.Height - Padding.Bottom - 20, Me.Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    ''' <summary>
    ''' Draws in a fixed order. The frame and title are always drawn. Drawing then stops if there is
    ''' no customer, if a load is running or if data is missing. Otherwise come the value rows,
    ''' gauges, optional rating, warning and bottom totals.
    ''' </summary>
    Private Sub ICustomerOverview_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' The frame is inset by OuterPadding only, while the rows use the combined Padding.
        Dim r As New Rectangle(OuterPadding.Left, OuterPadding.Top, Width - OuterPadding.Left - OuterPadding.Right, Height - OuterPadding.Top - OuterPadding.Bottom)
        Using b As New SolidBrush(Me.iBackColor)
            e.Graphics.FillRectangle(b, r)
        End Using
        Using p As New Pen(Me.iBorderColor, 1)
            e.Graphics.DrawRectangle(p, r)
        End Using

        Dim fs As FontStyle = FontStyle.Regular
        Dim tf As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis

        Using f As New Drawing.Font("Calibri", 10.0F, fs, GraphicsUnit.Point)
            TextRenderer.DrawText(e.Graphics, MyBase.Text, f, rText, Color.Black, tf)
        End Using

        If IDCustomer = -1 Then Exit Sub

        If Loading = True Then
            ' The loading message is centred in all the space below the title.
            Dim r2 As New Rectangle(rText.X, rText.Y + rText.Height, rText.Width, Me.Height - rText.Y - rText.Height - Padding.Bottom)
            fs = FontStyle.Regular
            tf = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            Using f As New Drawing.Font("Calibri", 9.0F, fs, GraphicsUnit.Point)
                TextRenderer.DrawText(e.Graphics, "Loading data...", f, r2, Color.DimGray, tf)
            End Using
            Exit Sub
        End If

        ' Reached after a failed load or an Init with Nothing, and the panel keeps only its frame
        ' and title.
        If Data Is Nothing = True Then Exit Sub

        fs = FontStyle.Regular
        tf = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis

        'Credit Before Due Date
        Using i As New OverviewItemText(rValueCreditBefore)
            With i
                .Bold = True
                ' The format pattern puts literal spaces between digit groups and has no decimals,
                ' so amounts are rounded to whole units.
                .Value = Format(Data.CreditBeforeDueDate, "# ### ##0")
                .Currency = Data.Currency
                .Text = TextCreditBefore
                .Paint(e)
            End With
        End Using
        'Debts Non Overdue
        Using i As New OverviewItemText(rValueDebtsNonOverdue)
            With i
                Dim Percent As Double = 0
                ' Used share of the limit before the due date. Example: a limit of 50000 and debts
                ' of 20000 give 100 / 50000 * 20000 = 40, shown as (40%). With no positive limit,
                ' Nothing sets the Double to 0, so 0% is shown.
                If Data.CreditBeforeDueDate > 0 Then Percent = (100 / Data.CreditBeforeDueDate) * Data.DebtsTotal Else Percent = Nothing
                .Value = "(" & Format(Percent, "#0") & "%) " & Format(Data.DebtsTotal, "# ### ##0")
                .Currency = Data.Currency
                .Text = TextDebtsNonOverdue
                .Bold = False
                .Paint(e)
            End With
        End Using
        ' The gauge receives the raw amounts and works out its own share and colour.
        Using i As New OverviewItemGauge(rValueCreditBeforeGauge)
            With i
                .ValueMax = Data.CreditBeforeDueDate
                .Value = Data.DebtsTotal
                .Paint(e)
            End With
        End Using
        'Credit After Due Date
        Using i As New OverviewItemText(rValueCreditAfter)
            With i
                .Bold = True
                .Value = Format(Data.CreditAfterDueDate, "# ### ##0")
                .Currency = Data.Currency
                .Text = TextCreditAfter
                .Paint(e)
            End With
        End Using
        'Debts Overdue
        Using i As New OverviewItemText(rValueDebtsOverdue)
            With i
                Dim Percent As Double = 0
                ' Same calculation for the limit after the due date against overdue debts. A limit
                ' of 0 or less shows 0%.
                If Data.CreditAfterDueDate > 0 Then Percent = (100 / Data.CreditAfterDueDate) * Data.DebtsOverdue Else Percent = Nothing
                .Value = "(" & Format(Percent, "#0") & "%) " & Format(Data.DebtsOverdue, "# ### ##0")
                .Currency = Data.Currency
                .Text = TextDebtsOverdue
                .Bold = False
                .Paint(e)
            End With
        End Using
        Using i As New OverviewItemGauge(rValueCreditAfterGauge)
            With i
                .ValueMax = Data.CreditAfterDueDate
                .Value = Data.DebtsOverdue
                .Paint(e)
            End With
        End Using

        'Rating
        If Data.Rating.Length > 0 Then
            ' The row is skipped when the rating text is empty, leaving that area blank.
            Using i As New OverviewItemText(rValueRating)
                With i
                    .Value = Data.Rating
                    .Currency = ""
                    .Text = TextRating
                    .Bold = True
                    .Paint(e)
                End With
            End Using
        End If

        'Warning
        If Data.Overloaded = True Then
            ' Drawn only when Data.Overloaded is set. The icon is centred vertically in the
            ' warning region, 5 pixels from its left edge. The text box starts 40 pixels right of
            ' the icon and 15 below its top, and it reuses the r variable.
            Using f As New Drawing.Font("Calibri", 10.0F, fs, GraphicsUnit.Point)
                ' The Using block disposes the resource bitmap once it is drawn.
                Using IMG As Bitmap = My.Resources.Warning_32
                    Dim ImgPos As New Point(rValueWarning.X + 5, rValueWarning.Y + (rValueWarning.Height - IMG.Height) / 2)
                    e.Graphics.DrawImageUnscaled(IMG, ImgPos)

                    r = New Rectangle(ImgPos.X + 40, ImgPos.Y + 15, rValueWarning.Width - 40, 20)
                    fs = FontStyle.Regular
                    tf = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
                    TextRenderer.DrawText(e.Graphics, TextWarning, f, r, Color.Crimson, tf)

                End Using
            End Using
        End If

        'Summary
        Using i As New OverviewItemText(rValueSummaryDeliveryNotes)
            With i
                .Value = Format(Data.DebtsTotalAtDeliveryNote, "# ### ##0")
                .Currency = Data.Currency
                .Text = TextSummaryDeliveryNotes
                .Bold = False
                .Paint(e)
            End With
        End Using
        Using i As New OverviewItemText(rValueSummaryInvoices)
            With i
                .Value = Format(Data.DebtsTotalAtInvoice, "# ### ##0")
                .Currency = Data.Currency
                .Text = TextSummaryInvoices
                .Bold = False
                .Paint(e)
            End With
        End Using
        ' The bold grand total uses DebtsTotal, the same figure compared against the limit before
        ' the due date.
        Using i As New OverviewItemText(rValueSummary)
            With i
                .Value = Format(Data.DebtsTotal, "# ### ##0")
                .Currency = Data.Currency
                .Text = TextSummary
                .Bold = True
                .Paint(e)
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Row layout with a 20-pixel icon column, a right-aligned value and a 30-pixel currency
    ''' column, but no caption.
    ''' </summary>
    Public Class OverviewItemImage

        Dim Rectangle As Rectangle
        Public Sub New(r As Rectangle)
            Rectangle = r
        End Sub

        Public Property Image As Bitmap = Nothing
        Public Property Value As String = ""
        Public Property Currency As String = ""
        Public Property Bold As Boolean = False


        Friend Sub Paint(e As PaintEventArgs)

            Dim RectangleIcon As New Rectangle(Rectangle.X, Rectangle.Y, 20, Rectangle.Height)
            Dim RectangleValue As New Rectangle(Rectangle.X + RectangleIcon.Width, Rectangle.Y, Rectangle.Width - 30 - 20, Rectangle.Height)
            Dim RectangleCurrency As New Rectangle(Rectangle.X + Rectangle.Width - 30, Rectangle.Y, 30, Rectangle.Height)

            ' The Using disposes whatever bitmap Image holds after painting, so a caller must not
            ' reuse that bitmap. When Image is Nothing, nothing is drawn there.
            Using IMG As Bitmap = Image
                If IMG Is Nothing = False Then
                    e.Graphics.DrawImageUnscaled(IMG, RectangleIcon.X + (RectangleIcon.Width - IMG.Width) / 2, RectangleIcon.Y + (RectangleIcon.Height - IMG.Height) / 2)
                End If
            End Using

            Dim FS As FontStyle
            Dim tf As TextFormatFlags
            If Bold = True Then
                FS = FontStyle.Bold
            Else FS = FontStyle.Regular
            End If
            Using f As New Drawing.Font("Calibri", 10.0F, FS, GraphicsUnit.Point)
                tf = TextFormatFlags.Right Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
                TextRenderer.DrawText(e.Graphics, Value, f, RectangleValue, Color.Black, tf)
            End Using

            FS = FontStyle.Regular
            tf = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            Using f As New Drawing.Font("Calibri", 8.0F, FS, GraphicsUnit.Point)
                TextRenderer.DrawText(e.Graphics, Currency, f, RectangleCurrency, Color.DimGray, tf)
            End Using
        End Sub
    End Class
    ''' <summary>
    ''' A caption-and-value row with three parts. The caption sits on the left at 8 pt. The value is
    ''' right-aligned at 10 pt, optionally bold. The currency sits in a 25-pixel column on the
    ''' right. Paint creates one instance per row inside a Using block.
    ''' </summary>
    Public Class OverviewItemText : Implements IDisposable

        Dim Rectangle As Rectangle
        Public Sub New(r As Rectangle)
            Rectangle = r
        End Sub

        Public Property Text As String = ""
        Public Property Value As String = ""
        Public Property Currency As String = ""
        Public Property Bold As Boolean = False


        Friend Sub Paint(e As PaintEventArgs)

            Dim RectangleIcon As New Rectangle(Rectangle.X, Rectangle.Y, 20, Rectangle.Height)
            Dim FSTitle As FontStyle = FontStyle.Regular
            Dim tf As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            Using f As New Drawing.Font("Calibri", 8.0F, FSTitle, GraphicsUnit.Point)
                ' The caption column is the measured text width plus 4, capped at half the row.
                ' Example: a 200-pixel row with a caption measuring 60 gets a 64-pixel column,
                ' leaving 200 - 25 - 64 = 111 pixels for the value. A caption measuring 150 is
                ' capped at 100 and cut with an ellipsis.
                Dim w As Integer = TextRenderer.MeasureText(Me.Text, f).Width + 4
                If w > Rectangle.Width / 2 Then w = CInt(Rectangle.Width / 2)
                RectangleIcon = New Rectangle(Rectangle.X, Rectangle.Y, w, Rectangle.Height)
                TextRenderer.DrawText(e.Graphics, Me.Text, f, RectangleIcon, Color.Black, tf)
            End Using

            Dim RectangleValue As New Rectangle(Rectangle.X + RectangleIcon.Width, Rectangle.Y, Rectangle.Width - 25 - RectangleIcon.Width, Rectangle.Height)
            Dim RectangleCurrency As New Rectangle(Rectangle.X + Rectangle.Width - 25, Rectangle.Y, 25, Rectangle.Height)

            Dim FS As FontStyle
            If Bold = True Then
                FS = FontStyle.Bold
            Else FS = FontStyle.Regular
            End If
            Using f As New Drawing.Font("Calibri", 10.0F, FS, GraphicsUnit.Point)
                tf = TextFormatFlags.Right Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
                TextRenderer.DrawText(e.Graphics, Value, f, RectangleValue, Color.Black, tf)
            End Using

            FS = FontStyle.Regular
            tf = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            Using f As New Drawing.Font("Calibri", 8.0F, FS, GraphicsUnit.Point)
                TextRenderer.DrawText(e.Graphics, Currency, f, RectangleCurrency, Color.DimGray, tf)
            End Using
        End Sub

        Private disposedValue As Boolean
        ''' <summary>
        ''' Holds nothing unmanaged; disposing only clears the fields. The flag makes a second call
        ''' do nothing further.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If

                Rectangle = Nothing
                Text = ""
                Value = ""
                Currency = ""
            End If
            Me.disposedValue = True
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

    End Class
    ''' <summary>
    ''' Thin usage bar: a grey track, then a coloured fill whose width follows Value as a share of
    ''' ValueMax.
    ''' </summary>
    Public Class OverviewItemGauge : Implements IDisposable
        Dim Rectangle As Rectangle
        Public Sub New(r As Rectangle)
            Rectangle = r
        End Sub

        Public Property Value As Double = 0
        Public Property ValueMax As Double = 0
        Friend Sub Paint(e As PaintEventArgs)

            ' The track is one pixel shorter than the region, while the fill below uses the full
            ' height.
            Dim r As New Rectangle(Rectangle.X, Rectangle.Y, Rectangle.Width, Rectangle.Height - 1)
            Using b As New SolidBrush(Color.FromArgb(200, 200, 200))
                e.Graphics.FillRectangle(b, r)
            End Using
            Using p As New Pen(Color.FromArgb(200, 200, 200))
                e.Graphics.DrawRectangle(p, r)
            End Using

            Dim cValue As Color = Color.FromArgb(200, 200, 200)
            Dim r2 As Rectangle = r
            Dim Percent As Integer = 0
            ' Converting to Integer rounds the share. Example: ValueMax 50000 and Value 20000 give
            ' 40, so a 200-pixel track gets an 80-pixel fill. A ValueMax of 0 or less leaves the
            ' share at 0.
            If ValueMax > 0 Then Percent = (100 / ValueMax) * Value
            ' Shares above 100 are drawn at full width instead of running past the end of the
            ' track.
            If Percent <= 100 Then
                r2 = New Rectangle(Rectangle.X, Rectangle.Y, (Rectangle.Width / 100) * Percent, Rectangle.Height)
            Else
                r2 = New Rectangle(Rectangle.X, Rectangle.Y, Rectangle.Width, Rectangle.Height)
            End If
            ' The fill is crimson once Value exceeds ValueMax. Otherwise it is orange above 75
            ' percent and sea green at 75 or below.
            If Value > ValueMax Then
                cValue = Color.Crimson
                Percent = 100
            Else
                If Percent > 75 Then cValue = Color.Orange Else cValue = Color.SeaGreen
            End If
            Using b As New SolidBrush(cValue)
                e.Graphics.FillRectangle(b, r2)
            End Using

        End Sub

        Private disposedValue As Boolean
        ''' <summary>
        ''' Like OverviewItemText, disposing only resets the region, since nothing unmanaged is
        ''' held.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If

                Rectangle = Nothing
            End If
            Me.disposedValue = True
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub
    End Class

#End Region

End Class
