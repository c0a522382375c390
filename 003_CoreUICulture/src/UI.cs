/*
 * Defines the language enumeration and static helpers that list, parse, display and translate
 * languages for the UI and for SQL. SupportedLanguages is the one list that the parser and both
 * list-filling methods iterate, so its order sets the order of entries on screen. Display names
 * come from each enum member's Description attribute through GetEnumDescription, and flag images
 * come from the assembly's resources. The SQL CASE helper and the list-view keys rely on the
 * enum's implicit integer values.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Reflection;
using Core.UI.Culture.My.Resources;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinListView;
using Microsoft.VisualBasic.CompilerServices;

namespace Core.UI.Culture
{
    public interface ICultureDependent
    {
        void Refresh();
    }
    /// <summary>
    /// Returned by LanguageInfo.Charset.
    /// </summary>
    public enum Charsets
    {
        Latin,
        Cyrillic
    }

    /// <summary>
    /// Members after _NA take implicit values by position: cs is 0, pl 1, en 2, de 3, and so on up
    /// to hr at 21. These integers appear in list-view keys and in the SQL CASE built by
    /// get_SQLLanguageField, so inserting or reordering members changes what stored numbers mean.
    /// </summary>
    public enum Languages
    {
        _NA = -1,
        [Description("Česky")]
        cs,
        [Description("Polski")]
        pl,
        [Description("English (UK)")]
        en,
        [Description("Deutsch")]
        de,
        [Description("Slovensky")]
        sk,
        [Description("Maďarština")]
        hu,
        [Description("Holandština")]
        nl,
        [Description("Ruština")]
        ru,
        [Description("Estonština")]
        et,
        [Description("Lotyšština")]
        lv,
        [Description("Litevština")]
        lt,
        [Description("Arabština")]
        ar,
        [Description("Franzouzština")]
        fr,
        [Description("Italština")]
        it,
        [Description("Portugalština")]
        pt,
        [Description("Rumunština")]
        ro,
        [Description("Španělština")]
        es,
        [Description("Turečtina")]
        tr,
        [Description("Bulharština")]
        bg,
        [Description("Slovinština")]
        sl,
        [Description("Srbština")]
        sr,
        [Description("Chorvatština")]
        hr,
    }

    public class UI
    {
        public UI()
        {
        }
        /// <summary>
        /// Returns a new list on each read holding 13 of the enum's members. Members such as nl, ar
        /// or hr are absent, so FromString and the fill methods never yield them.
        /// </summary>
        public static List<Languages> SupportedLanguages
        {
            get
            {
                List<Languages> Result = new List<Languages>();
                Result.Add(Languages.cs);
                Result.Add(Languages.sk);
                Result.Add(Languages.pl);
                Result.Add(Languages.en);
                Result.Add(Languages.de);
                Result.Add(Languages.hu);
                Result.Add(Languages.sl);
                Result.Add(Languages.bg);
                Result.Add(Languages.sr);
                Result.Add(Languages.fr);
                Result.Add(Languages.ru);
                Result.Add(Languages.lv);
                Result.Add(Languages.lt);
                return Result;
            }
        }

        /// <summary>
        /// Compares upper-cased names, so case is ignored. Only supported languages match, and any
        /// other text, such as "nl", returns cs. A null argument throws at Lang.ToUpper().
        /// </summary>
        public static Languages FromString(string Lang)
        {
            foreach (Languages o in SupportedLanguages)
            {
                if (Operators.CompareString(o.ToString().ToUpper(), Lang.ToUpper(), false) == 0) return o;
            }
            return Languages.cs;
        }

        public static string get_LanguageLongName(Languages l)
        {
          return GetEnumDescription(l);
        }
        
        /// <summary>
        /// Fills an Infragistics combo with supported languages and, if CountryFlags, flags; the optional null entry
        /// uses data value -1.
        /// </summary>
        public static void FillListOfSupportedLanguages(UltraComboEditor cBox, int SelectedID, bool NullValue, string NullValueText, bool CountryFlags, bool ShowDescription)
        {
            cBox.Items.Clear();
            if (NullValue) cBox.Items.Add(-1, NullValueText);
            foreach (Languages l in SupportedLanguages)
            {
                string Description = "";
                // The text is the upper-case code, e.g. "DE", optionally followed by a hyphen and
                // the description.
                if (ShowDescription) Description = l.ToString().ToUpper() + "-" + GetEnumDescription(l);
                else
                {
                  Description = l.ToString().ToUpper();
                }
              
                Infragistics.Win.ValueListItem val = cBox.Items.Add(l, Description);
                if (!CountryFlags) continue;
                // Some image resource names differ from the codes: cs uses cz, en uses us and sl
                // uses si.
                if (l == Languages.cs) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.cz;
                else if (l == Languages.sk) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.sk;
                else if (l == Languages.pl) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.pl;
                else if (l == Languages.en) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.us;
                else if (l == Languages.de) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.de;
                else if (l == Languages.hu) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.hu;
                else if (l == Languages.ar) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.ar;
                else if (l == Languages.bg) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.bg;
                else if (l == Languages.sl) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.si;
                else if (l == Languages.sr) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.sr;
                else if (l == Languages.fr) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.fr;
                else if (l == Languages.ru) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.ru;
                else if (l == Languages.lv) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.lv;
                else if (l == Languages.lt) val.Appearance.Image = Core.UI.Culture.My.Resources.Resources.lt;
            }
            // Set before the search so that a combo with a single item still has a selection.
            cBox.SelectedIndex = 0;
            if (cBox.Items.Count > 1)
            {
                for (int i = 0; i < cBox.Items.Count; i++)
                {
                    if (Operators.ConditionalCompareObjectEqual(cBox.Items[i].DataValue, SelectedID, false))
                    {
                        cBox.SelectedIndex = i;
                        return;
                    }
                }
            }
            cBox.SelectedIndex = 0;
        }
        /// <summary>
        /// Each item's key is the member's integer value as text, so de becomes "3", and the null
        /// entry's key is "-1". The shown value is always the code plus the description, flags are
        /// always attached, and nothing is selected.
        /// </summary>
        public static void FillListOfSupportedLanguages(UltraListView cBox, bool NullValue, string NullValueText)
        {
            cBox.Items.Clear();
            UltraListViewItem l1 = null;
            if (NullValue)
            {
                l1 = new UltraListViewItem("-1");
                cBox.Items.Add(l1);
                l1.Value = NullValueText;
            }
            foreach (Languages l in SupportedLanguages)
            {
                l1 = new UltraListViewItem((((int)l).ToString()));
                cBox.Items.Add(l1);
                l1.Value = l.ToString().ToUpper() + "-" + GetEnumDescription(l);
                if (l == Languages.cs) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.cz;
                else if (l == Languages.sk) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.sk;
                else if (l == Languages.pl) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.pl;
                else if (l == Languages.en) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.us;
                else if (l == Languages.de) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.de;
                else if (l == Languages.hu) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.hu;
                else if (l == Languages.ar) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.ar;
                else if (l == Languages.bg) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.bg;
                else if (l == Languages.sl) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.si;
                else if (l == Languages.sr) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.sr;
                else if (l == Languages.fr) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.fr;
                else if (l == Languages.ru) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.ru;
                else if (l == Languages.lv) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.lv;
                else if (l == Languages.lt) l1.Appearance.Image = Core.UI.Culture.My.Resources.Resources.lt;
            }
        }
        public static string GetEnumDescription(System.Enum EnumConstant)
        {
            // Looks up the enum field by its name. A value with no named member, such as a cast
            // number, has no field, so GetField returns null and the next line throws. Without a
            // Description attribute, the member's own name is returned.
            FieldInfo fi = EnumConstant.GetType().GetField(EnumConstant.ToString());
            DescriptionAttribute[] attributes = (DescriptionAttribute[])fi.GetCustomAttributes(typeof(DescriptionAttribute), false);
            if (attributes.Length > 0) return attributes[0].Description;
            else
            {
                return EnumConstant.ToString();
            }
        }
        /// <summary>
        /// Builds a SQL CASE expression that turns a stored integer language value into its
        /// lower-case code, with Field and FieldAlias inserted exactly as given. For Field "t.Lang"
        /// and alias "Code", it starts " CASE WHEN t.Lang = 0 THEN 'cs' " and ends with an ELSE of
        /// '(na)' and "END as Code", so any value without a WHEN branch yields '(na)'.
        /// </summary>
        public static string get_SQLLanguageField(string Field, string FieldAlias)
        {
            return " CASE WHEN " + Field + " = " + ((int)Languages.cs).ToString() + " THEN '" + Languages.cs.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.pl).ToString() + " THEN '" + Languages.pl.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.en).ToString() + " THEN '" + Languages.en.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.de).ToString() + " THEN '" + Languages.de.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.sk).ToString() + " THEN '" + Languages.sk.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.hu).ToString() + " THEN '" + Languages.hu.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.nl).ToString() + " THEN '" + Languages.nl.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.ru).ToString() + " THEN '" + Languages.ru.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.et).ToString() + " THEN '" + Languages.et.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.lv).ToString() + " THEN '" + Languages.lv.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.lt).ToString() + " THEN '" + Languages.lt.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.ar).ToString() + " THEN '" + Languages.ar.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.fr).ToString() + " THEN '" + Languages.fr.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.pt).ToString() + " THEN '" + Languages.pt.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.ro).ToString() + " THEN '" + Languages.ro.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.it).ToString() + " THEN '" + Languages.it.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.sl).ToString() + " THEN '" + Languages.sl.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.es).ToString() + " THEN '" + Languages.es.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.sr).ToString() + " THEN '" + Languages.sr.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.tr).ToString() + " THEN '" + Languages.tr.ToString() + "' " + "WHEN " + Field + " = " + ((int)Languages.bg).ToString() + " THEN '" + Languages.bg.ToString() + "' " + "ELSE\t\t'(na)'  END as " + FieldAlias;
        }
    }
}
