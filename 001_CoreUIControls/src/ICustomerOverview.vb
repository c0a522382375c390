' Draws a customer summary panel with a title, the current value, a horizontal bar chart of
' turnover entries, rows for high, average, low and total values, and an optional bonus-points
' row. Data arrives either directly through Init, or through InitAsync, which runs a
' BackgroundWorker that raises GetData so the host can fill an ICustomerOverviewData; the
' completion handler stores the result and repaints. The paint handler places rows with the r*
' rectangle properties, which stack the value rows up from the bottom edge and give the chart
' whatever height is left, and hands each row to a short-lived OverviewItem or OverviewChart.
' Caption texts also take part in the ITranslatable scheme: their first values are recorded, then
' swapped through LoadObject, SaveObject or a Ctrl+click translator dialog.
Imports System.ComponentModel
Imports Core.UI.Controls.TSaver

Public Class ICustomerOverview
    Inherits Control
    Implements ITranslatable

#Region " Translator - ITranslatable "

    ''' <summary>
    ''' When False, Translate does nothing, originals are not recorded, and a Ctrl+click only shows
    ''' a message box.
    ''' </summary>
    Public Property AutoTranslate As Boolean = True

    ''' <summary>
    ''' Set by the first Translate call; from then on Me_TextChanged stops recording originals, so
    ''' later translated texts never overwrite them.
    ''' </summary>
    Private Property Translated As Boolean = False
    ''' <summary>
    ''' Original caption texts, one per translatable property; an empty string means not yet
    ''' recorded, which is why the empty checks in Translate and Me_TextChanged guard every use.
    ''' </summary>
    Private Property OriginValueText As String = ""
    Private Property OriginValueTextCurrent As String = ""
    Private Property OriginValueTextMaximum As String = ""
    Private Property OriginValueTextAverage As String = ""
    Private Property OriginValueTextMinimum As String = ""
    Private Property OriginValueTextTotal As String = ""
    Private Property OriginValueTextBonusPoints As String = ""

    ''' <summary>
    ''' Sets Translated before anything else so that text changes made here are not recorded as
    ''' originals.
    ''' </summary>
    Public Shadows Sub Translate() Implements ITranslatable.Translate
        Translated = True
        If Not DesignMode And AutoTranslate Then
            ' In the base language the recorded originals are put back, skipping any that were
            ' never recorded, so switching back after a translation restores the captions.
            If BasicLanguage = ActiveLanguage Then
                If OriginValueText.Length > 0 Then Me.Text = OriginValueText
                If OriginValueTextCurrent.Length > 0 Then Me.TextCurrent = OriginValueTextCurrent
                If OriginValueTextMaximum.Length > 0 Then Me.TextMaximum = OriginValueTextMaximum
                If OriginValueTextAverage.Length > 0 Then Me.TextAverage = OriginValueTextAverage
                If OriginValueTextMinimum.Length > 0 Then Me.TextMinimum = OriginValueTextMinimum
                If OriginValueTextTotal.Length > 0 Then Me.TextTotal = OriginValueTextTotal
                If OriginValueTextBonusPoints.Length > 0 Then Me.TextBonusPoints = OriginValueTextBonusPoints
            Else
                Dim fo As Control
                ' The four display modes replace each caption with what LoadObject returns for its
                ' key, passing the current text along; _WriteUntranslated instead hands each
                ' current text to SaveObject under the same key. Any other mode leaves the
                ' captions untouched.
                Select Case EnableTranslationMode
                    Case TranslatorMode._Translate, TranslatorMode._ShowUntranslated, TranslatorMode._ShowTranslated, TranslatorMode._TranslateOnDemand
                        fo = Me : Me.Text = LoadObject(fo, "Text", Me.Text)
                        fo = Me : Me.TextCurrent = LoadObject(fo, "TextCurrent", Me.TextCurrent)
                        fo = Me : Me.TextMaximum = LoadObject(fo, "TextMaximum", Me.TextMaximum)
                        fo = Me : Me.TextAverage = LoadObject(fo, "TextAverage", Me.TextAverage)
                        fo = Me : Me.TextMinimum = LoadObject(fo, "TextMinimum", Me.TextMinimum)
                        fo = Me : Me.TextTotal = LoadObject(fo, "TextTotal", Me.TextTotal)
                        fo = Me : Me.TextBonusPoints = LoadObject(fo, "TextBonusPoints", Me.TextBonusPoints)
                    Case TranslatorMode._WriteUntranslated
                        fo = Me : SaveObject(fo, "Text", Me.Text)
                        fo = Me : SaveObject(fo, "TextCurrent", Me.TextCurrent)
                        fo = Me : SaveObject(fo, "TextMaximum", Me.TextMaximum)
                        fo = Me : SaveObject(fo, "TextAverage", Me.TextAverage)
                        fo = Me : SaveObject(fo, "TextMinimum", Me.TextMinimum)
                        fo = Me : SaveObject(fo, "TextTotal", Me.TextTotal)
                        fo = Me : SaveObject(fo, "TextBonusPoints", Me.TextBonusPoints)
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs only on changes to Text, but records every caption at once; the value-row captions have
    ''' non-empty defaults, so they are usually captured on the first Text change, before Translate
    ''' runs.
    ''' </summary>
    Private Sub Me_TextChanged() Handles Me.TextChanged
        If Not DesignMode And AutoTranslate And Not Translated Then
            ' Only the first non-empty value is kept; later changes leave an already recorded
            ' original alone.
            If OriginValueText.Length = 0 And Me.Text.Length > 0 Then OriginValueText = Me.Text
            If OriginValueTextCurrent.Length = 0 And Me.TextCurrent.Length > 0 Then OriginValueTextCurrent = Me.TextCurrent
            If OriginValueTextMaximum.Length = 0 And Me.TextMaximum.Length > 0 Then OriginValueTextMaximum = Me.TextMaximum
            If OriginValueTextAverage.Length = 0 And Me.TextAverage.Length > 0 Then OriginValueTextAverage = Me.TextAverage
            If OriginValueTextMinimum.Length = 0 And Me.TextMinimum.Length > 0 Then OriginValueTextMinimum = Me.TextMinimum
            If OriginValueTextTotal.Length = 0 And Me.TextTotal.Length > 0 Then OriginValueTextTotal = Me.TextTotal
            If OriginValueTextBonusPoints.Length = 0 And Me.TextBonusPoints.Length > 0 Then OriginValueTextBonusPoints = Me.TextBonusPoints
        End If
    End Sub
    ''' <summary>
    ''' Ctrl+left click in on-demand mode opens a translator dialog for the row under the cursor.
    ''' ModifierKeys must equal Keys.Control exactly, so Ctrl+Shift does not match.
    ''' </summary>
    Private Sub ILabel_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If EnableTranslationMode = TranslatorMode._TranslateOnDemand Then
            If AutoTranslate Then
                If e.Button = Windows.Forms.MouseButtons.Left And ModifierKeys = Keys.Control Then
                    Dim fo As Control
                    ' Each row is hit-tested on its own, so a point inside two rectangles opens
                    ' one dialog after the other.
                    If rText.Contains(e.Location) Then
                        Using frm As New frmTranslator(Me, "Text", OriginValueText)
                            ' After OK, the caption is reloaded for the active language, with the
                            ' recorded original as the fallback text.
                            If frm.ShowDialog = DialogResult.OK Then fo = Me : Me.Text = LoadObjectOnDemand(fo, "text", OriginValueText, ActiveLanguage, True)
                        End Using
                    End If
                    If rValueCurrent.Contains(e.Location) Then
                        Using frm As New frmTranslator(Me, "TextCurrent", Me.OriginValueTextCurrent)
                            If frm.ShowDialog = DialogResult.OK Then fo = Me : Me.TextCurrent = LoadObjectOnDemand(fo, "TextCurrent", OriginValueTextCurrent, ActiveLanguage, True)
                        End Using
                    End If
                    If rValueHigh.Contains(e.Location) Then
                        Using frm As New frmTranslator(Me, "TextMaximum", Me.OriginValueTextMaximum)
                            If frm.ShowDialog = DialogResult.OK Then fo = Me : Me.TextMaximum = LoadObjectOnDemand(fo, "TextMaximum", OriginValueTextMaximum, ActiveLanguage, True)
                        End Using
                    End If
                    If rValueAverage.Contains(e.Location) Then
                        Using frm As New frmTranslator(Me, "TextAverage", Me.OriginValueTextAverage)
                            If frm.ShowDialog = DialogResult.OK Then fo = Me : Me.TextAverage = LoadObjectOnDemand(fo, "TextAverage", OriginValueTextAverage, ActiveLanguage, True)
                        End Using
                    End If
                    If rValueLow.Contains(e.Location) Then
                        Using frm As New frmTranslator(Me, "TextMinimum", Me.OriginValueTextMinimum)
                            If frm.ShowDialog = DialogResult.OK Then fo = Me : Me.TextMinimum = LoadObjectOnDemand(fo, "TextMinimum", OriginValueTextMinimum, ActiveLanguage, True)
                        End Using
                    End If
                    If rValueSummary.Contains(e.Location) Then
                        Using frm As New frmTranslator(Me, "TextTotal", Me.OriginValueTextTotal)
                            If frm.ShowDialog = DialogResult.OK Then fo = Me : Me.TextTotal = LoadObjectOnDemand(fo, "TextTotal", OriginValueTextTotal, ActiveLanguage, True)
                        End Using
                    End If
                    If rValueBonusProgram.Contains(e.Location) Then
                        Using frm As New frmTranslator(Me, "TextBonusPoints", Me.OriginValueTextBonusPoints)
                            If frm.ShowDialog = DialogResult.OK Then fo = Me : Me.TextBonusPoints = LoadObjectOnDemand(fo, "TextBonusPoints", OriginValueTextBonusPoints, ActiveLanguage, True)
                        End Using
                    End If
                End If
            Else
                ' With AutoTranslate off, originals are never recorded, so the dialog would have
                ' nothing to work with; the user gets a message instead.
                If e.Button = Windows.Forms.MouseButtons.Left And ModifierKeys = Keys.Control Then
                    MsgBox("Dynamic control. Can't be translated outside a code.")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' In on-demand mode the control is forced enabled on every layout pass, because a disabled
    ''' control receives no mouse events and the Ctrl+click handler would never run.
    ''' </summary>
    Private Sub Me_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If EnableTranslationMode = TranslatorMode._TranslateOnDemand Then
            Me.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The worker is created together with the control, so it is released together with it.
    ''' </summary>
    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        BG.Dispose()
    End Sub

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Data shown by the paint handler; Nothing after a failed background load, which makes
    ''' painting stop after the title.
    ''' </summary>
    Private Data As New ICustomerOverviewData
    ''' <summary>
    ''' -1 means no customer has been assigned yet; the paint handler then draws only the frame and
    ''' title.
    ''' </summary>
    Private IDCustomer As Integer = -1
    ''' <summary>
    ''' While True, the paint handler draws a loading message in place of the values.
    ''' </summary>
    Private Loading As Boolean = False
    ''' <summary>
    ''' ID the running or last started background load was started for; compared with IDCustomer on
    ''' completion to detect a newer request.
    ''' </summary>
    Private LoadIDCustomer As Integer = -1

    ''' <summary>
    ''' User painting with optimized double buffering and all painting in WM_PAINT keeps redraws
    ''' flicker-free; transparent back color support lets BackColorContainer be transparent.
    ''' </summary>
    Public Sub New()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    ''' <summary>
    ''' Synchronous alternative to InitAsync for callers that already hold the data; it does not
    ''' touch the background worker.
    ''' </summary>
    Public Sub Init(ByVal IDCustomer As Integer, ByVal Data As ICustomerOverviewData)
        Loading = True
        Invalidate()
        Me.IDCustomer = IDCustomer
        Me.Data = Data
        Loading = False
        Invalidate()
    End Sub

    ''' <summary>
    ''' Raised on the worker thread from BG_DoWork, so handlers must not touch UI controls. Handlers
    ''' fill the passed object or replace it through ByRef.
    ''' </summary>
    Public Event GetData(ByVal IDCustomer As Integer, ByRef Data As ICustomerOverviewData)

    Private WithEvents BG As New BackgroundWorker

    ''' <summary>
    ''' Starts from an empty data object, so with no GetData handler the result is an empty object,
    ''' not Nothing.
    ''' </summary>
    Private Sub BG_DoWork(sender As Object, e As DoWorkEventArgs) Handles BG.DoWork
        Dim Data As New ICustomerOverviewData
        RaiseEvent GetData(CInt(e.Argument), Data)
        e.Result = Data
    End Sub

    Private Sub BG_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BG.RunWorkerCompleted
        ' A newer InitAsync call arrived during the load; the finished result is thrown away and
        ' the worker restarts for the latest ID. Example: InitAsync(5) then InitAsync(7) while
        ' busy; on completion 5 differs from 7, so 7 is loaded and Loading stays True.
        If LoadIDCustomer <> IDCustomer Then
            LoadIDCustomer = IDCustomer
            BG.RunWorkerAsync(IDCustomer)
            Exit Sub
        End If
        ' Result is read only when Error is Nothing, because RunWorkerCompletedEventArgs.Result
        ' throws after a failed DoWork.
        If e.Error Is Nothing Then Data = e.Result Else Data = Nothing
        Loading = False
        Invalidate()
    End Sub

    ''' <summary>
    ''' A call made while a load is running starts no new load at once. When the running load
    ''' completes, the newest IDCustomer is loaded in its place.
    ''' </summary>
    Public Sub InitAsync(ByVal IDCustomer As Integer)
        ' The loading message is requested at once, before the worker starts.
        Loading = True
        Invalidate()
        Me.IDCustomer = IDCustomer
        ' When busy, only IDCustomer is updated; BG_RunWorkerCompleted notices the change and
        ' starts the next load.
        If Not BG.IsBusy Then
            LoadIDCustomer = IDCustomer
            BG.RunWorkerAsync(IDCustomer)
        End If
    End Sub

#End Region

#Region " Get / Set "

    ''' <summary>
    ''' Shadowed so that a new title also repaints, since the title is drawn by the paint handler,
    ''' not by the base control.
    ''' </summary>
    Public Shadows Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Caption defaults for the value rows; they take part in recording, loading and saving under
    ''' their property names.
    ''' </summary>
    Private Property TextCurrent As String = "Aktuálně"
    Private Property TextMaximum As String = "Maximum"
    Private Property TextAverage As String = "Průměrně"
    Private Property TextMinimum As String = "Minimum"
    Private Property TextTotal As String = "Celkem"
    Private Property TextBonusPoints As String = "Bonusové body"

    ''' <summary>
    ''' Fill color of the drawn box; the base BackColor stays separate and is exposed as
    ''' BackColorContainer.
    ''' </summary>
    Private iBackColor As Color = Color.FromArgb(230, 230, 230)
    ''' <summary>
    ''' Maps to the base BackColor, which shows only in the OuterPadding band around the drawn box.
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
    Public Shadows Property BackColor As Color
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

    Private iInnerPadding As New Padding(0)
    Private iOuterPadding As New Padding(0)
    ''' <summary>
    ''' Hidden from designer and serialization because the getter is computed from InnerPadding and
    ''' OuterPadding.
    ''' </summary>
    <ComponentModel.Browsable(False)>
    <ComponentModel.EditorBrowsable(EditorBrowsableState.Never)>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Padding As Padding
        Get
            ' Sum of both paddings; every row rectangle uses it. Example: InnerPadding 2 and
            ' OuterPadding 3 on each side put content 5 pixels in from each edge.
            Return New Padding(Me.InnerPadding.Left + Me.OuterPadding.Left, Me.InnerPadding.Top + Me.OuterPadding.Top, Me.InnerPadding.Right + Me.OuterPadding.Right, Me.InnerPadding.Bottom + Me.OuterPadding.Bottom)
        End Get
        Set(value As Padding)
            MyBase.Padding = value
        End Set
    End Property
    ''' <summary>
    ''' Space between the drawn border and the rows; adds to OuterPadding for content placement.
    ''' </summary>
    Public Property InnerPadding As Padding
        Get
            Return iInnerPadding
        End Get
        Set(ByVal value As Padding)
            iInnerPadding = value
            Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Space outside the drawn box; the background fill and border start here.
    ''' </summary>
    Public Property OuterPadding As Padding
        Get
            Return iOuterPadding
        End Get
        Set(ByVal value As Padding)
            iOuterPadding = value
            Invalidate()
        End Set
    End Property

#End Region

#Region " Internal properties "

    ''' <summary>
    ''' 20-pixel title row at the top of the padded area.
    ''' </summary>
    Private ReadOnly Property rText As Rectangle
        Get
            Return New Rectangle(Padding.Left, Padding.Top, Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    ''' <summary>
    ''' Current-value row, 5 pixels under the title.
    ''' </summary>
    Private ReadOnly Property rValueCurrent As Rectangle
        Get
            Return New Rectangle(rText.X, rText.Y + rText.Height + 5, Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    Private ReadOnly Property rChartData As Rectangle
        Get
            ' Chart fills the gap between the current-value row and the high row, leaving 5 pixels
            ' above and below. Example: Height 300, zero padding, bonus shown: current Y 25, chart
            ' Y 50, high Y 196, chart height 196 - 45 - 10 = 141.
            Return New Rectangle(rValueCurrent.X, rValueCurrent.Y + rValueCurrent.Height + 5, Width - Padding.Left - Padding.Right, Me.rValueHigh.Y - (rValueCurrent.Y + rText.Height) - 10)
        End Get
    End Property
    Private ReadOnly Property rValueHigh As Rectangle
        Get
            ' High, average and low rows are each placed 20 pixels above the next row down, so the
            ' stack is built from the bottom up.
            Return New Rectangle(Padding.Left, rValueAverage.Y - 20, Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    Private ReadOnly Property rValueAverage As Rectangle
        Get
            Return New Rectangle(Padding.Left, rValueLow.Y - 20, Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    Private ReadOnly Property rValueLow As Rectangle
        Get
            Return New Rectangle(Padding.Left, rValueSummary.Y - 20, Width - Padding.Left - Padding.Right, 20)
        End Get
    End Property
    Public ReadOnly Property rValueSummary As Rectangle
        Get
            ' Without data or bonus program the total row sits on the bottom edge; otherwise it
            ' sits directly above the bonus row.
            If Data Is Nothing OrElse Not Data.BonusProgramEnabled Then
                Return New Rectangle(Padding.Left, Height - Padding.Bottom - 20, Width - Padding.Left - Padding.Right, 20)
            Else
                Return New Rectangle(Padding.Left, rValueBonusProgram.Y - 20, Width - Padding.Left - Padding.Right, 20)
            End If
        End Get
    End Property
    Public ReadOnly Property rValueBonusProgram As Rectangle
        Get
            ' Bonus row is always measured from the bottom and is 24 high, 4 more than the other
            ' rows, to leave room for its separator line.
            Return New Rectangle(Padding.Left, Height - Padding.Bottom - 24, Width - Padding.Left - Padding.Right, 24)
        End Get
    End Property

#End Region

#Region " OnPaint "

    Private Sub ICustomerOverview_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        ' Box inside OuterPadding only; rows are further inset by InnerPadding through the Padding
        ' property.
        Dim rGeneral As New Rectangle(OuterPadding.Left, OuterPadding.Top, Width - OuterPadding.Left - OuterPadding.Right, Height - OuterPadding.Top - OuterPadding.Bottom)

        Using bBack As New SolidBrush(iBackColor)
            e.Graphics.FillRectangle(bBack, rGeneral)
        End Using

        Using pBorder As New Pen(iBorderColor, 1)
            e.Graphics.DrawRectangle(pBorder, rGeneral)
        End Using

        Dim Style As FontStyle = FontStyle.Regular
        Dim Format As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis

        Using fText As New Font("Calibri", 10, Style, GraphicsUnit.Point)
            TextRenderer.DrawText(e.Graphics, Me.Text, fText, rText, Color.Black, Format)
        End Using

        ' Frame and title are drawn even before any customer is assigned.
        If IDCustomer = -1 Then Exit Sub

        If Loading Then
            ' Message area spans from the title bottom to the bottom padding, centered.
            Dim rNew As New Rectangle(rText.X, rText.Y + rText.Height, rText.Width, Height - rText.Y - rText.Height - Padding.Bottom)
            Style = FontStyle.Regular
            Format = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            Using fText As New Font("Calibri", 9, Style, GraphicsUnit.Point)
                TextRenderer.DrawText(e.Graphics, "Loading data...", fText, rNew, Color.DimGray, Format)
            End Using
            Exit Sub
        End If
        ' A failed load leaves Data as Nothing; nothing below the title is drawn then.
        If Data Is Nothing Then
            Exit Sub
        End If

        Style = FontStyle.Regular
        Format = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis

        Using itemCurrent As New OverviewItem(rValueCurrent)
            With itemCurrent
                .Bold = True
                ' Custom format groups digits in threes with literal spaces and drops fractions,
                ' so 1234567.4 shows as 1 234 567.
                .Value = Strings.Format(Data.CurrentValue, "# ### ##0")
                .Currency = Data.Currency
                .Image = My.Resources.process_green_16
                .Paint(e)
            End With
        End Using

        ' Chart is drawn between the current row and the high row using the same Data object.
        Using chartData As New OverviewChart(rChartData, Data)
            With chartData
                .Paint(e)
            End With
        End Using

        Using itemHigh As New OverviewItem(rValueHigh)
            With itemHigh
                .Value = Strings.Format(Data.ValueHigh, "# ### ##0")
                .Currency = Data.Currency
                .Image = My.Resources.menu_sbalit
                .Paint(e)
            End With
        End Using

        Using itemAverage As New OverviewItem(rValueAverage)
            With itemAverage
                .Value = Strings.Format(Data.ValueAverage, "# ### ##0")
                .Currency = Data.Currency
                .Image = My.Resources.phi_16_blue
                .Paint(e)
            End With
        End Using

        Using itemLow As New OverviewItem(rValueLow)
            With itemLow
                .Value = Strings.Format(Data.ValueLow, "# ### ##0")
                .Currency = Data.Currency
                .Image = My.Resources.menu_rozbalit
                .Paint(e)
            End With
        End Using

        Using itemSummary As New OverviewItem(rValueSummary)
            With itemSummary
                .Value = Strings.Format(Data.ValueSummary, "# ### ##0")
                .Currency = Data.Currency
                .Image = My.Resources.sigma_16_blue
                .Bold = True
                .Paint(e)
            End With
        End Using

        ' Bonus row appears only when the data enables it, matching the rValueSummary layout
        ' choice.
        If Data.BonusProgramEnabled Then

            Using itemBonusProgram As New OverviewItem(rValueBonusProgram)
                With itemBonusProgram
                    ' Points are formatted with no grouping and at least one digit.
                    .Value = Strings.Format(Data.BonusProgramAvailablePoints, "#0")
                    .Currency = "pt."
                    .Image = My.Resources.price_16
                    .Bold = False
                    .Separator = True
                    .Paint(e)
                End With
            End Using

        End If


    End Sub

#End Region

#Region " ICustomerOverviewItem "

    ''' <summary>
    ''' Single value row: icon at the left, right-aligned value in the middle and a small gray unit
    ''' text on the right; built, painted and disposed within one paint pass.
    ''' </summary>
    Public Class OverviewItem
        Implements IDisposable

        ''' <summary>
        ''' The row rectangle is fixed at construction; properties are set before Paint.
        ''' </summary>
        Public Sub New(r As Rectangle)
            Rectangle = r
        End Sub

        Private Rectangle As Rectangle

        Public Property Image As Bitmap = Nothing
        Public Property Value As String = ""
        Public Property Currency As String = ""
        Public Property Bold As Boolean = False
        Public Property Separator As Boolean = False

        ''' <summary>
        ''' Vykresleni grafiky
        ''' </summary>
        ''' <param name="e">Objekt pro kresleni</param>
        Friend Sub Paint(e As PaintEventArgs)

            ' Column layout: 20-pixel icon column, 25-pixel unit column at the right edge, value
            ' in between. Example: width 200 gives value width 155 and the unit column at X + 175.
            Dim rImage As New Rectangle(Rectangle.X, Rectangle.Y, 20, Rectangle.Height)
            Dim rValue As New Rectangle(Rectangle.X + rImage.Width, Rectangle.Y, Rectangle.Width - 25 - 20, Rectangle.Height)
            Dim rCurrency As New Rectangle(Rectangle.X + Rectangle.Width - 25, Rectangle.Y, 25, Rectangle.Height)

            ' The Using block disposes the bitmap after drawing, so the item owns the bitmap given
            ' to Image.
            Using bmp As Bitmap = Image
                ' Icon centered in its column: a 16-pixel bitmap in a 20-pixel column is offset by
                ' 2.
                e.Graphics.DrawImageUnscaled(bmp, rImage.X + (rImage.Width - bmp.Width) / 2, rImage.Y + (rImage.Height - bmp.Height) / 2)
            End Using

            Dim Style As FontStyle = FontStyle.Regular
            Dim Format As TextFormatFlags
            If Me.Bold Then
                Style = FontStyle.Bold
            Else
                Style = FontStyle.Regular
            End If

            Using fValue As New Font("Calibri", 10, Style, GraphicsUnit.Point)
                Format = TextFormatFlags.Right Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
                TextRenderer.DrawText(e.Graphics, Me.Value, fValue, rValue, Color.Black, Format)
            End Using

            ' Separator line runs across the top edge of the row's rectangle.
            If Me.Separator Then
                Using pLine As New Pen(Color.FromArgb(200, 200, 200))
                    e.Graphics.DrawLine(pLine, Rectangle.X, Rectangle.Y, Rectangle.X + Rectangle.Width, Rectangle.Y)
                End Using
            End If

            Style = FontStyle.Regular
            Format = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
            Using fCurrency As New Font("Calibri", 8, Style, GraphicsUnit.Point)
                TextRenderer.DrawText(e.Graphics, Me.Currency, fCurrency, rCurrency, Color.DimGray, Format)
            End Using

        End Sub

#Region " IDisposable (Dispose Pattern) "

        ''' <summary>
        ''' Guards against running the cleanup twice.
        ''' </summary>
        Private disposedValue As Boolean

        ''' <summary>
        ''' Dispose
        ''' </summary>
        ''' <param name="disposing">Prostredek</param>
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Cleanup disposes the image and clears the fields whether or not called from
            ' Dispose().
            If Not disposedValue Then
                If disposing Then
                End If
                If Image IsNot Nothing Then Image.Dispose()
                Rectangle = Nothing
                Value = ""
                Currency = ""
            End If
            disposedValue = True
        End Sub

        ''' <summary>
        ''' Dispose
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

#End Region

    End Class

#End Region

#Region " ICustomerOverviewChart "

    ''' <summary>
    ''' Horizontal bar chart with one bar per Turnover entry, scaled so that ValueHigh spans the
    ''' full width; each bar ends in a marker colored by comparison with ValueAverage.
    ''' </summary>
    Public Class OverviewChart
        Implements IDisposable

        Public Sub New(r As Rectangle, ByVal Data As ICustomerOverviewData)
            Rectangle = r
            Me.Data = Data
        End Sub

        Private Rectangle As Rectangle
        ''' <summary>
        ''' Held by reference only; Dispose clears the reference.
        ''' </summary>
        Private Data As ICustomerOverviewData = Nothing

        Public Property ChartBackColor As Color = Color.FromArgb(220, 220, 220)
        Public Property ChartBorderColor As Color = Color.FromArgb(215, 215, 215)
        ''' <summary>
        ''' Not used by Paint; the axis pen is created and released without drawing.
        ''' </summary>
        Public Property ChartAverageAxeColor As Color = Color.FromArgb(210, 210, 210)
        Public Property ChartGridColor As Color = Color.FromArgb(215, 215, 215)
        Public Property ChartGaugeColor As Color = Color.FromArgb(240, 240, 240)
        Public Property ChartGaugeBorderColor As Color = Color.FromArgb(230, 230, 230)
        ''' <summary>
        ''' Marker color for entries at or above ValueAverage; ChartGaugePeakNegative marks those
        ''' below.
        ''' </summary>
        Public Property ChartGaugePeakPositive As Color = Color.FromArgb(14, 212, 41)
        Public Property ChartGaugePeakNegative As Color = Color.Crimson

        ''' <summary>
        ''' Vykresleni grafiky
        ''' </summary>
        ''' <param name="e">Objekt pro kresleni</param>
        Friend Sub Paint(e As PaintEventArgs)

            If Data.Turnover.Count > 0 Then

                ' VB division gives a fraction that is rounded when stored as Integer. Example:
                ' height 141 with 10 entries gives 14.1, so steps of 14 and a back area 140 high.
                Dim Step_Height As Integer = Rectangle.Height / Data.Turnover.Count
                ' Back area height is step times count, so it can differ slightly from the chart
                ' rectangle after rounding.
                Dim rBack As New Rectangle(Rectangle.X, Rectangle.Y, Rectangle.Width, Step_Height * Data.Turnover.Count)

                Using bBack As New SolidBrush(Me.ChartBackColor)
                    e.Graphics.FillRectangle(bBack, rBack)
                End Using

                Using pAxis As New Pen(ChartAverageAxeColor, 1)
                End Using

                ' Entries are read in the order of Turnover.Keys.
                For i As Integer = 0 To Data.Turnover.Count - 1
                    Dim val As Double = Data.Turnover(Data.Turnover.Keys(i))
                    Dim percent As Double = 0
                    ' With ValueHigh zero or negative, percent stays 0 and every bar is empty.
                    If Data.ValueHigh > 0 Then percent = (100 / Data.ValueHigh) * val
                    ' 4 pixels are taken off for the end marker. Example: width 200, ValueHigh
                    ' 1000, value 500 gives 50% and a bar 96 wide, clamped to 0 for small or
                    ' negative values.
                    Dim bar_width As Integer = Rectangle.Width * (percent / 100) - 4
                    If bar_width < 0 Then bar_width = 0

                    Dim rBar As New Rectangle(Rectangle.X, Rectangle.Y + Step_Height * i + 1, Rectangle.Width, Step_Height)
                    ' Gauge is one pixel wider than bar_width; the 3-pixel marker starts right
                    ' after it.
                    Dim rValueGauge As New Rectangle(Rectangle.X, Rectangle.Y + Step_Height * i + 1, bar_width + 1, Step_Height)
                    Dim rPeakGauge As New Rectangle(Rectangle.X + bar_width + 1, rValueGauge.Y, 3, Step_Height)

                    Using bBack As New SolidBrush(ChartGaugeColor)
                        e.Graphics.FillRectangle(bBack, rValueGauge)
                    End Using

                    ' Entries equal to the average count as positive.
                    If val >= Data.ValueAverage Then
                        Using bPeakPositive As New SolidBrush(ChartGaugePeakPositive)
                            e.Graphics.FillRectangle(bPeakPositive, rPeakGauge)
                        End Using
                    Else
                        Using bPeakNegative As New SolidBrush(ChartGaugePeakNegative)
                            e.Graphics.FillRectangle(bPeakNegative, rPeakGauge)
                        End Using
                    End If

                    Using pGauge As New Pen(ChartGaugeBorderColor)
                        ' Bottom line under the filled part of the bar.
                        e.Graphics.DrawLine(pGauge, rBar.X, rBar.Y + rBar.Height - 1, rBar.X + bar_width, rBar.Y + rBar.Height - 1)
                    End Using

                    Using pGrid As New Pen(ChartGridColor)
                        ' Grid line from 4 pixels past the bar end to the right edge, leaving a
                        ' gap after the marker.
                        e.Graphics.DrawLine(pGrid, rBar.X + bar_width + 4, rBar.Y + rBar.Height - 1, rBar.X + rBar.Width, rBar.Y + rBar.Height - 1)
                    End Using

                Next

                Using pBorder As New Pen(ChartBorderColor)
                    e.Graphics.DrawRectangle(pBorder, rBack)
                End Using

            Else

                ' Without entries only the empty background and border are drawn over the whole
                ' chart rectangle.
                Using bBack As New SolidBrush(Me.ChartBackColor)
                    e.Graphics.FillRectangle(bBack, Rectangle)
                End Using

                Using pBorder As New Pen(Me.ChartBorderColor)
                    e.Graphics.DrawRectangle(pBorder, Rectangle)
                End Using

            End If

        End Sub

#Region " IDisposable (Dispose Pattern) "

        ''' <summary>
        ''' Guards against running the cleanup twice.
        ''' </summary>
        Private disposedValue As Boolean

        ''' <summary>
        ''' Dispose
        ''' </summary>
        ''' <param name="disposing">Prostredek</param>
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Cleanup only clears the references; the chart owns no drawing resources between
            ' paints.
            If Not disposedValue Then
                If disposing Then
                End If
                Rectangle = Nothing
                Me.Data = Nothing
            End If
            disposedValue = True
        End Sub

        ''' <summary>
        ''' Dispose
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

#End Region

    End Class

#End Region

End Class
