Imports System.ComponentModel

Namespace Enums
''' <summary>
''' Preset periods of the search bar's date filter; stored as Integer in the search configuration.
''' Each description is the translation key of the text shown in the options combo.
''' </summary>
Public Enum StartDateRanges
    <Description("Nenastaveno")> _notset
    <Description("Poslední den")> LastDay
    <Description("Včera")> Yesterday
    <Description("Poslední týden")> LastWeek
    <Description("Poslední měsíc")> LastMonth
    <Description("Poslední kvartál")> LastQuarter
    <Description("Poslední půlrok")> LastSixMonths
    <Description("Poslední rok")> LastYear
    <Description("Minulý týden")> LastCompleteWeek
    <Description("Minulý měsíc")> LastCompleteMonth
    <Description("Minulý kvartál")> LastCompleteQuarter
    <Description("Minulý půlrok")> LastCompleteSixMonths
    <Description("Minulý rok")> LastCompleteYear
    <Description("Tento týden")> ThisWeek
    <Description("Od začátku měsíce")> ThisMonth
    <Description("Tento kvartál")> ThisQuarter
    <Description("Tento půlrok")> ThisSixMonths
    <Description("Od začátku roku")> ThisYear
End Enum

End Namespace
