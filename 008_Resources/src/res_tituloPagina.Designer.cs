namespace Resources {
    using System.Resources;

    /// <summary>
    ///   A strongly-typed resource class for the page titles.
    /// </summary>
    public class res_tituloPagina {

        private static ResourceManager resourceMan;

        internal static ResourceManager ResourceManager {
            get {
                if (resourceMan == null) {
                    resourceMan = new ResourceManager("Resources.res_tituloPagina", typeof(res_tituloPagina).Assembly);
                }
                return resourceMan;
            }
        }

        public static string forms_general_enviarmail {
            get {
                return ResourceManager.GetString("forms_general_enviarmail");
            }
        }
    }
}
