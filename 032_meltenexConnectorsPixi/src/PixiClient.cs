using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Linq;
using meltenex.Connectors.Pixi.Events;
using meltenex.Connectors.Pixi.Exceptions;
using meltenex.Connectors.Pixi.Readers;

namespace meltenex.Connectors.Pixi
{
    /// <summary>
    /// SOAP client of the pixi* API. Calls a method with the properties of an (anonymous) object as parameters
    /// and returns one reader per returned row. The WSDL (endpoint/?wsdl) tells the methods and their parameters.
    /// </summary>
    public class PixiClient
    {
        private static readonly XNamespace m_soap = "http://schemas.xmlsoap.org/soap/envelope/";
        private static readonly XNamespace m_wsdlNs = "http://schemas.xmlsoap.org/wsdl/";

        private readonly Uri m_endpoint;
        private readonly string m_namespace;
        private readonly string m_authorization;
        private readonly bool m_debug;
        private readonly WebProxy m_proxy;
        private XDocument m_wsdl;

        /// <summary>How often a call is repeated after a connection error or server error</summary>
        public int RetryMax { get; set; }

        /// <summary>Seconds to wait before a call is repeated</summary>
        public int RetryWait { get; set; }

        public event EventHandler<CallRetryEventArgs> CallRetried;

        /// <param name="debug">true: writes each request and response to the trace</param>
        public PixiClient(Uri endpoint, string ns, string user, string pwd, bool debug, WebProxy proxy)
        {
            m_endpoint = endpoint;
            m_namespace = ns;
            m_authorization = "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(user + ":" + pwd));
            m_debug = debug;
            m_proxy = proxy;
        }

        /// <summary>
        /// Calls a pixi* API method; each property of anonParams is sent as a parameter of the same name.
        /// </summary>
        public List<T> Call<T>(string method, object anonParams) where T : PixiReader, new()
        {
            if (!Operation(method).Any())
                throw new ActionDoesNotExistException();

            XNamespace ns = m_namespace;
            var request = new XDocument(new XElement(m_soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", m_soap),
                new XElement(m_soap + "Body", new XElement(ns + method,
                    anonParams.GetType().GetProperties().Select(p => new XElement(p.Name, Convert.ToString(p.GetValue(anonParams, null), CultureInfo.InvariantCulture)))))));

            var response = XDocument.Parse(Send(m_endpoint.ToString(), request.ToString(), m_namespace + "#" + method));
            return response.Descendants().Where(e => e.Name.LocalName == "row").Select(e => { var reader = new T(); reader.SetRow(e); return reader; }).ToList();
        }

        /// <summary>
        /// true if the WSDL names the parameter for the method
        /// </summary>
        public bool ParameterExists(string method, string param)
        {
            var messages = Operation(method).Elements(m_wsdlNs + "input").Select(i => ((string)i.Attribute("message") ?? "").Split(':').Last());
            return Wsdl.Root.Elements(m_wsdlNs + "message").Where(m => messages.Contains((string)m.Attribute("name")))
                .Elements(m_wsdlNs + "part").Any(p => (string)p.Attribute("name") == param);
        }

        private IEnumerable<XElement> Operation(string method)
        {
            return Wsdl.Root.Elements(m_wsdlNs + "portType").Elements(m_wsdlNs + "operation").Where(o => (string)o.Attribute("name") == method);
        }

        /// <summary>
        /// The WSDL of the endpoint, loaded once; its targetNamespace must be the namespace given
        /// </summary>
        private XDocument Wsdl
        {
            get
            {
                if (m_wsdl == null)
                {
                    var wsdl = XDocument.Parse(Send(m_endpoint.ToString().TrimEnd('/', '\\') + "/?wsdl", null, null));
                    var found = wsdl.Descendants().Select(e => (string)e.Attribute("targetNamespace")).Where(n => n != null).Distinct().ToList();
                    if (!found.Contains(m_namespace))
                        throw new InvalidNamespaceException(found);
                    m_wsdl = wsdl;
                }
                return m_wsdl;
            }
        }

        /// <summary>
        /// GET (request null) or SOAP POST; repeats the call RetryMax times after connection and server errors
        /// </summary>
        private string Send(string address, string request, string soapAction)
        {
            for (int retry = 0; ; retry++)
            {
                try
                {
                    using (var client = new CustomWebClient { Encoding = Encoding.UTF8 })
                    {
                        if (m_proxy != null) client.Proxy = m_proxy;
                        client.Headers[HttpRequestHeader.Authorization] = m_authorization;
                        if (m_debug) Trace.WriteLine(address + Environment.NewLine + request, "PixiClient");
                        string response;
                        if (request == null)
                            response = client.DownloadString(address);
                        else
                        {
                            client.Headers[HttpRequestHeader.ContentType] = "text/xml; charset=utf-8";
                            client.Headers["SOAPAction"] = "\"" + soapAction + "\"";
                            response = client.UploadString(address, request);
                        }
                        if (m_debug) Trace.WriteLine(response, "PixiClient");
                        return response;
                    }
                }
                catch (WebException ex)
                {
                    var status = (int?)(ex.Response as HttpWebResponse)?.StatusCode;
                    if (status == 401) throw new InvalidCredentialsException();
                    if (status == 404) throw new InvalidEndpointException();
                    if (status < 500 || (status == 500 && IsSoapFault(ex.Response))) throw new InvalidRequestException();
                    if (retry >= RetryMax) throw;
                    CallRetried?.Invoke(this, new CallRetryEventArgs(ex, retry + 1));
                    Thread.Sleep(RetryWait * 1000);
                }
            }
        }

        private static bool IsSoapFault(WebResponse response)
        {
            try
            {
                using (var reader = new StreamReader(response.GetResponseStream()))
                    return XDocument.Parse(reader.ReadToEnd()).Descendants(m_soap + "Fault").Any();
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
