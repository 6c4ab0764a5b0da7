/*
 * Gives the form its logo bitmap, read from embedded resources through one lazily built
 * ResourceManager.
 */
namespace VelleRa.Properties
{
    /// <summary>
    /// The form's images, from Properties/Resources.resx (manifest "VelleRa.Properties.Resources").
    /// </summary>
    internal static class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                // If this base name stops matching the compiled .resx, GetObject throws
                // MissingManifestResourceException instead of returning an image.
                if (resourceMan == null)
                    resourceMan = new global::System.Resources.ResourceManager("VelleRa.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        internal static global::System.Drawing.Bitmap SYVODEX_logo => (global::System.Drawing.Bitmap)ResourceManager.GetObject("SYVODEX_logo");
    }
}
