' Finds the parent record type of a sub-record type from its enum name. A type whose name contains
' a parent's name followed by an underscore maps to that parent.
Imports Core.UI.Controls.Enums

Namespace ICS

    Public Class ICSRecordRelations

        Public Shared ReadOnly Property ICSGetParentType(Type As RecordType) As RecordType
            Get
                ' Checks run top to bottom and the first match wins, and Contains matches anywhere
                ' in the name, not only at its start. For example, a name made of PROJECT, an
                ' underscore and a suffix yields PROJECT, while PROJECT itself, lacking the
                ' underscore, falls through.
                If Type.ToString.Contains(RecordType.AUTOMAT.ToString & "_") Then Return RecordType.AUTOMAT
                If Type.ToString.Contains(RecordType.BANKA_Prikazy.ToString & "_") Then Return RecordType.BANKA_Prikazy
                If Type.ToString.Contains(RecordType.BANKA_Vypisy.ToString & "_") Then Return RecordType.BANKA_Vypisy
                If Type.ToString.Contains(RecordType.BANKA_Prikazy.ToString & "_") Then Return RecordType.BANKA_Prikazy
                If Type.ToString.Contains(RecordType.MAJETEK.ToString & "_") Then Return RecordType.MAJETEK
                If Type.ToString.Contains(RecordType.PROJECT.ToString & "_") Then Return RecordType.PROJECT
                If Type.ToString.Contains(RecordType.PROVOZOVNY.ToString & "_") Then Return RecordType.PROVOZOVNY
                If Type.ToString.Contains(RecordType.REKLAMACE.ToString & "_") Then Return RecordType.REKLAMACE
                If Type.ToString.Contains(RecordType.SKLAD_Produkty.ToString & "_") Then Return RecordType.SKLAD_Produkty
                If Type.ToString.Contains(RecordType.SYSTEM_Kontakty.ToString & "_") Then Return RecordType.SYSTEM_Kontakty
                If Type.ToString.Contains(RecordType.DOKLADY.ToString & "_") Then Return RecordType.DOKLADY
                If Type.ToString.Contains(RecordType.OBJEDNAVKY.ToString & "_") Then Return RecordType.OBJEDNAVKY
                If Type.ToString.Contains(RecordType.UZIVATELE.ToString & "_") Then Return RecordType.UZIVATELE
                If Type.ToString.Contains(RecordType.VRACENKY.ToString & "_") Then Return RecordType.VRACENKY
                ' Types that match no parent pattern, such as AUTOMAT itself, return _NA.
                Return RecordType._NA
            End Get
        End Property

    End Class

End Namespace
