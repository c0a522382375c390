''' <summary>
''' Parent/child protocol: ChildClose reports a closed child with its result and RelationKey, and
''' ParentFormClosing can set Cancel to keep the form open.
''' </summary>
Public Interface IFormControlInterface

    ''' <summary>
    ''' Událost, která se spouští v případě, kdy je uzavřen formulář volaný z tohoto formuláře (ochrana parent/child)
    ''' </summary>
    ''' <param name="f">Formulář, který pod formulářem je uzavírán</param>
    ''' <param name="r">Návratová hodnota</param>
    Sub ChildClose(ByRef f As Core.UI.Controls.IForm, r As System.Windows.Forms.DialogResult, RelationKey As String)

    ''' <summary>
    ''' Událost, která se spouští při uzavírání formuláře. 
    ''' </summary>
    ''' <param name="f">Formulář</param>
    ''' <param name="Cancel">Flag zamezení uzavření formuláře</param>
    Sub ParentFormClosing(f As Core.UI.Controls.IForm, ByRef Cancel As Boolean)

End Interface
