// Strongly typed access to the flag images of Core.UI.Culture (My\Resources\Resources.resx).
namespace Core.UI.Culture.My.Resources
{
    using System.Drawing;
    using System.Resources;

    public static class Resources
    {
        private static ResourceManager resourceMan;

        public static ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new ResourceManager("Core.UI.Culture.My.Resources.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        private static Bitmap Get(string name)
        {
            return (Bitmap)ResourceManager.GetObject(name);
        }

        public static Bitmap cz { get { return Get("cz"); } }
        public static Bitmap sk { get { return Get("sk"); } }
        public static Bitmap pl { get { return Get("pl"); } }
        public static Bitmap us { get { return Get("us"); } }
        public static Bitmap de { get { return Get("de"); } }
        public static Bitmap hu { get { return Get("hu"); } }
        public static Bitmap ar { get { return Get("ar"); } }
        public static Bitmap bg { get { return Get("bg"); } }
        public static Bitmap si { get { return Get("si"); } }
        public static Bitmap sr { get { return Get("sr"); } }
        public static Bitmap fr { get { return Get("fr"); } }
        public static Bitmap ru { get { return Get("ru"); } }
        public static Bitmap lv { get { return Get("lv"); } }
        public static Bitmap lt { get { return Get("lt"); } }
    }
}
