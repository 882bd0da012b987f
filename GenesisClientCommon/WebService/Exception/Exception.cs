namespace Genesis.Client.Common.WebService.Exception {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    using System.Xml;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30128.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="ExceptionSoap", Namespace="http://genesis.example/")]
    public class Exception : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/LogException", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void LogException(System.Xml.XmlNode ExceptionXml) {
            this.Invoke("LogException", new object[] {
                        ExceptionXml});
        }
    }
}
