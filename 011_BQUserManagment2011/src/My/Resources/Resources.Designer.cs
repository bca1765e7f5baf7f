namespace BQUserManagment2011.My.Resources
{
    /// <summary>The part's pictures, from Resources.resx (blank placeholders).</summary>
    internal static class Resources
    {
        static System.Resources.ResourceManager resourceMan;
        internal static System.Resources.ResourceManager ResourceManager
        {
            get { return resourceMan ?? (resourceMan = new System.Resources.ResourceManager("BQUserManagment2011.My.Resources.Resources", typeof(Resources).Assembly)); }
        }
        static System.Drawing.Bitmap Get(string name) { return (System.Drawing.Bitmap)ResourceManager.GetObject(name); }
        internal static System.Drawing.Bitmap Assign { get { return Get("Assign"); } }
        internal static System.Drawing.Bitmap AutoFit { get { return Get("AutoFit"); } }
        internal static System.Drawing.Bitmap Close { get { return Get("Close"); } }
        internal static System.Drawing.Bitmap Down { get { return Get("Down"); } }
        internal static System.Drawing.Bitmap Find { get { return Get("Find"); } }
        internal static System.Drawing.Bitmap Group { get { return Get("Group"); } }
        internal static System.Drawing.Bitmap Help { get { return Get("Help"); } }
        internal static System.Drawing.Bitmap PrintReport { get { return Get("PrintReport"); } }
        internal static System.Drawing.Bitmap Refresh { get { return Get("Refresh"); } }
        internal static System.Drawing.Bitmap Save { get { return Get("Save"); } }
        internal static System.Drawing.Bitmap Security { get { return Get("Security"); } }
        internal static System.Drawing.Bitmap UnAssign { get { return Get("UnAssign"); } }
    }
}
