namespace Genesis.Client.Security.WebService.Security {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30128.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="SecuritySoap", Namespace="http://genesis.example/")]
    public class Security : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/AuthorizeUser", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Guid AuthorizeUser(string Username, string Password, System.Guid ApplicationGuid) {
            object[] results = this.Invoke("AuthorizeUser", new object[] {
                        Username,
                        Password,
                        ApplicationGuid});
            return ((System.Guid)(results[0]));
        }
    }
}
