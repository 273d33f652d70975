/*
 * Tests that CustomProxy turns the basicProxy config values into credentials, a proxy address and
 * bypass decisions. Each test fills a config section through the With helper, then checks
 * Credentials, GetProxy or IsBypassed on the new proxy.
 */
using System;
using System.Net;
using System.Reflection;
using Proxy;
using Xunit;

public class CustomProxyTests
{
    // A CustomProxy over the given basicProxy values, as if they had been read from the config.
    static CustomProxy With(string host, string user, string password, string domain)
    {
        Type sectionType = typeof(CustomProxy).Assembly.GetType("Proxy.Configuration.CustomProxySection");
        // Passing true lets Activator use a non-public parameterless constructor.
        object section = Activator.CreateInstance(sectionType, true);
        sectionType.GetProperty("ProxyHostAddress").SetValue(section, host);
        sectionType.GetProperty("ProxyUserName").SetValue(section, user);
        sectionType.GetProperty("ProxyUserPassword").SetValue(section, password);
        sectionType.GetProperty("ProxyUserDomain").SetValue(section, domain);
        // Sets the private static settings field before the constructor runs; as it is static,
        // each With call replaces the values set by the previous one.
        typeof(CustomProxy).GetField("settings", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, section);
        return new CustomProxy();
    }

    [Fact]
    public void CredentialsCarryTheDomainOnlyWhenOneIsSet()
    {
        // With an empty domain, the credential's Domain stays empty rather than null.
        var plain = (NetworkCredential)With("auto", "user", "secret", "").Credentials;
        Assert.Equal(new[] { "user", "secret", "" }, new[] { plain.UserName, plain.Password, plain.Domain });
        var withDomain = (NetworkCredential)With("auto", "user", "secret", "CORP").Credentials;
        Assert.Equal("CORP", withDomain.Domain);
    }

    [Fact]
    public void AutoInAnyCaseAsksTheSystemProxyElseTheAddressIsUsed()
    {
        var destination = new Uri("http://service.test/XmlDataServiceCO.asmx");
        // The mixed-case "AuTo" must match the system proxy's answer.
        Assert.Equal(WebRequest.GetSystemWebProxy().GetProxy(destination), With("AuTo", "u", "p", "").GetProxy(destination));
        Assert.Equal(new Uri("http://proxy.test:3128"), With("http://proxy.test:3128", "u", "p", "").GetProxy(destination));
        // A bare host with no scheme is not a valid absolute Uri, so GetProxy throws.
        Assert.Throws<UriFormatException>(() => With("proxy.test", "u", "p", "").GetProxy(destination));
    }

    [Fact]
    public void OnlyLocalhostAnd127001AreBypassed()
    {
        var proxy = With("auto", "u", "p", "");
        Assert.True(proxy.IsBypassed(new Uri("http://localhost:8080/a")));
        Assert.True(proxy.IsBypassed(new Uri("http://LOCALHOST/a")));
        Assert.True(proxy.IsBypassed(new Uri("http://127.0.0.1:8731/a")));
        Assert.False(proxy.IsBypassed(new Uri("http://127.0.0.2:8731/a")));
        Assert.False(proxy.IsBypassed(new Uri("http://service.test/a")));
    }
}
