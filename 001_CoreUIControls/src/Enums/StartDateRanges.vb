Imports System.ComponentModel

Namespace Enums
''' <summary>
''' Preset periods of the search bar's date filter; stored as Integer in the search configuration.
''' A description is the translation key of the text shown in the options combo.
''' </summary>
Public Enum StartDateRanges
    _notset
    <Description("Poslední den")> LastDay
    <Description("Včera")> Yesterday
    <Description("Poslední týden")> LastWeek
    <Description("Poslední měsíc")> LastMonth
    <Description("Poslední kvartál")> LastQuarter
    <Description("Poslední půlrok")> LastSixMonths
    <Description("Poslední rok")> LastYear
    LastCompleteWeek
    LastCompleteMonth
    LastCompleteQuarter
    LastCompleteSixMonths
    LastCompleteYear
    ThisWeek
    <Description("Od začátku měsíce")> ThisMonth
    ThisQuarter
    ThisSixMonths
    <Description("Od začátku roku")> ThisYear
End Enum

End Namespace
