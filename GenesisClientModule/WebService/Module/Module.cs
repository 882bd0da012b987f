namespace Genesis.Client.Module.WebService.Module {
    using System;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System.ComponentModel;
    using System.Data;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30128.1")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="ModuleSoap", Namespace="http://genesis.example/")]
    public class Module : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private System.Threading.SendOrPostCallback GetApplicationRibbonsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetRibbonBarsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetBarItemsOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetApplicationFilesOperationCompleted;
        
        private System.Threading.SendOrPostCallback GetApplicationCommandsOperationCompleted;
        
        private System.Threading.SendOrPostCallback ApplicationGetListOperationCompleted;
        
        private System.Threading.SendOrPostCallback ApplicationGetByApplicationGuidOperationCompleted;
        
        private System.Threading.SendOrPostCallback ApplicationUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback ApplicationInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback FileGetListOperationCompleted;
        
        private System.Threading.SendOrPostCallback FileGetByFileGuidOperationCompleted;
        
        private System.Threading.SendOrPostCallback FileGetByFileTypeIdOperationCompleted;
        
        private System.Threading.SendOrPostCallback FileUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback FileInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommandGetListOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommandGetListWithNullRecordOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommandGetByCommandGuidOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommandUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback CommandInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback RibbonGetListOperationCompleted;
        
        private System.Threading.SendOrPostCallback RibbonGetByRibbonGuidOperationCompleted;
        
        private System.Threading.SendOrPostCallback RibbonUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback RibbonInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback RibbonBarGetListOperationCompleted;
        
        private System.Threading.SendOrPostCallback RibbonBarGetByRibbonBarGuidOperationCompleted;
        
        private System.Threading.SendOrPostCallback RibbonBarUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback RibbonBarInsertOperationCompleted;
        
        private System.Threading.SendOrPostCallback BarItemGetListOperationCompleted;
        
        private System.Threading.SendOrPostCallback BarItemGetListWithNullRecordOperationCompleted;
        
        private System.Threading.SendOrPostCallback BarItemGetByBarItemGuidOperationCompleted;
        
        private System.Threading.SendOrPostCallback BarItemUpdateOperationCompleted;
        
        private System.Threading.SendOrPostCallback BarItemInsertOperationCompleted;
        
        private bool useDefaultCredentialsSetExplicitly;
        
        public Module() {
            this.Url = global::Genesis.Client.Module.Properties.Settings.Default.Genesis_Client_Module_WebService_Module_Module;
            if ((this.IsLocalFileSystemWebService(this.Url) == true)) {
                this.UseDefaultCredentials = true;
                this.useDefaultCredentialsSetExplicitly = false;
            }
            else {
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        public new string Url {
            get {
                return base.Url;
            }
            set {
                if ((((this.IsLocalFileSystemWebService(base.Url) == true) 
                            && (this.useDefaultCredentialsSetExplicitly == false)) 
                            && (this.IsLocalFileSystemWebService(value) == false))) {
                    base.UseDefaultCredentials = false;
                }
                base.Url = value;
            }
        }
        
        public new bool UseDefaultCredentials {
            get {
                return base.UseDefaultCredentials;
            }
            set {
                base.UseDefaultCredentials = value;
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }
        
        public event GetApplicationRibbonsCompletedEventHandler GetApplicationRibbonsCompleted;
        
        public event GetRibbonBarsCompletedEventHandler GetRibbonBarsCompleted;
        
        public event GetBarItemsCompletedEventHandler GetBarItemsCompleted;
        
        public event GetApplicationFilesCompletedEventHandler GetApplicationFilesCompleted;
        
        public event GetApplicationCommandsCompletedEventHandler GetApplicationCommandsCompleted;
        
        public event ApplicationGetListCompletedEventHandler ApplicationGetListCompleted;
        
        public event ApplicationGetByApplicationGuidCompletedEventHandler ApplicationGetByApplicationGuidCompleted;
        
        public event ApplicationUpdateCompletedEventHandler ApplicationUpdateCompleted;
        
        public event ApplicationInsertCompletedEventHandler ApplicationInsertCompleted;
        
        public event FileGetListCompletedEventHandler FileGetListCompleted;
        
        public event FileGetByFileGuidCompletedEventHandler FileGetByFileGuidCompleted;
        
        public event FileGetByFileTypeIdCompletedEventHandler FileGetByFileTypeIdCompleted;
        
        public event FileUpdateCompletedEventHandler FileUpdateCompleted;
        
        public event FileInsertCompletedEventHandler FileInsertCompleted;
        
        public event CommandGetListCompletedEventHandler CommandGetListCompleted;
        
        public event CommandGetListWithNullRecordCompletedEventHandler CommandGetListWithNullRecordCompleted;
        
        public event CommandGetByCommandGuidCompletedEventHandler CommandGetByCommandGuidCompleted;
        
        public event CommandUpdateCompletedEventHandler CommandUpdateCompleted;
        
        public event CommandInsertCompletedEventHandler CommandInsertCompleted;
        
        public event RibbonGetListCompletedEventHandler RibbonGetListCompleted;
        
        public event RibbonGetByRibbonGuidCompletedEventHandler RibbonGetByRibbonGuidCompleted;
        
        public event RibbonUpdateCompletedEventHandler RibbonUpdateCompleted;
        
        public event RibbonInsertCompletedEventHandler RibbonInsertCompleted;
        
        public event RibbonBarGetListCompletedEventHandler RibbonBarGetListCompleted;
        
        public event RibbonBarGetByRibbonBarGuidCompletedEventHandler RibbonBarGetByRibbonBarGuidCompleted;
        
        public event RibbonBarUpdateCompletedEventHandler RibbonBarUpdateCompleted;
        
        public event RibbonBarInsertCompletedEventHandler RibbonBarInsertCompleted;
        
        public event BarItemGetListCompletedEventHandler BarItemGetListCompleted;
        
        public event BarItemGetListWithNullRecordCompletedEventHandler BarItemGetListWithNullRecordCompleted;
        
        public event BarItemGetByBarItemGuidCompletedEventHandler BarItemGetByBarItemGuidCompleted;
        
        public event BarItemUpdateCompletedEventHandler BarItemUpdateCompleted;
        
        public event BarItemInsertCompletedEventHandler BarItemInsertCompleted;

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/GetApplicationRibbons", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable GetApplicationRibbons(System.Guid SessionGuid) {
            object[] results = this.Invoke("GetApplicationRibbons", new object[] {
                        SessionGuid});
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void GetApplicationRibbonsAsync(System.Guid SessionGuid) {
            this.GetApplicationRibbonsAsync(SessionGuid, null);
        }
        
        public void GetApplicationRibbonsAsync(System.Guid SessionGuid, object userState) {
            if ((this.GetApplicationRibbonsOperationCompleted == null)) {
                this.GetApplicationRibbonsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetApplicationRibbonsOperationCompleted);
            }
            this.InvokeAsync("GetApplicationRibbons", new object[] {
                        SessionGuid}, this.GetApplicationRibbonsOperationCompleted, userState);
        }
        
        private void OnGetApplicationRibbonsOperationCompleted(object arg) {
            if ((this.GetApplicationRibbonsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetApplicationRibbonsCompleted(this, new GetApplicationRibbonsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/GetRibbonBars", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable GetRibbonBars(System.Guid SessionGuid, System.Guid RibbonGuid) {
            object[] results = this.Invoke("GetRibbonBars", new object[] {
                        SessionGuid,
                        RibbonGuid});
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void GetRibbonBarsAsync(System.Guid SessionGuid, System.Guid RibbonGuid) {
            this.GetRibbonBarsAsync(SessionGuid, RibbonGuid, null);
        }
        
        public void GetRibbonBarsAsync(System.Guid SessionGuid, System.Guid RibbonGuid, object userState) {
            if ((this.GetRibbonBarsOperationCompleted == null)) {
                this.GetRibbonBarsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetRibbonBarsOperationCompleted);
            }
            this.InvokeAsync("GetRibbonBars", new object[] {
                        SessionGuid,
                        RibbonGuid}, this.GetRibbonBarsOperationCompleted, userState);
        }
        
        private void OnGetRibbonBarsOperationCompleted(object arg) {
            if ((this.GetRibbonBarsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetRibbonBarsCompleted(this, new GetRibbonBarsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/GetBarItems", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable GetBarItems(System.Guid SessionGuid, System.Guid RibbonBarGuid, System.Guid ParentBarItemGuid) {
            object[] results = this.Invoke("GetBarItems", new object[] {
                        SessionGuid,
                        RibbonBarGuid,
                        ParentBarItemGuid});
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void GetBarItemsAsync(System.Guid SessionGuid, System.Guid RibbonBarGuid, System.Guid ParentBarItemGuid) {
            this.GetBarItemsAsync(SessionGuid, RibbonBarGuid, ParentBarItemGuid, null);
        }
        
        public void GetBarItemsAsync(System.Guid SessionGuid, System.Guid RibbonBarGuid, System.Guid ParentBarItemGuid, object userState) {
            if ((this.GetBarItemsOperationCompleted == null)) {
                this.GetBarItemsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetBarItemsOperationCompleted);
            }
            this.InvokeAsync("GetBarItems", new object[] {
                        SessionGuid,
                        RibbonBarGuid,
                        ParentBarItemGuid}, this.GetBarItemsOperationCompleted, userState);
        }
        
        private void OnGetBarItemsOperationCompleted(object arg) {
            if ((this.GetBarItemsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetBarItemsCompleted(this, new GetBarItemsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/GetApplicationFiles", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable GetApplicationFiles(System.Guid SessionGuid, System.Guid ApplicationGuid) {
            object[] results = this.Invoke("GetApplicationFiles", new object[] {
                        SessionGuid,
                        ApplicationGuid});
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void GetApplicationFilesAsync(System.Guid SessionGuid, System.Guid ApplicationGuid) {
            this.GetApplicationFilesAsync(SessionGuid, ApplicationGuid, null);
        }
        
        public void GetApplicationFilesAsync(System.Guid SessionGuid, System.Guid ApplicationGuid, object userState) {
            if ((this.GetApplicationFilesOperationCompleted == null)) {
                this.GetApplicationFilesOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetApplicationFilesOperationCompleted);
            }
            this.InvokeAsync("GetApplicationFiles", new object[] {
                        SessionGuid,
                        ApplicationGuid}, this.GetApplicationFilesOperationCompleted, userState);
        }
        
        private void OnGetApplicationFilesOperationCompleted(object arg) {
            if ((this.GetApplicationFilesCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetApplicationFilesCompleted(this, new GetApplicationFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/GetApplicationCommands", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable GetApplicationCommands(System.Guid SessionGuid, System.Guid FileGuid) {
            object[] results = this.Invoke("GetApplicationCommands", new object[] {
                        SessionGuid,
                        FileGuid});
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void GetApplicationCommandsAsync(System.Guid SessionGuid, System.Guid FileGuid) {
            this.GetApplicationCommandsAsync(SessionGuid, FileGuid, null);
        }
        
        public void GetApplicationCommandsAsync(System.Guid SessionGuid, System.Guid FileGuid, object userState) {
            if ((this.GetApplicationCommandsOperationCompleted == null)) {
                this.GetApplicationCommandsOperationCompleted = new System.Threading.SendOrPostCallback(this.OnGetApplicationCommandsOperationCompleted);
            }
            this.InvokeAsync("GetApplicationCommands", new object[] {
                        SessionGuid,
                        FileGuid}, this.GetApplicationCommandsOperationCompleted, userState);
        }
        
        private void OnGetApplicationCommandsOperationCompleted(object arg) {
            if ((this.GetApplicationCommandsCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.GetApplicationCommandsCompleted(this, new GetApplicationCommandsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/ApplicationGetList", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable ApplicationGetList() {
            object[] results = this.Invoke("ApplicationGetList", new object[0]);
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void ApplicationGetListAsync() {
            this.ApplicationGetListAsync(null);
        }
        
        public void ApplicationGetListAsync(object userState) {
            if ((this.ApplicationGetListOperationCompleted == null)) {
                this.ApplicationGetListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnApplicationGetListOperationCompleted);
            }
            this.InvokeAsync("ApplicationGetList", new object[0], this.ApplicationGetListOperationCompleted, userState);
        }
        
        private void OnApplicationGetListOperationCompleted(object arg) {
            if ((this.ApplicationGetListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ApplicationGetListCompleted(this, new ApplicationGetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/ApplicationGetByApplicationGuid", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable ApplicationGetByApplicationGuid(System.Guid ApplicationGuid) {
            object[] results = this.Invoke("ApplicationGetByApplicationGuid", new object[] {
                        ApplicationGuid});
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void ApplicationGetByApplicationGuidAsync(System.Guid ApplicationGuid) {
            this.ApplicationGetByApplicationGuidAsync(ApplicationGuid, null);
        }
        
        public void ApplicationGetByApplicationGuidAsync(System.Guid ApplicationGuid, object userState) {
            if ((this.ApplicationGetByApplicationGuidOperationCompleted == null)) {
                this.ApplicationGetByApplicationGuidOperationCompleted = new System.Threading.SendOrPostCallback(this.OnApplicationGetByApplicationGuidOperationCompleted);
            }
            this.InvokeAsync("ApplicationGetByApplicationGuid", new object[] {
                        ApplicationGuid}, this.ApplicationGetByApplicationGuidOperationCompleted, userState);
        }
        
        private void OnApplicationGetByApplicationGuidOperationCompleted(object arg) {
            if ((this.ApplicationGetByApplicationGuidCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ApplicationGetByApplicationGuidCompleted(this, new ApplicationGetByApplicationGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/ApplicationUpdate", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool ApplicationUpdate(int ApplicationId, System.Guid ApplicationGuid, string ApplicationName, string ApplicationDescription, int Order, bool Visible) {
            object[] results = this.Invoke("ApplicationUpdate", new object[] {
                        ApplicationId,
                        ApplicationGuid,
                        ApplicationName,
                        ApplicationDescription,
                        Order,
                        Visible});
            return ((bool)(results[0]));
        }
        
        public void ApplicationUpdateAsync(int ApplicationId, System.Guid ApplicationGuid, string ApplicationName, string ApplicationDescription, int Order, bool Visible) {
            this.ApplicationUpdateAsync(ApplicationId, ApplicationGuid, ApplicationName, ApplicationDescription, Order, Visible, null);
        }
        
        public void ApplicationUpdateAsync(int ApplicationId, System.Guid ApplicationGuid, string ApplicationName, string ApplicationDescription, int Order, bool Visible, object userState) {
            if ((this.ApplicationUpdateOperationCompleted == null)) {
                this.ApplicationUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnApplicationUpdateOperationCompleted);
            }
            this.InvokeAsync("ApplicationUpdate", new object[] {
                        ApplicationId,
                        ApplicationGuid,
                        ApplicationName,
                        ApplicationDescription,
                        Order,
                        Visible}, this.ApplicationUpdateOperationCompleted, userState);
        }
        
        private void OnApplicationUpdateOperationCompleted(object arg) {
            if ((this.ApplicationUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ApplicationUpdateCompleted(this, new ApplicationUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/ApplicationInsert", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int ApplicationInsert(System.Guid ApplicationGuid, string ApplicationName, string ApplicationDescription, int Order, bool Visible) {
            object[] results = this.Invoke("ApplicationInsert", new object[] {
                        ApplicationGuid,
                        ApplicationName,
                        ApplicationDescription,
                        Order,
                        Visible});
            return ((int)(results[0]));
        }
        
        public void ApplicationInsertAsync(System.Guid ApplicationGuid, string ApplicationName, string ApplicationDescription, int Order, bool Visible) {
            this.ApplicationInsertAsync(ApplicationGuid, ApplicationName, ApplicationDescription, Order, Visible, null);
        }
        
        public void ApplicationInsertAsync(System.Guid ApplicationGuid, string ApplicationName, string ApplicationDescription, int Order, bool Visible, object userState) {
            if ((this.ApplicationInsertOperationCompleted == null)) {
                this.ApplicationInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnApplicationInsertOperationCompleted);
            }
            this.InvokeAsync("ApplicationInsert", new object[] {
                        ApplicationGuid,
                        ApplicationName,
                        ApplicationDescription,
                        Order,
                        Visible}, this.ApplicationInsertOperationCompleted, userState);
        }
        
        private void OnApplicationInsertOperationCompleted(object arg) {
            if ((this.ApplicationInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.ApplicationInsertCompleted(this, new ApplicationInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/FileGetList", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable FileGetList() {
            object[] results = this.Invoke("FileGetList", new object[0]);
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void FileGetListAsync() {
            this.FileGetListAsync(null);
        }
        
        public void FileGetListAsync(object userState) {
            if ((this.FileGetListOperationCompleted == null)) {
                this.FileGetListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFileGetListOperationCompleted);
            }
            this.InvokeAsync("FileGetList", new object[0], this.FileGetListOperationCompleted, userState);
        }
        
        private void OnFileGetListOperationCompleted(object arg) {
            if ((this.FileGetListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FileGetListCompleted(this, new FileGetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/FileGetByFileGuid", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable FileGetByFileGuid(System.Guid FileGuid) {
            object[] results = this.Invoke("FileGetByFileGuid", new object[] {
                        FileGuid});
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void FileGetByFileGuidAsync(System.Guid FileGuid) {
            this.FileGetByFileGuidAsync(FileGuid, null);
        }
        
        public void FileGetByFileGuidAsync(System.Guid FileGuid, object userState) {
            if ((this.FileGetByFileGuidOperationCompleted == null)) {
                this.FileGetByFileGuidOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFileGetByFileGuidOperationCompleted);
            }
            this.InvokeAsync("FileGetByFileGuid", new object[] {
                        FileGuid}, this.FileGetByFileGuidOperationCompleted, userState);
        }
        
        private void OnFileGetByFileGuidOperationCompleted(object arg) {
            if ((this.FileGetByFileGuidCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FileGetByFileGuidCompleted(this, new FileGetByFileGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/FileGetByFileTypeId", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable FileGetByFileTypeId(int FileTypeId) {
            object[] results = this.Invoke("FileGetByFileTypeId", new object[] {
                        FileTypeId});
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void FileGetByFileTypeIdAsync(int FileTypeId) {
            this.FileGetByFileTypeIdAsync(FileTypeId, null);
        }
        
        public void FileGetByFileTypeIdAsync(int FileTypeId, object userState) {
            if ((this.FileGetByFileTypeIdOperationCompleted == null)) {
                this.FileGetByFileTypeIdOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFileGetByFileTypeIdOperationCompleted);
            }
            this.InvokeAsync("FileGetByFileTypeId", new object[] {
                        FileTypeId}, this.FileGetByFileTypeIdOperationCompleted, userState);
        }
        
        private void OnFileGetByFileTypeIdOperationCompleted(object arg) {
            if ((this.FileGetByFileTypeIdCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FileGetByFileTypeIdCompleted(this, new FileGetByFileTypeIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/FileUpdate", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool FileUpdate(int FileId, System.Guid FileGuid, System.Guid ApplicationGuid, string FileName, string FileDescription, string FilePath, string FileUrl, int FileTypeId, int VersionMajor, int VersionMinor, int VersionBuild, int VersionRevision, int Order) {
            object[] results = this.Invoke("FileUpdate", new object[] {
                        FileId,
                        FileGuid,
                        ApplicationGuid,
                        FileName,
                        FileDescription,
                        FilePath,
                        FileUrl,
                        FileTypeId,
                        VersionMajor,
                        VersionMinor,
                        VersionBuild,
                        VersionRevision,
                        Order});
            return ((bool)(results[0]));
        }
        
        public void FileUpdateAsync(int FileId, System.Guid FileGuid, System.Guid ApplicationGuid, string FileName, string FileDescription, string FilePath, string FileUrl, int FileTypeId, int VersionMajor, int VersionMinor, int VersionBuild, int VersionRevision, int Order) {
            this.FileUpdateAsync(FileId, FileGuid, ApplicationGuid, FileName, FileDescription, FilePath, FileUrl, FileTypeId, VersionMajor, VersionMinor, VersionBuild, VersionRevision, Order, null);
        }
        
        public void FileUpdateAsync(int FileId, System.Guid FileGuid, System.Guid ApplicationGuid, string FileName, string FileDescription, string FilePath, string FileUrl, int FileTypeId, int VersionMajor, int VersionMinor, int VersionBuild, int VersionRevision, int Order, object userState) {
            if ((this.FileUpdateOperationCompleted == null)) {
                this.FileUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFileUpdateOperationCompleted);
            }
            this.InvokeAsync("FileUpdate", new object[] {
                        FileId,
                        FileGuid,
                        ApplicationGuid,
                        FileName,
                        FileDescription,
                        FilePath,
                        FileUrl,
                        FileTypeId,
                        VersionMajor,
                        VersionMinor,
                        VersionBuild,
                        VersionRevision,
                        Order}, this.FileUpdateOperationCompleted, userState);
        }
        
        private void OnFileUpdateOperationCompleted(object arg) {
            if ((this.FileUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FileUpdateCompleted(this, new FileUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/FileInsert", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int FileInsert(System.Guid FileGuid, System.Guid ApplicationGuid, string FileName, string FileDescription, string FilePath, string FileUrl, int FileTypeId, int VersionMajor, int VersionMinor, int VersionBuild, int VersionRevision, int Order) {
            object[] results = this.Invoke("FileInsert", new object[] {
                        FileGuid,
                        ApplicationGuid,
                        FileName,
                        FileDescription,
                        FilePath,
                        FileUrl,
                        FileTypeId,
                        VersionMajor,
                        VersionMinor,
                        VersionBuild,
                        VersionRevision,
                        Order});
            return ((int)(results[0]));
        }
        
        public void FileInsertAsync(System.Guid FileGuid, System.Guid ApplicationGuid, string FileName, string FileDescription, string FilePath, string FileUrl, int FileTypeId, int VersionMajor, int VersionMinor, int VersionBuild, int VersionRevision, int Order) {
            this.FileInsertAsync(FileGuid, ApplicationGuid, FileName, FileDescription, FilePath, FileUrl, FileTypeId, VersionMajor, VersionMinor, VersionBuild, VersionRevision, Order, null);
        }
        
        public void FileInsertAsync(System.Guid FileGuid, System.Guid ApplicationGuid, string FileName, string FileDescription, string FilePath, string FileUrl, int FileTypeId, int VersionMajor, int VersionMinor, int VersionBuild, int VersionRevision, int Order, object userState) {
            if ((this.FileInsertOperationCompleted == null)) {
                this.FileInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnFileInsertOperationCompleted);
            }
            this.InvokeAsync("FileInsert", new object[] {
                        FileGuid,
                        ApplicationGuid,
                        FileName,
                        FileDescription,
                        FilePath,
                        FileUrl,
                        FileTypeId,
                        VersionMajor,
                        VersionMinor,
                        VersionBuild,
                        VersionRevision,
                        Order}, this.FileInsertOperationCompleted, userState);
        }
        
        private void OnFileInsertOperationCompleted(object arg) {
            if ((this.FileInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.FileInsertCompleted(this, new FileInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/CommandGetList", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable CommandGetList() {
            object[] results = this.Invoke("CommandGetList", new object[0]);
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void CommandGetListAsync() {
            this.CommandGetListAsync(null);
        }
        
        public void CommandGetListAsync(object userState) {
            if ((this.CommandGetListOperationCompleted == null)) {
                this.CommandGetListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommandGetListOperationCompleted);
            }
            this.InvokeAsync("CommandGetList", new object[0], this.CommandGetListOperationCompleted, userState);
        }
        
        private void OnCommandGetListOperationCompleted(object arg) {
            if ((this.CommandGetListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommandGetListCompleted(this, new CommandGetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/CommandGetListWithNullRecord", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable CommandGetListWithNullRecord() {
            object[] results = this.Invoke("CommandGetListWithNullRecord", new object[0]);
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void CommandGetListWithNullRecordAsync() {
            this.CommandGetListWithNullRecordAsync(null);
        }
        
        public void CommandGetListWithNullRecordAsync(object userState) {
            if ((this.CommandGetListWithNullRecordOperationCompleted == null)) {
                this.CommandGetListWithNullRecordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommandGetListWithNullRecordOperationCompleted);
            }
            this.InvokeAsync("CommandGetListWithNullRecord", new object[0], this.CommandGetListWithNullRecordOperationCompleted, userState);
        }
        
        private void OnCommandGetListWithNullRecordOperationCompleted(object arg) {
            if ((this.CommandGetListWithNullRecordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommandGetListWithNullRecordCompleted(this, new CommandGetListWithNullRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/CommandGetByCommandGuid", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable CommandGetByCommandGuid(System.Guid CommandGuid) {
            object[] results = this.Invoke("CommandGetByCommandGuid", new object[] {
                        CommandGuid});
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void CommandGetByCommandGuidAsync(System.Guid CommandGuid) {
            this.CommandGetByCommandGuidAsync(CommandGuid, null);
        }
        
        public void CommandGetByCommandGuidAsync(System.Guid CommandGuid, object userState) {
            if ((this.CommandGetByCommandGuidOperationCompleted == null)) {
                this.CommandGetByCommandGuidOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommandGetByCommandGuidOperationCompleted);
            }
            this.InvokeAsync("CommandGetByCommandGuid", new object[] {
                        CommandGuid}, this.CommandGetByCommandGuidOperationCompleted, userState);
        }
        
        private void OnCommandGetByCommandGuidOperationCompleted(object arg) {
            if ((this.CommandGetByCommandGuidCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommandGetByCommandGuidCompleted(this, new CommandGetByCommandGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/CommandUpdate", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool CommandUpdate(int CommandId, System.Guid CommandGuid, System.Guid FileGuid, string CommandName, string CommandDescription, string CommandCode, string CommandType) {
            object[] results = this.Invoke("CommandUpdate", new object[] {
                        CommandId,
                        CommandGuid,
                        FileGuid,
                        CommandName,
                        CommandDescription,
                        CommandCode,
                        CommandType});
            return ((bool)(results[0]));
        }
        
        public void CommandUpdateAsync(int CommandId, System.Guid CommandGuid, System.Guid FileGuid, string CommandName, string CommandDescription, string CommandCode, string CommandType) {
            this.CommandUpdateAsync(CommandId, CommandGuid, FileGuid, CommandName, CommandDescription, CommandCode, CommandType, null);
        }
        
        public void CommandUpdateAsync(int CommandId, System.Guid CommandGuid, System.Guid FileGuid, string CommandName, string CommandDescription, string CommandCode, string CommandType, object userState) {
            if ((this.CommandUpdateOperationCompleted == null)) {
                this.CommandUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommandUpdateOperationCompleted);
            }
            this.InvokeAsync("CommandUpdate", new object[] {
                        CommandId,
                        CommandGuid,
                        FileGuid,
                        CommandName,
                        CommandDescription,
                        CommandCode,
                        CommandType}, this.CommandUpdateOperationCompleted, userState);
        }
        
        private void OnCommandUpdateOperationCompleted(object arg) {
            if ((this.CommandUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommandUpdateCompleted(this, new CommandUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/CommandInsert", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int CommandInsert(System.Guid CommandGuid, System.Guid FileGuid, string CommandName, string CommandDescription, string CommandCode, string CommandType) {
            object[] results = this.Invoke("CommandInsert", new object[] {
                        CommandGuid,
                        FileGuid,
                        CommandName,
                        CommandDescription,
                        CommandCode,
                        CommandType});
            return ((int)(results[0]));
        }
        
        public void CommandInsertAsync(System.Guid CommandGuid, System.Guid FileGuid, string CommandName, string CommandDescription, string CommandCode, string CommandType) {
            this.CommandInsertAsync(CommandGuid, FileGuid, CommandName, CommandDescription, CommandCode, CommandType, null);
        }
        
        public void CommandInsertAsync(System.Guid CommandGuid, System.Guid FileGuid, string CommandName, string CommandDescription, string CommandCode, string CommandType, object userState) {
            if ((this.CommandInsertOperationCompleted == null)) {
                this.CommandInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnCommandInsertOperationCompleted);
            }
            this.InvokeAsync("CommandInsert", new object[] {
                        CommandGuid,
                        FileGuid,
                        CommandName,
                        CommandDescription,
                        CommandCode,
                        CommandType}, this.CommandInsertOperationCompleted, userState);
        }
        
        private void OnCommandInsertOperationCompleted(object arg) {
            if ((this.CommandInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.CommandInsertCompleted(this, new CommandInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/RibbonGetList", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable RibbonGetList() {
            object[] results = this.Invoke("RibbonGetList", new object[0]);
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void RibbonGetListAsync() {
            this.RibbonGetListAsync(null);
        }
        
        public void RibbonGetListAsync(object userState) {
            if ((this.RibbonGetListOperationCompleted == null)) {
                this.RibbonGetListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRibbonGetListOperationCompleted);
            }
            this.InvokeAsync("RibbonGetList", new object[0], this.RibbonGetListOperationCompleted, userState);
        }
        
        private void OnRibbonGetListOperationCompleted(object arg) {
            if ((this.RibbonGetListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RibbonGetListCompleted(this, new RibbonGetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/RibbonGetByRibbonGuid", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable RibbonGetByRibbonGuid(System.Guid RibbonGuid) {
            object[] results = this.Invoke("RibbonGetByRibbonGuid", new object[] {
                        RibbonGuid});
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void RibbonGetByRibbonGuidAsync(System.Guid RibbonGuid) {
            this.RibbonGetByRibbonGuidAsync(RibbonGuid, null);
        }
        
        public void RibbonGetByRibbonGuidAsync(System.Guid RibbonGuid, object userState) {
            if ((this.RibbonGetByRibbonGuidOperationCompleted == null)) {
                this.RibbonGetByRibbonGuidOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRibbonGetByRibbonGuidOperationCompleted);
            }
            this.InvokeAsync("RibbonGetByRibbonGuid", new object[] {
                        RibbonGuid}, this.RibbonGetByRibbonGuidOperationCompleted, userState);
        }
        
        private void OnRibbonGetByRibbonGuidOperationCompleted(object arg) {
            if ((this.RibbonGetByRibbonGuidCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RibbonGetByRibbonGuidCompleted(this, new RibbonGetByRibbonGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/RibbonUpdate", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool RibbonUpdate(int RibbonId, System.Guid RibbonGuid, System.Guid ApplicationGuid, string RibbonName, int Order) {
            object[] results = this.Invoke("RibbonUpdate", new object[] {
                        RibbonId,
                        RibbonGuid,
                        ApplicationGuid,
                        RibbonName,
                        Order});
            return ((bool)(results[0]));
        }
        
        public void RibbonUpdateAsync(int RibbonId, System.Guid RibbonGuid, System.Guid ApplicationGuid, string RibbonName, int Order) {
            this.RibbonUpdateAsync(RibbonId, RibbonGuid, ApplicationGuid, RibbonName, Order, null);
        }
        
        public void RibbonUpdateAsync(int RibbonId, System.Guid RibbonGuid, System.Guid ApplicationGuid, string RibbonName, int Order, object userState) {
            if ((this.RibbonUpdateOperationCompleted == null)) {
                this.RibbonUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRibbonUpdateOperationCompleted);
            }
            this.InvokeAsync("RibbonUpdate", new object[] {
                        RibbonId,
                        RibbonGuid,
                        ApplicationGuid,
                        RibbonName,
                        Order}, this.RibbonUpdateOperationCompleted, userState);
        }
        
        private void OnRibbonUpdateOperationCompleted(object arg) {
            if ((this.RibbonUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RibbonUpdateCompleted(this, new RibbonUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/RibbonInsert", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int RibbonInsert(System.Guid RibbonGuid, System.Guid ApplicationGuid, string RibbonName, int Order) {
            object[] results = this.Invoke("RibbonInsert", new object[] {
                        RibbonGuid,
                        ApplicationGuid,
                        RibbonName,
                        Order});
            return ((int)(results[0]));
        }
        
        public void RibbonInsertAsync(System.Guid RibbonGuid, System.Guid ApplicationGuid, string RibbonName, int Order) {
            this.RibbonInsertAsync(RibbonGuid, ApplicationGuid, RibbonName, Order, null);
        }
        
        public void RibbonInsertAsync(System.Guid RibbonGuid, System.Guid ApplicationGuid, string RibbonName, int Order, object userState) {
            if ((this.RibbonInsertOperationCompleted == null)) {
                this.RibbonInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRibbonInsertOperationCompleted);
            }
            this.InvokeAsync("RibbonInsert", new object[] {
                        RibbonGuid,
                        ApplicationGuid,
                        RibbonName,
                        Order}, this.RibbonInsertOperationCompleted, userState);
        }
        
        private void OnRibbonInsertOperationCompleted(object arg) {
            if ((this.RibbonInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RibbonInsertCompleted(this, new RibbonInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/RibbonBarGetList", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable RibbonBarGetList() {
            object[] results = this.Invoke("RibbonBarGetList", new object[0]);
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void RibbonBarGetListAsync() {
            this.RibbonBarGetListAsync(null);
        }
        
        public void RibbonBarGetListAsync(object userState) {
            if ((this.RibbonBarGetListOperationCompleted == null)) {
                this.RibbonBarGetListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRibbonBarGetListOperationCompleted);
            }
            this.InvokeAsync("RibbonBarGetList", new object[0], this.RibbonBarGetListOperationCompleted, userState);
        }
        
        private void OnRibbonBarGetListOperationCompleted(object arg) {
            if ((this.RibbonBarGetListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RibbonBarGetListCompleted(this, new RibbonBarGetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/RibbonBarGetByRibbonBarGuid", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable RibbonBarGetByRibbonBarGuid(System.Guid RibbonBarGuid) {
            object[] results = this.Invoke("RibbonBarGetByRibbonBarGuid", new object[] {
                        RibbonBarGuid});
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void RibbonBarGetByRibbonBarGuidAsync(System.Guid RibbonBarGuid) {
            this.RibbonBarGetByRibbonBarGuidAsync(RibbonBarGuid, null);
        }
        
        public void RibbonBarGetByRibbonBarGuidAsync(System.Guid RibbonBarGuid, object userState) {
            if ((this.RibbonBarGetByRibbonBarGuidOperationCompleted == null)) {
                this.RibbonBarGetByRibbonBarGuidOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRibbonBarGetByRibbonBarGuidOperationCompleted);
            }
            this.InvokeAsync("RibbonBarGetByRibbonBarGuid", new object[] {
                        RibbonBarGuid}, this.RibbonBarGetByRibbonBarGuidOperationCompleted, userState);
        }
        
        private void OnRibbonBarGetByRibbonBarGuidOperationCompleted(object arg) {
            if ((this.RibbonBarGetByRibbonBarGuidCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RibbonBarGetByRibbonBarGuidCompleted(this, new RibbonBarGetByRibbonBarGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/RibbonBarUpdate", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool RibbonBarUpdate(int RibbonBarId, System.Guid RibbonBarGuid, System.Guid RibbonGuid, string RibbonBarName, int Order) {
            object[] results = this.Invoke("RibbonBarUpdate", new object[] {
                        RibbonBarId,
                        RibbonBarGuid,
                        RibbonGuid,
                        RibbonBarName,
                        Order});
            return ((bool)(results[0]));
        }
        
        public void RibbonBarUpdateAsync(int RibbonBarId, System.Guid RibbonBarGuid, System.Guid RibbonGuid, string RibbonBarName, int Order) {
            this.RibbonBarUpdateAsync(RibbonBarId, RibbonBarGuid, RibbonGuid, RibbonBarName, Order, null);
        }
        
        public void RibbonBarUpdateAsync(int RibbonBarId, System.Guid RibbonBarGuid, System.Guid RibbonGuid, string RibbonBarName, int Order, object userState) {
            if ((this.RibbonBarUpdateOperationCompleted == null)) {
                this.RibbonBarUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRibbonBarUpdateOperationCompleted);
            }
            this.InvokeAsync("RibbonBarUpdate", new object[] {
                        RibbonBarId,
                        RibbonBarGuid,
                        RibbonGuid,
                        RibbonBarName,
                        Order}, this.RibbonBarUpdateOperationCompleted, userState);
        }
        
        private void OnRibbonBarUpdateOperationCompleted(object arg) {
            if ((this.RibbonBarUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RibbonBarUpdateCompleted(this, new RibbonBarUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/RibbonBarInsert", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int RibbonBarInsert(System.Guid RibbonBarGuid, System.Guid RibbonGuid, string RibbonBarName, int Order) {
            object[] results = this.Invoke("RibbonBarInsert", new object[] {
                        RibbonBarGuid,
                        RibbonGuid,
                        RibbonBarName,
                        Order});
            return ((int)(results[0]));
        }
        
        public void RibbonBarInsertAsync(System.Guid RibbonBarGuid, System.Guid RibbonGuid, string RibbonBarName, int Order) {
            this.RibbonBarInsertAsync(RibbonBarGuid, RibbonGuid, RibbonBarName, Order, null);
        }
        
        public void RibbonBarInsertAsync(System.Guid RibbonBarGuid, System.Guid RibbonGuid, string RibbonBarName, int Order, object userState) {
            if ((this.RibbonBarInsertOperationCompleted == null)) {
                this.RibbonBarInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnRibbonBarInsertOperationCompleted);
            }
            this.InvokeAsync("RibbonBarInsert", new object[] {
                        RibbonBarGuid,
                        RibbonGuid,
                        RibbonBarName,
                        Order}, this.RibbonBarInsertOperationCompleted, userState);
        }
        
        private void OnRibbonBarInsertOperationCompleted(object arg) {
            if ((this.RibbonBarInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.RibbonBarInsertCompleted(this, new RibbonBarInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/BarItemGetList", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable BarItemGetList() {
            object[] results = this.Invoke("BarItemGetList", new object[0]);
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void BarItemGetListAsync() {
            this.BarItemGetListAsync(null);
        }
        
        public void BarItemGetListAsync(object userState) {
            if ((this.BarItemGetListOperationCompleted == null)) {
                this.BarItemGetListOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBarItemGetListOperationCompleted);
            }
            this.InvokeAsync("BarItemGetList", new object[0], this.BarItemGetListOperationCompleted, userState);
        }
        
        private void OnBarItemGetListOperationCompleted(object arg) {
            if ((this.BarItemGetListCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BarItemGetListCompleted(this, new BarItemGetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/BarItemGetListWithNullRecord", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable BarItemGetListWithNullRecord() {
            object[] results = this.Invoke("BarItemGetListWithNullRecord", new object[0]);
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void BarItemGetListWithNullRecordAsync() {
            this.BarItemGetListWithNullRecordAsync(null);
        }
        
        public void BarItemGetListWithNullRecordAsync(object userState) {
            if ((this.BarItemGetListWithNullRecordOperationCompleted == null)) {
                this.BarItemGetListWithNullRecordOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBarItemGetListWithNullRecordOperationCompleted);
            }
            this.InvokeAsync("BarItemGetListWithNullRecord", new object[0], this.BarItemGetListWithNullRecordOperationCompleted, userState);
        }
        
        private void OnBarItemGetListWithNullRecordOperationCompleted(object arg) {
            if ((this.BarItemGetListWithNullRecordCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BarItemGetListWithNullRecordCompleted(this, new BarItemGetListWithNullRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/BarItemGetByBarItemGuid", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public System.Data.DataTable BarItemGetByBarItemGuid(System.Guid BarItemGuid) {
            object[] results = this.Invoke("BarItemGetByBarItemGuid", new object[] {
                        BarItemGuid});
            return ((System.Data.DataTable)(results[0]));
        }
        
        public void BarItemGetByBarItemGuidAsync(System.Guid BarItemGuid) {
            this.BarItemGetByBarItemGuidAsync(BarItemGuid, null);
        }
        
        public void BarItemGetByBarItemGuidAsync(System.Guid BarItemGuid, object userState) {
            if ((this.BarItemGetByBarItemGuidOperationCompleted == null)) {
                this.BarItemGetByBarItemGuidOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBarItemGetByBarItemGuidOperationCompleted);
            }
            this.InvokeAsync("BarItemGetByBarItemGuid", new object[] {
                        BarItemGuid}, this.BarItemGetByBarItemGuidOperationCompleted, userState);
        }
        
        private void OnBarItemGetByBarItemGuidOperationCompleted(object arg) {
            if ((this.BarItemGetByBarItemGuidCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BarItemGetByBarItemGuidCompleted(this, new BarItemGetByBarItemGuidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/BarItemUpdate", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool BarItemUpdate(int BarItemId, System.Guid BarItemGuid, System.Guid RibbonBarGuid, System.Guid ParentBarItemGuid, System.Guid CommandGuid, string BarItemName, string BarItemImage, int BarItemImageSize, int BarItemTypeId, int Order) {
            object[] results = this.Invoke("BarItemUpdate", new object[] {
                        BarItemId,
                        BarItemGuid,
                        RibbonBarGuid,
                        ParentBarItemGuid,
                        CommandGuid,
                        BarItemName,
                        BarItemImage,
                        BarItemImageSize,
                        BarItemTypeId,
                        Order});
            return ((bool)(results[0]));
        }
        
        public void BarItemUpdateAsync(int BarItemId, System.Guid BarItemGuid, System.Guid RibbonBarGuid, System.Guid ParentBarItemGuid, System.Guid CommandGuid, string BarItemName, string BarItemImage, int BarItemImageSize, int BarItemTypeId, int Order) {
            this.BarItemUpdateAsync(BarItemId, BarItemGuid, RibbonBarGuid, ParentBarItemGuid, CommandGuid, BarItemName, BarItemImage, BarItemImageSize, BarItemTypeId, Order, null);
        }
        
        public void BarItemUpdateAsync(int BarItemId, System.Guid BarItemGuid, System.Guid RibbonBarGuid, System.Guid ParentBarItemGuid, System.Guid CommandGuid, string BarItemName, string BarItemImage, int BarItemImageSize, int BarItemTypeId, int Order, object userState) {
            if ((this.BarItemUpdateOperationCompleted == null)) {
                this.BarItemUpdateOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBarItemUpdateOperationCompleted);
            }
            this.InvokeAsync("BarItemUpdate", new object[] {
                        BarItemId,
                        BarItemGuid,
                        RibbonBarGuid,
                        ParentBarItemGuid,
                        CommandGuid,
                        BarItemName,
                        BarItemImage,
                        BarItemImageSize,
                        BarItemTypeId,
                        Order}, this.BarItemUpdateOperationCompleted, userState);
        }
        
        private void OnBarItemUpdateOperationCompleted(object arg) {
            if ((this.BarItemUpdateCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BarItemUpdateCompleted(this, new BarItemUpdateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://genesis.example/BarItemInsert", RequestNamespace="http://genesis.example/", ResponseNamespace="http://genesis.example/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public int BarItemInsert(System.Guid BarItemGuid, System.Guid RibbonBarGuid, System.Guid ParentBarItemGuid, System.Guid CommandGuid, string BarItemName, string BarItemImage, int BarItemImageSize, int BarItemTypeId, int Order) {
            object[] results = this.Invoke("BarItemInsert", new object[] {
                        BarItemGuid,
                        RibbonBarGuid,
                        ParentBarItemGuid,
                        CommandGuid,
                        BarItemName,
                        BarItemImage,
                        BarItemImageSize,
                        BarItemTypeId,
                        Order});
            return ((int)(results[0]));
        }
        
        public void BarItemInsertAsync(System.Guid BarItemGuid, System.Guid RibbonBarGuid, System.Guid ParentBarItemGuid, System.Guid CommandGuid, string BarItemName, string BarItemImage, int BarItemImageSize, int BarItemTypeId, int Order) {
            this.BarItemInsertAsync(BarItemGuid, RibbonBarGuid, ParentBarItemGuid, CommandGuid, BarItemName, BarItemImage, BarItemImageSize, BarItemTypeId, Order, null);
        }
        
        public void BarItemInsertAsync(System.Guid BarItemGuid, System.Guid RibbonBarGuid, System.Guid ParentBarItemGuid, System.Guid CommandGuid, string BarItemName, string BarItemImage, int BarItemImageSize, int BarItemTypeId, int Order, object userState) {
            if ((this.BarItemInsertOperationCompleted == null)) {
                this.BarItemInsertOperationCompleted = new System.Threading.SendOrPostCallback(this.OnBarItemInsertOperationCompleted);
            }
            this.InvokeAsync("BarItemInsert", new object[] {
                        BarItemGuid,
                        RibbonBarGuid,
                        ParentBarItemGuid,
                        CommandGuid,
                        BarItemName,
                        BarItemImage,
                        BarItemImageSize,
                        BarItemTypeId,
                        Order}, this.BarItemInsertOperationCompleted, userState);
        }
        
        private void OnBarItemInsertOperationCompleted(object arg) {
            if ((this.BarItemInsertCompleted != null)) {
                System.Web.Services.Protocols.InvokeCompletedEventArgs invokeArgs = ((System.Web.Services.Protocols.InvokeCompletedEventArgs)(arg));
                this.BarItemInsertCompleted(this, new BarItemInsertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState));
            }
        }
        
        new public void CancelAsync(object userState) {
            base.CancelAsync(userState);
        }
        
        private bool IsLocalFileSystemWebService(string url) {
            if (((url == null) 
                        || (url == string.Empty))) {
                return false;
            }
            System.Uri wsUri = new System.Uri(url);
            if (((wsUri.Port >= 1024) 
                        && (string.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) == 0))) {
                return true;
            }
            return false;
        }
    }
}
