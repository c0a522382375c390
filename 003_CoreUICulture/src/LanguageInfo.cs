/*
 * Wraps one Languages value and derives from it an upper-case code, a display name taken from its
 * Description attribute through UI.GetEnumDescription, and a character set.
 */
using System.Diagnostics;
using Microsoft.VisualBasic.CompilerServices;

namespace Core.UI.Culture
{
    public class LanguageInfo
    {
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private Languages _Lang;

        public Languages Lang
        {
            get
            {
                return _Lang;
            }
        }
        public LanguageInfo(Languages Lang)
        {
            _Lang = Languages._NA;
            this._Lang = Lang;
        }
        public string IsoCode
        {
            get
            {
                // Languages.de gives "DE"; the _NA member gives "_NA".
                return this.Lang.ToString().ToUpper();
            }
        }
        public string LangName
        {
            get
            { 
                return UI.GetEnumDescription(this.Lang);
            }
        }

        public Charsets Charset
        {
            get
            {
                // Only ru and bg map to Cyrillic; every other member, _NA included, maps to Latin.
                switch (Lang)
                {
                    case Languages.ru:
                    case Languages.bg:
                        return Charsets.Cyrillic;
                    default:
                        return Charsets.Latin;
                }
            }
        }
    }
}
