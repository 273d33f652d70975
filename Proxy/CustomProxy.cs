/*
 * Implements IWebProxy from the "proxyGroup/basicProxy" section, which the static constructor
 * loads once and all instances share. GetProxy returns the configured address, or uses the system
 * proxy when that address is "auto". Credentials builds a new NetworkCredential on each read, and
 * IsBypassed skips the proxy for local hosts.
 */
using Proxy.Configuration;
using System;
using System.Configuration;
using System.Net;

namespace Proxy
{
    public class CustomProxy : IWebProxy
    {

        static CustomProxySection settings;

        static CustomProxy()
        {
            try
            {
                settings = ConfigurationManager.GetSection(@"proxyGroup/basicProxy") as CustomProxySection;
            }
            catch (Exception ex)
            {
                // Load errors are written to the console and not rethrown.
                Console.WriteLine(ex.Message);
            }
        }

        public ICredentials Credentials
        {
            get 
            {
                // An empty domain uses the two-argument credential. A domain such as "CORP" takes
                // the three-argument form.
                if (settings.ProxyUserDomain.ToLowerInvariant() == "")
                {
                    return new NetworkCredential(settings.ProxyUserName, settings.ProxyUserPassword);
                }
                else
                {
                    return new NetworkCredential(settings.ProxyUserName, settings.ProxyUserPassword, settings.ProxyUserDomain);
                }
                
            }
            // Assigned credentials are discarded, so reads always reflect configuration.
            set {}
        }

        public Uri GetProxy(Uri destination)
        {
            // The check ignores case, so "AUTO" also selects the system proxy.
            if (settings.ProxyHostAddress.ToLowerInvariant() == "auto")
            {
                IWebProxy proxy = WebRequest.GetSystemWebProxy();
                return proxy.GetProxy(destination);
            }
            else
                return new Uri(settings.ProxyHostAddress);
        }

        public bool IsBypassed(Uri host)
        {
            // Authority includes any port, so "localhost:8080" is also bypassed.
            if (host.Authority.ToLowerInvariant().StartsWith("localhost") || host.Authority.ToLowerInvariant().StartsWith("127.0.0.1"))
                return true;
            else
                return false;
        }

    }
}
