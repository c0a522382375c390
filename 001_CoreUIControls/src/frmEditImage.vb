' Edits an image's source, alt and title text, size, alignment and spacing, which the constructor
' receives as strings and loads into the editor controls. The constructor then tries to show the
' picture, either by decoding an inline data:image URI or by downloading the source address. The
' user can reload from a typed address, or pick a local jpg, png or bmp file, which is re-encoded
' into an in-memory stream exposed through the NewRAWImage properties. The edited values are read
' back through the read-only Image* properties. The fields iWidth and iHeight hold the reference
' size that the proportional resize handlers depend on, so every loader updates them along with
' the numeric boxes.
Imports System.ComponentModel
Imports System.Net

Public Class frmEditImage

    ''' <summary>
    ''' These fields keep the constructor's values as strings; only iWidth, iHeight, iHSpace and
    ''' iVSpace are changed later, by the image loaders and the file picker.
    ''' </summary>
    Private iSRC As String = ""
    Private iID As String = ""
    Private iTITLE As String = ""
    Private iALT As String = ""
    Private iWidth As String = ""
    Private iHeight As String = ""
    Private iHSpace As String = ""
    Private iVSpace As String = ""
    Private iAlign As String = ""

    Private Loaded As String = ""

    ''' <summary>
    ''' Set only by a successful local file pick; the stream then holds the picked image re-encoded
    ''' in the format named by iNewRAWImageFormat ("jpeg", "png" or "bmp").
    ''' </summary>
    Private iNewRAWImage As Boolean = False
    Private iNewRAWImageData As IO.MemoryStream = Nothing
    Private iNewRAWImageFormat As String = ""
    Public ReadOnly Property NewRAWImage As Boolean
        Get
            Return iNewRAWImage
        End Get
    End Property
    Public ReadOnly Property NewRAWImageData As IO.MemoryStream
        Get
            Return iNewRAWImageData
        End Get
    End Property
    Public ReadOnly Property NewRAWImageFormat As String
        Get
            Return iNewRAWImageFormat
        End Get
    End Property

    ''' <summary>
    ''' Controls can be filled only after InitializeComponent. Any exception ends construction
    ''' silently, leaving the form with whatever controls were filled by then.
    ''' </summary>
    Public Sub New(Src As String, ID As String, Title As String, Alt As String, Width As String, Height As String, Align As String, HSpace As String, VSpace As String)
        MyBase.New

        Try

            iSRC = Src
            iID = ID
            iTITLE = Title
            iALT = Alt

            'Šířka a výška

            iWidth = Width
            iHeight = Height

            iHSpace = HSpace
            iVSpace = VSpace


            iAlign = Align

            InitializeComponent()

            txtAlt.Text = Alt
            txtTitle.Text = Title
            txtURL.Text = Src

            ' Item keys 0 to 5 are the values ImageAlign maps back to strings; the displayed
            ' labels pass through TSaver.TranslateObject.
            cmbAlign.Items.Add(0, TSaver.TranslateObject("Bez zarovnání"))
            cmbAlign.Items.Add(1, TSaver.TranslateObject("Vlevo"))
            cmbAlign.Items.Add(2, TSaver.TranslateObject("Vpravo"))
            cmbAlign.Items.Add(3, TSaver.TranslateObject("Na střed"))
            cmbAlign.Items.Add(4, TSaver.TranslateObject("Nahoru"))
            cmbAlign.Items.Add(5, TSaver.TranslateObject("Dolů"))

            ' Matching ignores case, so "LEFT" selects 1; a value outside the five known words
            ' falls back to 0, which ImageAlign later returns as an empty string.
            If Align.ToLower = "" Then
                cmbAlign.Value = 0
            ElseIf Align.ToLower = "left" Then
                cmbAlign.Value = 1
            ElseIf Align.ToLower = "right" Then
                cmbAlign.Value = 2
            ElseIf Align.ToLower = "middle" Then
                cmbAlign.Value = 3
            ElseIf Align.ToLower = "top" Then
                cmbAlign.Value = 4
            ElseIf Align.ToLower = "bottom" Then
                cmbAlign.Value = 5
            Else
                cmbAlign.Value = 0
            End If

            'HSpase
            If IsNumeric(iHSpace) Then
                nmHSpace.Value = iHSpace
            Else
                nmHSpace.Value = 0
            End If

            'VSpase
            If IsNumeric(iVSpace) Then
                nmVSpace.Value = iVSpace
            Else
                nmVSpace.Value = 0
            End If

            ' For a URI like "data:image/png;base64,<payload>", the part after the first comma is
            ' decoded as base64; a URI without a comma leaves the picture box empty.
            If Src.ToLower.StartsWith("data:image") Then

                Dim s() As String = Src.Split(","c)

                If s.Length > 1 Then

                    'vybrani pomoci memory stream
                    Dim memoryStream As New IO.MemoryStream(Convert.FromBase64String(s(1)))
                    Dim img As Bitmap
                    ' Copying into a new Bitmap before the stream is closed lets the displayed
                    ' image outlive the stream, since GDI+ needs the source stream for the whole
                    ' lifetime of a Bitmap built from it.
                    Using srcImg As New Bitmap(memoryStream)
                        img = New Bitmap(srcImg)
                    End Using
                    memoryStream.Close()

                    UltraPictureBox1.Image = img

                    lblNoImage.Visible = False
                    txtAlt.Text = Alt
                    txtTitle.Text = Title
                    txtURL.Text = Src

                    Dim okNumeric As Boolean = False

                    'Numeric
                    If IsNumeric(iHeight) And IsNumeric(iWidth) Then
                        If Val(iHeight) > 0 And Val(iWidth) > 0 Then
                            'okNumeric 
                            nmHeight.Value = Val(iHeight)
                            nmWidth.Value = Val(iWidth)
                            okNumeric = True
                        End If
                    End If
                    If Not okNumeric Then
                        iHeight = img.Height
                        nmHeight.Value = img.Height
                        iWidth = img.Width
                        nmWidth.Value = img.Width
                    End If

                    ' An embedded image can't be replaced or reloaded here: the file picker and
                    ' the URL's reload button are disabled, and the box shows the marker
                    ' "DATA/IMAGE" instead of the long URI, so ImageURL returns that marker.
                    butImageSel.Enabled = False
                    txtURL.Text = "DATA/IMAGE"
                    txtURL.ReadOnly = True
                    txtURL.ButtonsRight(0).Enabled = False

                End If

            Else

                'Pokus o načtení obrázku
                Dim wc As New WebClient
                Dim res() As Byte = Nothing

                Try
                    res = wc.DownloadData(iSRC)
                Catch ex As Exception

                Finally
                    wc.Dispose()
                End Try

                If Not IsNothing(res) Then
                    If res.Length > 0 Then

                        'vybrani pomoci memory stream
                        Dim memoryStream As New IO.MemoryStream(res)
                        Dim img As Bitmap
                        Using srcImg As New Bitmap(memoryStream)
                            img = New Bitmap(srcImg)
                        End Using
                        memoryStream.Close()

                        UltraPictureBox1.Image = img

                        lblNoImage.Visible = False
                        txtAlt.Text = Alt
                        txtTitle.Text = Title
                        txtURL.Text = Src

                        Dim okNumeric As Boolean = False

                        'Numeric
                        If IsNumeric(iHeight) And IsNumeric(iWidth) Then
                            If Val(iHeight) > 0 And Val(iWidth) > 0 Then
                                'okNumeric 
                                nmHeight.Value = Val(iHeight)
                                nmWidth.Value = Val(iWidth)
                                okNumeric = True
                            End If
                        End If
                        If Not okNumeric Then
                            iHeight = img.Height
                            nmHeight.Value = img.Height
                            iWidth = img.Width
                            nmWidth.Value = img.Width
                        End If

                        ' Unlike the data URI branch, a downloaded image keeps the URL editable
                        ' and the file picker enabled.
                        butImageSel.Enabled = True
                        txtURL.Text = iSRC
                        txtURL.ReadOnly = False

                    End If
                End If

            End If

            Loaded = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns trimmed text; after a data URI or a file pick this is "DATA/IMAGE".
    ''' </summary>
    Public ReadOnly Property ImageURL As String
        Get
            Return Trim$(txtURL.Text)
        End Get
    End Property
    Public ReadOnly Property ImageTitle As String
        Get
            Return Trim$(txtTitle.Text)
        End Get
    End Property
    Public ReadOnly Property ImageAlt As String
        Get
            Return Trim$(txtAlt.Text)
        End Get
    End Property
    ''' <summary>
    ''' The numeric box value is converted to Integer on return.
    ''' </summary>
    Public ReadOnly Property ImageWidth As Integer
        Get
            Return nmWidth.Value
        End Get
    End Property
    Public ReadOnly Property ImageHeight As Integer
        Get
            Return nmHeight.Value
        End Get
    End Property
    Public ReadOnly Property ImageHSpace As Integer
        Get
            Return nmHSpace.Value
        End Get
    End Property
    Public ReadOnly Property ImageVSpace As Integer
        Get
            Return nmVSpace.Value
        End Get
    End Property
    Public ReadOnly Property ImageAlign As String
        Get
            ' Inverse of the constructor's mapping; 0 or any other value gives "".
            Select Case cmbAlign.Value
                Case 1
                    Return "left"
                Case 2
                    Return "right"
                Case 3
                    Return "middle"
                Case 4
                    Return "top"
                Case 5
                    Return "bottom"
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Keeps the aspect ratio taken from iHeight and iWidth, not from the current box values.
    ''' Example: iWidth "200", iHeight "100", width set to 300 gives height (100/200)*300 = 150;
    ''' that change fires nmHeight_ValueChanged, which computes (200/100)*150 = 300, the same width,
    ''' so the pair settles.
    ''' </summary>
    Private Sub nmWidth_ValueChanged(sender As Object, e As EventArgs) Handles nmWidth.ValueChanged
        Try
            If chkProporcional.Checked Then
                If IsNumeric(iWidth) And IsNumeric(iHeight) Then
                    If iWidth > 0 Then
                        nmHeight.Value = (Val(iHeight) / Val(iWidth)) * nmWidth.Value
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Mirror of nmWidth_ValueChanged; a zero or non-numeric iHeight leaves the width unchanged.
    ''' </summary>
    Private Sub nmHeight_ValueChanged(sender As Object, e As EventArgs) Handles nmHeight.ValueChanged
        Try
            If chkProporcional.Checked Then
                If IsNumeric(iWidth) And IsNumeric(iHeight) Then
                    If iHeight > 0 Then
                        nmWidth.Value = (Val(iWidth) / Val(iHeight)) * nmHeight.Value
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtURL_TextChanged(sender As Object, e As EventArgs) Handles txtURL.TextChanged

    End Sub

    ''' <summary>
    ''' The visibility of lblNoImage serves as the load state: the loaders hide it only after a
    ''' bitmap has been placed in the picture box.
    ''' </summary>
    Public ReadOnly Property ImageLoaded As Boolean
        Get
            If lblNoImage.Visible Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Private Sub frmEditImage_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Try


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reloads from the typed address. The label is shown first, so any failure path leaves
    ''' ImageLoaded false while the picture box keeps its previous image. Unlike the constructor, a
    ''' successful download always overwrites the size boxes and the reference size with the pixel
    ''' dimensions.
    ''' </summary>
    Private Sub ReloadURL()
        Try

            lblNoImage.Visible = True

            Dim res() As Byte = Nothing
            Dim wc As New WebClient
            Try
                res = wc.DownloadData(Trim$(txtURL.Text))
            Catch ex As Exception

            Finally
                wc.Dispose()
            End Try

            If Not IsNothing(res) Then
                If res.Length > 0 Then

                    'Podle stahovací metody
                    Dim memoryStream As New IO.MemoryStream(res)
                    Dim img As Bitmap
                    Using srcImg As New Bitmap(memoryStream)
                        img = New Bitmap(srcImg)
                    End Using
                    memoryStream.Close()

                    UltraPictureBox1.Image = img

                    lblNoImage.Visible = False

                    'Numeric
                    Dim okNumeric As Boolean = False

                    'Numeric
                    If img.Height > 0 And img.Width > 0 Then
                        'okNumeric
                        iHeight = img.Height
                        iWidth = img.Width
                        ' The reference size is set before the boxes, so the proportional handlers
                        ' fired by these assignments compute with the new ratio.
                        nmHeight.Value = Val(iHeight)
                        nmWidth.Value = Val(iWidth)
                        okNumeric = True
                    End If

                    If Not okNumeric Then
                        iHeight = 0
                        nmHeight.Value = 0
                        iWidth = 0
                        nmWidth.Value = 0

                        txtAlt.Text = ""
                        txtTitle.Text = ""
                        lblNoImage.Visible = True
                    Else
                        lblNoImage.Visible = False
                    End If

                End If

            End If

        Catch ex As Exception
            lblNoImage.Visible = True
        End Try
    End Sub

    Private Sub txtURL_EditorButtonClick(sender As Object, e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles txtURL.EditorButtonClick
        ' The URL editor's button triggers a download from whatever address is typed.
        ReloadURL()
    End Sub

    Private Sub butImageSel_Click(sender As Object, e As EventArgs) Handles butImageSel.Click

        Try

            ' The filter lists four separate entries, so the dialog shows one extension type at a
            ' time.
            Dim ofd As New OpenFileDialog
            ofd.Filter = ""
            ofd.Filter = "jpg files (*.jpg)|*.jpg|jpeg files (*.jpeg)|*.jpeg|png files (*.png)|*.png|bmp files (*.bmp)|*.bmp"
            ofd.InitialDirectory = 0

            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then


                Dim newImg As Image = Nothing
                Try
                    ' Image.FromFile keeps the file locked until the image is disposed; copying
                    ' into a new Bitmap and disposing the original releases the file but keeps the
                    ' pixels.
                    Using fileImg As Image = Image.FromFile(ofd.FileName)
                        newImg = New Bitmap(fileImg)
                    End Using
                Catch ex As Exception
                    newImg = Nothing
                End Try


                If Not IsNothing(newImg) Then

                    ' A picked file resets the size to its pixel dimensions, zeroes both spacings
                    ' and clears alt and title.
                    iHeight = newImg.Height
                    iWidth = newImg.Width
                    nmHeight.Value = newImg.Height
                    nmWidth.Value = newImg.Width

                    nmVSpace.Value = 0
                    nmHSpace.Value = 0
                    iHSpace = "0"
                    iVSpace = "0"

                    txtAlt.Text = ""
                    txtTitle.Text = ""

                    ' As with a data URI, the URL box shows the marker and reloading is disabled,
                    ' so the picked image can't be overwritten by a download.
                    txtURL.Text = "DATA/IMAGE"
                    txtURL.ReadOnly = True
                    txtURL.ButtonsRight(0).Enabled = False

                    'Pokud je zvolen nový obrázek
                    UltraPictureBox1.Image = newImg


                    'Typ formátu
                    Dim iImgFormat As System.Drawing.Imaging.ImageFormat = Nothing
                    Dim FI As New IO.FileInfo(ofd.FileName)
                    Dim imgExtension As String = FI.Extension
                    ' The format comes from the extension: "photo.JPEG" gives ".JPEG", which
                    ' lowercased contains "jpeg", so Jpeg is chosen. If no branch matches, the
                    ' picture is still shown but NewRAWImage and lblNoImage are left as they were.
                    If imgExtension.ToLower.Contains("jpg") Or imgExtension.ToLower.Contains("jpeg") Then
                        iImgFormat = Imaging.ImageFormat.Jpeg
                        iNewRAWImageFormat = "jpeg"
                    ElseIf imgExtension.ToLower.Contains("png") Then
                        iImgFormat = Imaging.ImageFormat.Png
                        iNewRAWImageFormat = "png"
                    ElseIf imgExtension.ToLower.Contains("bmp") Then
                        iImgFormat = Imaging.ImageFormat.Bmp
                        iNewRAWImageFormat = "bmp"
                    End If

                    If Not IsNothing(iImgFormat) Then

                        iNewRAWImage = True
                        lblNoImage.Visible = False
                        iNewRAWImageData = New IO.MemoryStream
                        ' The copied bitmap is re-encoded rather than the file's bytes being kept,
                        ' so NewRAWImageData holds a fresh encoding in the chosen format.
                        newImg.Save(iNewRAWImageData, iImgFormat)

                    End If

                End If

            End If

        Catch ex As Exception

        End Try
    End Sub


    Private Sub txtURL_KeyDown(sender As Object, e As KeyEventArgs) Handles txtURL.KeyDown
        Try
            ' Enter in the URL box triggers the same reload as the editor button.
            If e.KeyCode = Keys.Enter Then
                ReloadURL()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
