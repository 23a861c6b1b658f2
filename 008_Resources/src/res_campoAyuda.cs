/*
 * Gives lazy, shared access to the "Resources.res_campoAyuda" resources embedded in this assembly,
 * and holds a settable culture in a static field.
 */
namespace Resources {
    using System.Globalization;
    using System.Resources;

    public partial class res_campoAyuda {

        private static ResourceManager resourceMan;

        private static CultureInfo resourceCulture;

        internal static ResourceManager ResourceManager {
            get {
                // The manager is built on first access and then reused.
                if (resourceMan == null) {
                    resourceMan = new ResourceManager("Resources.res_campoAyuda", typeof(res_campoAyuda).Assembly);
                }
                return resourceMan;
            }
        }

        /// <summary>
        /// Stays null until assigned.
        /// </summary>
        public static CultureInfo Culture {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }
    }
}
