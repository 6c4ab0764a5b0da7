/*
 * Loads the form's bitmaps from the assembly's embedded resources; all four image properties share
 * one ResourceManager created on first read.
 */
namespace CreateMCP.Properties
{
    /// <summary>
    /// The form's images, from Properties/Resources.resx (manifest "CreateMCP.Properties.Resources").
    /// </summary>
    internal static class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                // The base name must equal the embedded .resx manifest name, or each GetObject
                // call throws MissingManifestResourceException.
                if (resourceMan == null)
                    resourceMan = new global::System.Resources.ResourceManager("CreateMCP.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        /// <summary>
        /// A key missing from the .resx makes GetObject return null, and the cast passes that null
        /// through.
        /// </summary>
        internal static global::System.Drawing.Bitmap topmost => (global::System.Drawing.Bitmap)ResourceManager.GetObject("topmost");
        internal static global::System.Drawing.Bitmap notice => (global::System.Drawing.Bitmap)ResourceManager.GetObject("notice");
        internal static global::System.Drawing.Bitmap bg_opt => (global::System.Drawing.Bitmap)ResourceManager.GetObject("bg_opt");
        internal static global::System.Drawing.Bitmap Warning => (global::System.Drawing.Bitmap)ResourceManager.GetObject("Warning");
    }
}
