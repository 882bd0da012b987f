namespace Genesis.Client.Common.WebService.Genesis {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    using System.Xml.Serialization;
    using System.Data;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30128.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="GenesisSoap", Namespace="http://genesis.example/")]
    public class Genesis : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/ExecuteTable", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable ExecuteTable(string CommandText, string ConnectionStringName, CommandType CommandType, string TableName, DataParameter[] Parameters) {
            object[] results = this.Invoke("ExecuteTable", new object[] {
                        CommandText,
                        ConnectionStringName,
                        CommandType,
                        TableName,
                        Parameters});
            return ((System.Data.DataTable)(results[0]));
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/ExecuteScalar", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public object ExecuteScalar(string CommandText, string ConnectionStringName, CommandType CommandType, string TableName, DataParameter[] Parameters) {
            object[] results = this.Invoke("ExecuteScalar", new object[] {
                        CommandText,
                        ConnectionStringName,
                        CommandType,
                        TableName,
                        Parameters});
            return ((object)(results[0]));
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30128.1")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://genesis.example/")]
    public enum CommandType {
        
        Text,
        
        StoredProcedure,
        
        TableDirect,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30128.1")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://genesis.example/")]
    public partial class DataParameter {
        
        private string nameField;
        
        private object valueField;
        
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        public object Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
}
