/*
 * Exposes one shared CyrillicToLatinConverter instance through a static field.
 */
namespace Core.UI.Culture
{
    public class Utils
    {
        public static CyrillicToLatinConverter CyrillicToLatin = new CyrillicToLatinConverter();
    }
}
