namespace Core.UI.Culture
{
    /// <summary>
    /// The shared converter instance of Utils; its callers only construct it.
    /// </summary>
    public class CyrillicToLatinConverter
    {
    }
}
