/*
 * Reads proxy settings from the application configuration: a proxy host address, plus the user
 * name, password and optional domain used to log in to it. Each property reads and writes the
 * section's base indexer under the key held in its matching constant.
 */
using System.Configuration;

namespace Proxy.Configuration
{
    class CustomProxySection : ConfigurationSection
    {

        /// <summary>
        /// These constants are used both in the attributes and in the indexer, so each
        /// configuration attribute name must match its constant's value.
        /// </summary>
        internal const string proxyHostAddress = "proxyHostAddress";
        internal const string proxyUserName = "proxyUserName";
        internal const string proxyUserPassword = "proxyUserPassword";
        internal const string proxyUserDomain = "proxyUserDomain";

        [ConfigurationProperty(proxyHostAddress, IsRequired = true, DefaultValue = null)]
        public string ProxyHostAddress
        {
            get { return (string)base[proxyHostAddress]; }
            set { base[proxyHostAddress] = value; }
        }

        [ConfigurationProperty(proxyUserName, IsRequired = true, DefaultValue = null)]
        public string ProxyUserName
        {
            get { return (string)base[proxyUserName]; }
            set { base[proxyUserName] = value; }
        }


        [ConfigurationProperty(proxyUserPassword, IsRequired = true, DefaultValue = null)]
        public string ProxyUserPassword
        {
            get { return (string)base[proxyUserPassword]; }
            set { base[proxyUserPassword] = value; }
        }

        /// <summary>
        /// The domain is the only optional attribute. The configuration system reports an error
        /// when any of the other three is absent.
        /// </summary>
        [ConfigurationProperty(proxyUserDomain, IsRequired = false, DefaultValue = null)]
        public string ProxyUserDomain
        {
            get { return (string)base[proxyUserDomain]; }
            set { base[proxyUserDomain] = value; }
        }

    }
}
