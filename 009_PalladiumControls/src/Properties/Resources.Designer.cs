// The Resources class of Palladium.Controls:
// the entries that the controls read, from Resources.resx.
namespace Palladium.Controls.Properties
{
    using System.Drawing;
    using System.IO;

    internal class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new global::System.Resources.ResourceManager("Palladium.Controls.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        private static Bitmap GetBitmap(string name)
        {
            return new Bitmap(new MemoryStream((byte[])ResourceManager.GetObject(name)));
        }

        internal static Bitmap Accounts2 { get { return GetBitmap("Accounts2"); } }
        internal static Bitmap Analyze2 { get { return GetBitmap("Analyze2"); } }
        internal static Bitmap Analyze_Restricted1 { get { return GetBitmap("Analyze_Restricted1"); } }
        internal static Bitmap Loan2 { get { return GetBitmap("Loan2"); } }
        internal static Bitmap Money_USD_Singles_Progress { get { return GetBitmap("Money_USD_Singles_Progress"); } }
        internal static Bitmap sillyimage { get { return GetBitmap("sillyimage"); } }
        internal static Bitmap sillyimageactive { get { return GetBitmap("sillyimageactive"); } }
        internal static Bitmap User_Business_Female { get { return GetBitmap("User_Business_Female"); } }
        internal static Bitmap User_Business_Female_Restricted1 { get { return GetBitmap("User_Business_Female_Restricted1"); } }

        internal static Icon Document { get { return new Icon(new MemoryStream((byte[])ResourceManager.GetObject("Document"))); } }

        internal static string CustomPickerLayout { get { return ResourceManager.GetString("CustomPickerLayout"); } }

        internal static string InvPickerDefaultLayout { get { return ResourceManager.GetString("InvPickerDefaultLayout"); } }
    }
}
