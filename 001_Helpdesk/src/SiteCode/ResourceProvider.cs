using System;
using System.Globalization;
using System.Resources;
using System.Web.Compilation;

// Serves the site's global resources ("Resource": GetGlobalResourceObject and the
// <%$ Resources:Resource, ... %> expressions) from Resources/Resource.resx, which is compiled into
// the site's assembly as Resources.Resource (web.config: globalization resourceProviderFactoryType).
public class ResourceProviderFactory : System.Web.Compilation.ResourceProviderFactory
{
    public override IResourceProvider CreateGlobalResourceProvider(string classKey)
    {
        return new Provider(Resources.Resource.ResourceManager);
    }

    public override IResourceProvider CreateLocalResourceProvider(string virtualPath)
    {
        return new Provider(null);
    }

    private class Provider : IResourceProvider
    {
        private ResourceManager m_manager;

        public Provider(ResourceManager manager)
        {
            m_manager = manager;
        }

        public object GetObject(string resourceKey, CultureInfo culture)
        {
            return m_manager == null ? null : m_manager.GetObject(resourceKey, culture ?? CultureInfo.CurrentUICulture);
        }

        public IResourceReader ResourceReader
        {
            get { return null; }
        }
    }
}
