// Stands in for the product's web services: an HttpListener that answers the SOAP 1.1
// document/literal wrapped calls of the client proxies. The proxies of 002 and 004 are the contract:
// the path's last segment names the service, the body's element the call, and the call's parameters
// and result are (de)serialized with XmlSerializer by the proxy method's types.
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Net;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Xml;
using System.Xml.Serialization;

namespace Genesis.Stubs.WebServices
{
    public class Server
    {
        const string soapNamespace = "http://schemas.xmlsoap.org/soap/envelope/";
        const string serviceNamespace = "http://genesis.example/";
        static readonly Dictionary<string, Type> contracts = new Dictionary<string, Type>(StringComparer.OrdinalIgnoreCase)
        {
            { "Module.ASMX", typeof(Genesis.Client.Module.WebService.Module.Module) },
            { "Security.ASMX", typeof(Genesis.Client.Security.WebService.Security.Security) },
            { "Genesis.ASMX", typeof(Genesis.Client.Common.WebService.Genesis.Genesis) },
            { "Exception.ASMX", typeof(Genesis.Client.Common.WebService.Exception.Exception) },
        };
        static readonly Dictionary<string, XmlSerializer> serializers = new Dictionary<string, XmlSerializer>();
        readonly HttpListener listener = new HttpListener();
        readonly Services services;

        /// <summary>
        /// Reads the address (appSettings "ServerAddress") and the database (connection string
        /// "GenesisConnectionString") from the program's config file. The file is opened itself:
        /// under Mono, once a proxy is made in the process, ConfigurationManager reads an
        /// AppDomain's own config file as empty, and the tests run this server beside the proxies.
        /// </summary>
        public Server()
        {
            Configuration configuration = ConfigurationManager.OpenMappedExeConfiguration(new ExeConfigurationFileMap { ExeConfigFilename = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile }, ConfigurationUserLevel.None);
            KeyValueConfigurationElement address = configuration.AppSettings.Settings["ServerAddress"];
            Address = address != null ? address.Value : "http://localhost:1480/Genesis.WebService/";
            services = new Services(configuration.ConnectionStrings.ConnectionStrings);
            listener.Prefixes.Add(Address);
        }

        public string Address { get; private set; }

        public void Start()
        {
            listener.Start();
            new Thread(listen) { IsBackground = true }.Start();
        }

        public void Stop()
        {
            listener.Close();
        }

        void listen()
        {
            while (listener.IsListening)
            {
                HttpListenerContext context;
                try
                {
                    context = listener.GetContext();
                }
                catch (Exception)
                {
                    // Stop() ends the wait.
                    return;
                }
                ThreadPool.QueueUserWorkItem(state => answer(context));
            }
        }

        /// <summary>
        /// Sends the call's result, or a SOAP fault (HTTP 500) with the error's message.
        /// </summary>
        void answer(HttpListenerContext context)
        {
            byte[] body;
            try
            {
                XmlReader request = XmlReader.Create(context.Request.InputStream);
                request.ReadToFollowing("Body", soapNamespace);
                request.Read();
                request.MoveToContent();
                string operation = request.LocalName;
                string[] segments = context.Request.Url.Segments;
                MethodInfo contract = contracts[segments[segments.Length - 1]].GetMethod(operation);
                ParameterInfo[] parameters = contract.GetParameters();
                object[] arguments = read(request, parameters);
                object result = services.Invoke(operation, parameters, arguments);
                body = envelope(writer =>
                {
                    writer.WriteStartElement(operation + "Response", serviceNamespace);
                    if (contract.ReturnType != typeof(void))
                    {
                        serializer(contract.ReturnType, operation + "Result").Serialize(writer, result);
                    }
                    writer.WriteEndElement();
                });
                context.Response.StatusCode = 200;
            }
            catch (Exception exception)
            {
                body = envelope(writer =>
                {
                    writer.WriteStartElement("soap", "Fault", soapNamespace);
                    writer.WriteElementString("faultcode", "soap:Server");
                    writer.WriteElementString("faultstring", (exception.InnerException ?? exception).Message);
                    writer.WriteEndElement();
                });
                context.Response.StatusCode = 500;
            }
            context.Response.ContentType = "text/xml; charset=utf-8";
            context.Response.OutputStream.Write(body, 0, body.Length);
            context.Response.Close();
        }

        static byte[] envelope(Action<XmlWriter> write)
        {
            MemoryStream stream = new MemoryStream();
            using (XmlWriter writer = XmlWriter.Create(stream, new XmlWriterSettings { Encoding = new UTF8Encoding(false) }))
            {
                writer.WriteStartElement("soap", "Envelope", soapNamespace);
                writer.WriteStartElement("soap", "Body", soapNamespace);
                write(writer);
            }
            return stream.ToArray();
        }

        /// <summary>
        /// Reads the call's parameters from the reader, which stands on the call's element. A
        /// parameter missing from the call is null; an XmlNode parameter is its element as sent.
        /// </summary>
        static object[] read(XmlReader call, ParameterInfo[] parameters)
        {
            object[] arguments = new object[parameters.Length];
            if (call.IsEmptyElement)
            {
                return arguments;
            }
            call.Read();
            while (call.MoveToContent() == XmlNodeType.Element)
            {
                string name = call.LocalName;
                int index = Array.FindIndex(parameters, parameter => parameter.Name == name);
                if (index < 0)
                {
                    call.Skip();
                }
                else if (parameters[index].ParameterType == typeof(XmlNode))
                {
                    arguments[index] = new XmlDocument().ReadNode(call);
                }
                else
                {
                    arguments[index] = serializer(parameters[index].ParameterType, name).Deserialize(call);
                }
            }
            return arguments;
        }

        static XmlSerializer serializer(Type type, string elementName)
        {
            lock (serializers)
            {
                XmlSerializer serializer;
                if (!serializers.TryGetValue(type.FullName + " " + elementName, out serializer))
                {
                    serializer = new XmlSerializer(type, new XmlRootAttribute(elementName) { Namespace = serviceNamespace });
                    serializers.Add(type.FullName + " " + elementName, serializer);
                }
                return serializer;
            }
        }
    }
}
