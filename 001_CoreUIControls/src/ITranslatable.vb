''' <summary>
''' Translate applies the currently chosen translator to this object.
''' </summary>
Public Interface ITranslatable

    ''' <summary>
    ''' Označuje, že objekt má být přeložen zvoleným překladačem
    ''' </summary>
    Sub Translate()

End Interface
