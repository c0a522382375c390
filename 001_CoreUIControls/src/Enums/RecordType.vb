Namespace Enums
''' <summary>
''' Kind of record a form edits. A child type is named "PARENT_Child" (see ICSRecordRelations).
''' </summary>
Public Enum RecordType
    _NA
    AUTOMAT
    BANKA_Prikazy
    BANKA_Vypisy
    MAJETEK
    PROJECT
    PROVOZOVNY
    REKLAMACE
    SKLAD_Produkty
    SYSTEM_Kontakty
    DOKLADY
    OBJEDNAVKY
    UZIVATELE
    VRACENKY
End Enum

End Namespace
