' Choices for framing a form on the MDI workspace; each member's TDescription attribute gives its
' display label.
Imports Core.UI.Controls.PropertyTranslate

Public Enum NXStyleFormBorderOptions
    <TDescription("(Výchozí)")>
    _default
    <TDescription("Pozadí hlavního okna")>
    InheritMainWindowBackground
    <TDescription("Barevné téma střediska")>
    InheritBranchThemeColor
End Enum
