/*
 * Sends an exception and its inner-exception chain as XML to a remote logging web service. The
 * constructor points the service at ServerAddress plus the Exception.ASMX endpoint. LogException
 * wraps the nested Exception elements in a Root element and appends a ClientInformation element
 * holding the machine's first resolved address and the current user name. It then passes the root
 * node to the service. Any failure along the way is rethrown as a new exception whose inner
 * exception is the one being logged.
 */
using System;
using System.Xml;

namespace Genesis.Client.Common.Classes
{
    public class ExceptionProvider : Genesis.Common.Classes.ServiceProviderBase, Genesis.Common.Interfaces.IServiceProvider
    {
        public ExceptionProvider()
        {
            base.WebService = new Genesis.Client.Common.WebService.Exception.Exception();
            base.WebService.Url = ServerAddress + "Exception.ASMX";
        }

        public void LogException(Exception Exception)
        {
            try
            {
                XmlDocument doc = new XmlDocument();
                doc.LoadXml("<?xml version=\"1.0\" encoding=\"utf-8\" ?><Root></Root>");
                XmlNode root = doc.DocumentElement;
                root.InnerXml = this.processExceptionXml(Exception);
                XmlNode clientInformationNode = doc.CreateElement("ClientInformation");
                clientInformationNode.InnerXml = String.Format("<localaddress>{0}</localaddress><username>{1}</username>", System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName()).AddressList[0], Environment.UserName);
                root.AppendChild(clientInformationNode);
                (base.WebService as Genesis.Client.Common.WebService.Exception.Exception).LogException(root);
            }
            catch
            {
                throw new Exception("Unable to connect to exception server", Exception);
            }
        }

        /// <summary>
        /// Each inner exception's element is appended before the parent's closing tag, so the
        /// elements nest. For example, a chain of two exceptions yields one Exception element that
        /// contains the second.
        /// </summary>
        protected string processExceptionXml(Exception exception)
        {
            string result = String.Format("<Exception> <Message><![CDATA[{0}]]></Message> <Source><![CDATA[{1}]]></Source> <StackTrace><![CDATA[{2}]]></StackTrace> ", exception.Message, exception.Source, exception.StackTrace);   
            if (exception.InnerException != null)
            {
                result += processExceptionXml(exception.InnerException);
            }
            result += "</Exception>";
            return result;
        }
    }
}
