Imports Core.UI.Culture
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinListView

' Languages, filling language pickers, date formats and SQL date literals.
Public Class CultureTests

    <Fact>
    Public Sub LanguagesLookupDescriptionsAndInfo()
        ' Thirteen languages are supported; the pickers below hold these plus one empty entry,
        ' hence 14 items with it and 13 without.
        Assert.Equal(13, UI.SupportedLanguages.Count)
        Assert.Equal(Languages.sk, UI.FromString("SK"))
        Assert.Equal(Languages.cs, UI.FromString("nl")) ' not supported: falls back to cs
        Assert.Equal("Deutsch", UI.get_LanguageLongName(Languages.de))
        Assert.Equal("_NA", UI.GetEnumDescription(Languages._NA))
        Dim ru As New LanguageInfo(Languages.ru)
        Assert.Equal("RU", ru.IsoCode)
        Assert.Equal(Charsets.Cyrillic, ru.Charset)
        Assert.Equal(Charsets.Latin, New LanguageInfo(Languages.sr).Charset)
        ' The first argument is the SQL column holding the language number and the second is the
        ' alias; the result is a CASE expression that maps each number to its code.
        Dim sql = UI.get_SQLLanguageField("t.Lang", "Code")
        Assert.StartsWith(" CASE WHEN t.Lang = 0 THEN 'cs' ", sql)
        Assert.Contains("WHEN t.Lang = 20 THEN 'sr' ", sql)
        ' No branch is generated for 21, so such a value ends in the ELSE text '(na)' that is
        ' checked next.
        Assert.DoesNotContain("= 21 ", sql)
        Assert.EndsWith("'(na)'  END as Code", sql)
    End Sub

    <Fact>
    Public Sub FillsComboWithLanguagesAndSelectsById()
        Using combo As New UltraComboEditor
            ' With the empty entry on, it comes first with data value -1 and the given text. The
            ' last two flags add the long name after the code and the flag image. The language
            ' passed second is selected.
            UI.FillListOfSupportedLanguages(combo, Languages.sk, True, "(none)", True, True)
            Assert.Equal(14, combo.Items.Count)
            Assert.Equal(-1, combo.Items(0).DataValue)
            Assert.Equal("CS-Česky", combo.Items(1).DisplayText)
            Assert.NotNull(combo.Items(1).Appearance.Image)
            Assert.Equal(Languages.sk, combo.Items(combo.SelectedIndex).DataValue)

            ' A refill replaces the earlier items, so the count drops to 13 instead of growing. 99
            ' matches no language, so the first item is selected.
            UI.FillListOfSupportedLanguages(combo, 99, False, "", False, False)
            Assert.Equal(13, combo.Items.Count)
            Assert.Equal("CS", combo.Items(0).DisplayText)
            Assert.Equal(0, combo.SelectedIndex)
            Assert.Null(combo.Items(0).Appearance.Image) ' no flags unless CountryFlags
        End Using
    End Sub

    <Fact>
    Public Sub FillsListViewKeyedByLanguageNumber()
        Using list As New UltraListView
            ' Items are keyed by the language number as text, so Languages.de is found under "3"
            ' and the empty entry under "-1".
            UI.FillListOfSupportedLanguages(list, True, "(none)")
            Assert.Equal(14, list.Items.Count)
            Assert.Equal("(none)", list.Items("-1").Value)
            Assert.Equal("DE-Deutsch", list.Items("3").Value)
            Assert.NotNull(list.Items("3").Appearance.Image)
        End Using
    End Sub

    <Fact>
    Public Sub DateFormatsFollowTheCulture()
        ' The culture is saved here and restored in Finally, so de-DE and sr do not leak into
        ' other tests on this thread.
        Dim saved = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Dim d As New Date(2024, 3, 5, 9, 7, 30)
            Assert.Equal("05.03.2024", Core.UI.Culture.DateTime.Format(d, Core.UI.Culture.DateTime.DateTimeFormat.ShortDate))
            Assert.Equal("05.03.2024 09:07:30", Core.UI.Culture.DateTime.Format(d, Core.UI.Culture.DateTime.DateTimeFormat.LongDateTime))
            ' A value outside the enum still formats, as the date with hours and minutes.
            Assert.Equal("05.03.2024 09:07", Core.UI.Culture.DateTime.Format(d, CType(99, Core.UI.Culture.DateTime.DateTimeFormat)))
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("sr") ' times with dots: SQL literals keep their colons
            Assert.Equal("'05.03.2024 09:07:30'", Core.UI.Culture.DateTime.cSQLDat(d))
            ' Passing False replaces the time with 23:59:59; True gives 00:00:00, as the next test
            ' shows.
            Assert.Equal("'05.03.2024 23:59:59'", Core.UI.Culture.DateTime.cSQLDat(d, False))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub

    <Fact>
    Public Sub SqlDateLiteralsAndTheirNullCases()
        ' No culture is set here, and the literal is expected in the same dotted form as under sr
        ' above.
        Dim d As New Date(2024, 3, 5, 9, 7, 30)
        Assert.Equal("'05.03.2024 09:07:30'", Core.UI.Culture.DateTime.cSQLDat(d))
        Assert.Equal("Null", Core.UI.Culture.DateTime.cSQLDat(Nothing))
        Assert.Equal("Null", Core.UI.Culture.DateTime.cSQLDat(DBNull.Value))
        ' The year-1 date, which is Date's default value, counts as missing and gives Null, as do
        ' DBNull and text that is not a date.
        Assert.Equal("Null", Core.UI.Culture.DateTime.cSQLDat(New Date(1, 1, 1)))
        Assert.Equal("Null", Core.UI.Culture.DateTime.cSQLDat("no date"))
        Assert.Equal("'05.03.2024 00:00:00'", Core.UI.Culture.DateTime.cSQLDat(d, True))
        ' The third argument replaces "Null" only for missing input; a real date still gives its
        ' literal.
        Assert.Equal("'05.03.2024 23:59:59'", Core.UI.Culture.DateTime.cSQLDat(d, False, "X"))
        ' A year-1 date counts as missing on any day and month, not only on 1 January.
        Assert.Equal("X", Core.UI.Culture.DateTime.cSQLDat(New Date(1, 5, 5), False, "X"))
        Assert.Equal("X", Core.UI.Culture.DateTime.cSQLDat("??", True, "X"))
    End Sub

End Class
