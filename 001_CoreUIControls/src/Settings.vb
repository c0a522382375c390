Imports System.Drawing.Text
Imports Core.UI.Controls.PropertyTranslate

''' <summary>
''' Every member is Shared, so a change applies to all forms in the process.
''' </summary>
Public Class Settings

    ''' <summary>
    ''' The default draws each glyph from its bitmap without antialiasing.
    ''' </summary>
    Public Shared Property TextRendering As TextRenderingHint = TextRenderingHint.SingleBitPerPixel


    ''' <summary>
    ''' Nastavuje, zda se mají automaticky disposovat child formuláře, které jsou spuštěny modálně. 
    ''' Implicitně je nastaveno na TRUE
    ''' </summary>
    Public Shared Property AutoDisposeModalDialogs As Boolean = True

    ''' <summary>
    ''' Složka, na níž se nachází serverová část Ckeditoru
    ''' </summary>
    Public Shared Property CKEditorServerFolder As String = ""

    Private Shared iEnableDropShadow As Boolean = True
    ''' <summary>
    ''' Plain field wrapper; the value is not checked or acted on when set.
    ''' </summary>
    Public Shared Property EnableDropShadow As Boolean
        Get
            Return iEnableDropShadow
        End Get
        Set(value As Boolean)
            iEnableDropShadow = value
        End Set
    End Property

    ''' <summary>
    ''' Možnosti rámování formuláře na pracovní ploše MDI okna
    ''' </summary>
    Private Shared iFormBorderOption As NXStyleFormBorderOptions = NXStyleFormBorderOptions._default
    ''' <summary>
    ''' Starts as _default; any value is stored exactly as given.
    ''' </summary>
    Public Shared Property FormBorderOption As NXStyleFormBorderOptions
        Get
            Return iFormBorderOption
        End Get
        Set(value As NXStyleFormBorderOptions)
            iFormBorderOption = value
        End Set
    End Property


End Class
