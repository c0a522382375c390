''' <summary>
''' Implementers enable or disable their parts according to the application licence.
''' </summary>
Public Interface ILicenceDependent

    ''' <summary>
    ''' Zjistí licenci aplikace a aktivuje/deaktivuje jednotlivé prvky podle zadaných 
    ''' </summary>
    Sub ValidateLicenceLevel()

    ''' <summary>
    ''' Flag, zda je viditelný
    ''' </summary>
    Property Visible As Boolean

End Interface
