namespace Pelvera.SPListM.Updating.SPListMListManagement {
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="SPMetadataUpdaterServiceSoap", Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
    public partial class SPMetadataUpdaterService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        private SPServiceHeader sPServiceHeaderValueField;
        
        private SPMetadataUpdaterHeader sPMetadataUpdaterHeaderValueField;
        
        private SPMetadataFetcherHeader sPMetadataFetcherHeaderValueField;
        
        /// <remarks/>
        public SPMetadataUpdaterService() {
        }
        
        /// <remarks/>
        public SPServiceHeader SPServiceHeaderValue {
            get {
                return this.sPServiceHeaderValueField;
            }
            set {
                this.sPServiceHeaderValueField = value;
            }
        }
        
        /// <remarks/>
        public SPMetadataUpdaterHeader SPMetadataUpdaterHeaderValue {
            get {
                return this.sPMetadataUpdaterHeaderValueField;
            }
            set {
                this.sPMetadataUpdaterHeaderValueField = value;
            }
        }
        
        /// <remarks/>
        public SPMetadataFetcherHeader SPMetadataFetcherHeaderValue {
            get {
                return this.sPMetadataFetcherHeaderValueField;
            }
            set {
                this.sPMetadataFetcherHeaderValueField = value;
            }
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPServiceHeaderValue", Direction=System.Web.Services.Protocols.SoapHeaderDirection.InOut)]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/Verify", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool Verify() {
            object[] results = this.Invoke("Verify", new object[0]);
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPMetadataUpdaterHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/UpdateSystemMetadata", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void UpdateSystemMetadata(string itemUrl, SPMetadataUpdateDetails details) {
            this.Invoke("UpdateSystemMetadata", new object[] {
                        itemUrl, details});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPMetadataUpdaterHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/UpdateListItem", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void UpdateListItem(string itemUrl, bool doesVersionSupressRequired, System.Xml.XmlNode updateXml) {
            this.Invoke("UpdateListItem", new object[] {
                        itemUrl, doesVersionSupressRequired, updateXml});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPMetadataUpdaterHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/AddAttachment", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void AddAttachment(string itemUrl, string fileName, [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")] byte[] content) {
            this.Invoke("AddAttachment", new object[] {
                        itemUrl, fileName, content});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPMetadataUpdaterHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/RemoveAttachment", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void RemoveAttachment(string itemUrl, string fileName) {
            this.Invoke("RemoveAttachment", new object[] {
                        itemUrl, fileName});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPMetadataUpdaterHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/UpdateListItemSystemMetadata", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public void UpdateListItemSystemMetadata(string itemUrl, SPMetadataUpdateDetails details) {
            this.Invoke("UpdateListItemSystemMetadata", new object[] {
                        itemUrl, details});
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPMetadataFetcherHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetADsPath", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string GetADsPath(string accountName) {
            object[] results = this.Invoke("GetADsPath", new object[] {
                        accountName});
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPMetadataFetcherHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetGlobalAudiences", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public SPGlobalAudience[] GetGlobalAudiences() {
            object[] results = this.Invoke("GetGlobalAudiences", new object[0]);
            return ((SPGlobalAudience[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPMetadataUpdaterHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/OverwriteCheckIn", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public bool OverwriteCheckIn(string itemUrl, string comments) {
            object[] results = this.Invoke("OverwriteCheckIn", new object[] {
                        itemUrl, comments});
            return ((bool)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPMetadataFetcherHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetPropertyID", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public LobSystemDetails GetPropertyID(string url, System.Guid listGuid, string fieldName, string propertyValue, string propertyKey) {
            object[] results = this.Invoke("GetPropertyID", new object[] {
                        url, listGuid, fieldName, propertyValue, propertyKey});
            return ((LobSystemDetails)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPMetadataFetcherHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetEncodedPropertyID", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string GetEncodedPropertyID(string propertyID) {
            object[] results = this.Invoke("GetEncodedPropertyID", new object[] {
                        propertyID});
            return ((string)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPMetadataFetcherHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetBdcFilters", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string[] GetBdcFilters(string url, System.Guid listGuid, string fieldName) {
            object[] results = this.Invoke("GetBdcFilters", new object[] {
                        url, listGuid, fieldName});
            return ((string[])(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapHeaderAttribute("SPMetadataFetcherHeaderValue")]
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://schemas.microsoft.com/sharepoint/soap/GetLobRecordByID", RequestNamespace="http://schemas.microsoft.com/sharepoint/soap/", ResponseNamespace="http://schemas.microsoft.com/sharepoint/soap/", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public LobSystemDetails GetLobRecordByID(string url, System.Guid listGuid, string fieldName, string encodedIdentifier) {
            object[] results = this.Invoke("GetLobRecordByID", new object[] {
                        url, listGuid, fieldName, encodedIdentifier});
            return ((LobSystemDetails)(results[0]));
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.FlagsAttribute()]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
    public enum SPMetadataUpdateType {
        
        /// <remarks/>
        UpdateNone = 1,
        
        /// <remarks/>
        UpdateSystemDates = 2,
        
        /// <remarks/>
        UpdateSystemUsers = 4,
        
        /// <remarks/>
        PersistSystemUsers = 8,
        
        /// <remarks/>
        UpdateApprovalStatus = 16,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.FlagsAttribute()]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
    public enum SPSystemDateUpdateType {
        
        /// <remarks/>
        UpdateCreated = 1,
        
        /// <remarks/>
        UpdateLastModified = 2,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.FlagsAttribute()]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
    public enum SPSystemUserUpdateType {
        
        /// <remarks/>
        UpdateCreatedBy = 1,
        
        /// <remarks/>
        UpdateLastModifiedBy = 2,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
    public enum SPContentApprovalStatusType {
        
        /// <remarks/>
        Approved = 0,
        
        /// <remarks/>
        Denied = 1,
        
        /// <remarks/>
        Pending = 2,
        
        /// <remarks/>
        Draft = 3,
        
        /// <remarks/>
        Scheduled = 4,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://schemas.microsoft.com/sharepoint/soap/")]
    public enum SPSystemDateTimeKind {
        
        /// <remarks/>
        Unspecified = 0,
        
        /// <remarks/>
        Utc = 1,
        
        /// <remarks/>
        Local = 2,
        
        /// <remarks/>
        ListItem = 3,
    }
}
