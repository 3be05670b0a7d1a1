using System;
using System.Text;
using System.Security;
using System.Net;
using System.Xml;
using Logging;

using Pelvera.SPListM.Updating.SPListMListManagement;

using Pelvera.SPListM.Updating.SPListMListManagement;

namespace b
{
	internal partial class SPServiceWrapper : System.IDisposable
	{	
		
		//those private members
		private bool hasPermission;
		
		private Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterService metadataService;
		private System.Net.ICredentials credentials;
		private string siteUrl = string.Empty;
		private string serviceTicket = string.Empty;
		private string serviceParity = c.s.re();
		private string requestParity = c.s.rf();
		private string fetchRequestParity = c.s.rg();
		
		//constructor used to acceess share function
  		public SPServiceWrapper()
		{
			//creating web service object
			Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterService service = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterService();
		}

		//constructor used to acceess share function
  		public SPServiceWrapper(string url, App.SharePoint.Sync.SharePointRequestClient connection) 
  		{
  			this.siteUrl = string.Empty;
			this.serviceTicket = string.Empty;
			this.serviceParity = c.s.re();
			this.requestParity = c.s.rf();
			this.fetchRequestParity = c.s.rg();
			
  			// The connection must be stored before Initialize, which reads bo to pass cached
  			// credentials to the proxy.
  			this.bo = connection; 
				
			//passing the website url and current user to private members
			this.siteUrl = url;
			this.credentials = connection.Credentials;
			this.hasPermission = false;
			
			// The three parity values are transformed here, before Initialize runs, because
			// Initialize and every later request header read the transformed values.
			this.serviceParity = ParityEncoder.Encode(serviceParity);
			this.requestParity = ParityEncoder.Encode(requestParity);
			this.fetchRequestParity = ParityEncoder.Encode(fetchRequestParity);
			
			// Initialize makes the Verify round trip inside the constructor. If it fails, the
			// object still exists, with HasPermission false and an empty ServiceTicket.
			Initialize();
  		}


		
		//this function is responsible to initialize all the private member.

		internal void Initialize()
		{
			try
			{
				//creating web service object
				metadataService = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterService();
				//setting the website url and logon credentials
				metadataService.Url = siteUrl + c.s.rb();
				metadataService.Credentials = credentials;
				
				//passing the cache credential to web service instance
				if (bo != null)
				{
					// This runs only when a connection was supplied. The parameterless constructor
					// never calls Initialize, so metadataService stays null there and every method
					// below does nothing.
					bo.AttachCookie(metadataService);
				}
				
				// The service header has to be on the proxy before Verify. Verify both checks
				// rights and returns the ticket that all later headers carry.
				Pelvera.SPListM.Updating.SPListMListManagement.SPServiceHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPServiceHeader();
				header.ServiceParity = serviceParity;
				header.ServiceVersion = c.s.rc();
				
				
				metadataService.SPServiceHeaderValue = header;
				
				//request for current user perssion on website
				hasPermission = metadataService.Verify();
				
				// The ticket is read back from the same header object after the call, so the
				// service fills it in on the response. It stays empty if Verify throws.
				serviceTicket = metadataService.SPServiceHeaderValue.ServiceTicket;
				
			}
			catch (System.Web.Services.Protocols.SoapHeaderException sph)
			{
				// SOAP header faults are rethrown to the caller as ApplicationException with the
				// same message. Any other failure is only logged and leaves hasPermission false.
				hasPermission = false ;
				
				System.ApplicationException ex = new System.ApplicationException(sph.Message);
				throw ex ;
			}
			catch (System.Exception ex)
			{
				hasPermission = false ;
				Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.rd(), ex.Message);
			}
		}

		
		/// <summary>
		/// Builds a fresh 10-byte random token for each update request. Byte 2 holds a random
		/// position x from 3 to 9, and byte x holds the update type. For example, if x is 5 then
		/// b1[2] = 5 and b1[5] = (byte)updateType. Every other byte stays random.
		/// </summary>
		private string GetRandomToken(int updateType)
		{
			byte[] b1 = new byte[10];
			int i = 2;
			int x = -1;
			int q = updateType;
			
			System.Array.Clear(b1, 0, 10);
			
			System.Random r = new Random();
			r.NextBytes(b1);
			// Next(3, 10) excludes 10, so x always falls inside the 10-byte buffer and never lands
			// on the position byte at index 2.
			x = r.Next(3, 10);
			
			
			b1[i] = (byte)x;
			
			b1[x] = (byte)q;
			
			// EncodeName escapes characters that are not valid in an XML name. This lets raw
			// control or random bytes travel as a SOAP header string.
			string xv = System.Xml.XmlConvert.EncodeName(System.Text.Encoding.ASCII.GetString(b1));
			return xv ;
		}
		
		//this function is used to set file mertadata properties based on UpdateTypes
		public void UpdateFileMetadata(string url, Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdateDetails details)
		{
			// When the proxy or details is null, nothing is sent and no error is reported.
			// Failures from the call are logged, not thrown.
			if (metadataService != null && details != null)
			{
				//important : set flag indicating that update is happening to 'file' in document library
				details.IsFolder = false ;
				try
				{
					//forming request token with RequestParity parameter
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader();
					header.ServiceTicket = serviceTicket;
					// Each request gets a new token that carries the update type, so the token
					// must be built after details.UpdateType is final.
					header.RequestToken = this.GetRandomToken((int)details.UpdateType);
					header.RequestParity = this.requestParity;
					
					
					//setting up soap header
					metadataService.SPMetadataUpdaterHeaderValue = header;
					
					//updating file metadata
					metadataService.UpdateSystemMetadata(url, details);
				}
				catch (System.Exception ex)
				{
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.ajn(), ex.Message);
				}
			}
		}
		
		//this function is used to set folder mertadata properties based on UpdateTypes
		public void UpdateFolderMetadata(string url, Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdateDetails details)
		{
			if (metadataService != null && details != null)
			{
				//important : set flag indicating that update is happening to 'folder' in document library
				details.IsFolder = true ;
				try
				{
					//forming request token with RequestParity parameter
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader();
					header.ServiceTicket = serviceTicket;
					header.RequestToken = this.GetRandomToken((int)details.UpdateType);
					header.RequestParity = this.requestParity;
					
					//setting up soap header
					metadataService.SPMetadataUpdaterHeaderValue = header;
							
					//updating folder metadata
					metadataService.UpdateSystemMetadata(url, details);
				}	
				catch (System.Exception ex)
				{
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.ajn(), ex.Message);
				}
			}
		}
		
		//this function is used to set list item mertadata properties based on UpdateTypes
		public void UpdateListItemMetadata(App.VersionHistory.RemoteObject2 listItem, Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdateDetails details)
		{
			if (metadataService != null && details != null)
			{
				//important : set flag indicating that update is happening to 'list item' in list item
				details.IsFolder = false ;
				try
				{
					//forming request token with RequestParity parameter
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader();
					
					header.ServiceTicket = serviceTicket;
					header.RequestToken = this.GetRandomToken((int)details.UpdateType);
					header.RequestParity = this.requestParity;
					
					//setting up soap header
					metadataService.SPMetadataUpdaterHeaderValue = header;
					
					//updating list item metadata
					metadataService.UpdateListItemSystemMetadata(listItem.Url, details);
				}
				catch (System.Exception ex)
				{
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.ajn(), ex.Message);
				}
			}
		}
		
		//this function used to update publising approval status of a document
		public void UpdateApprovalStatus(string url, Pelvera.SPListM.Updating.SPListMListManagement.SPContentApprovalStatusType approvalStatus,
		                  string comment)
		{
			if (metadataService != null)
			{
				try
				{
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdateDetails details = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdateDetails();
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader();
					
					// Approval updates build their own details, so only the update type, status
					// and comment are set. The dates and users keep their default values.
					details.UpdateType = Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdateType.UpdateApprovalStatus;
					details.ApprovalStatusType = approvalStatus;
					details.Comment = comment;
					//for approval on folder we also sets the IsFolder
					details.IsFolder = true ;
					
					
					header.ServiceTicket = serviceTicket;
					header.RequestToken = this.GetRandomToken((int)details.UpdateType);
					header.RequestParity = this.requestParity;
					
					//setting up soap header
					metadataService.SPMetadataUpdaterHeaderValue = header;
					
					metadataService.UpdateSystemMetadata(url, details);
					
				}
				catch (System.Exception ex)
				{
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.ajm(), ex.Message);
				}
			}
		}

		//this function is used to updata sharepoint item(s) 
		public void UpdateListItem(App.VersionHistory.RemoteObject2 listItem, bool overwrite)
		{
			if (metadataService != null)
			{
				try
				{
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader();
	
					header.ServiceTicket = serviceTicket;
					// Item and attachment calls send a fixed token from c.s.aji() instead of a
					// random one, because there is no update type to encode.
					header.RequestToken = c.s.aji();
					header.RequestParity = this.requestParity;
					
					//setting up soap header
					metadataService.SPMetadataUpdaterHeaderValue = header;
					
					// The inner try covers the service call and logs it with the extra c.s.ajk()
					// argument. The outer try only catches failures in building or assigning the
					// header.
					try
					{
						metadataService.UpdateListItem(listItem.Url, overwrite, listItem.BuildBatchXml(string.Empty));
					}
					catch (System.Exception ex)
					{
						Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.ajl(), c.s.ajk(), ex.Message) ;
					}
				}
				catch (System.Exception ex)
				{
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.ajl(), ex.Message);
				}
			}
		}
		
		//this function is used to add attachment
		public string AddAttachment(App.VersionHistory.RemoteObject2 listItem, string fileName, byte[] content)
		{
			// The method returns an empty string on success, when the proxy is null, or when
			// header setup failed. Only a failed service call fills in the message.
			string errorMessage = string.Empty ;
			
			if (metadataService != null)
			{
				try
				{
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader();
	
					header.ServiceTicket = serviceTicket;
					header.RequestToken = c.s.aji();
					header.RequestParity = this.requestParity;
					
					//setting up soap header
					metadataService.SPMetadataUpdaterHeaderValue = header;
					
					try
					{
						metadataService.AddAttachment(listItem.Url, fileName, content);
					}
					catch (System.Exception ex)
					{
						errorMessage = ex.Message ;
						Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.aao(), c.s.ajk(), ex.Message) ;
					}
				}
				catch (System.Exception ex)
				{
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.aao(), ex.Message);
				}
			}
			
			return errorMessage ;
		}
		
		//this function is used to delete attachment
		public string RemoveAttachment(App.VersionHistory.RemoteObject2 listItem, string fileName)
		{
			// This follows the same return rule as AddAttachment: the string is non-empty only
			// when the RemoveAttachment call itself threw.
			string errorMessage = string.Empty ;
			
			if (metadataService != null)
			{
				try
				{
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataUpdaterHeader();
	
					header.ServiceTicket = serviceTicket;
					header.RequestToken = c.s.aji();
					header.RequestParity = this.requestParity;
					
					//setting up soap header
					metadataService.SPMetadataUpdaterHeaderValue = header;
					
					try
					{
						metadataService.RemoveAttachment(listItem.Url, fileName);
					}
					catch (System.Exception ex)
					{
						errorMessage = ex.Message ;
						Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.ajj(), c.s.ajk(), ex.Message) ;
					}
				}
				catch (System.Exception ex)
				{
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.ajj(), ex.Message);
				}
			}
			
			return errorMessage ;
		}
		
		
		//this functions is used to get "Global audience list" from sharepoint site
		public Pelvera.SPListM.Updating.SPListMListManagement.SPGlobalAudience[] GetGlobalAudiences()
		{
			// Null means the proxy is missing or the call failed, so callers must check for null
			// before iterating.
			Pelvera.SPListM.Updating.SPListMListManagement.SPGlobalAudience[] result = null ;
			
			if (metadataService != null)
			{
				try
				{
					//forming request token with RequestParity parameter
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataFetcherHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataFetcherHeader();
					// Read-only calls use the fetcher header with its own parity value instead of
					// the updater header.
					header.ServiceTicket = serviceTicket;
					header.FetchRequestParity = this.fetchRequestParity;
					
					
					//setting up soap header
					metadataService.SPMetadataFetcherHeaderValue = header;
					
					//collecting global audiences
					result = metadataService.GetGlobalAudiences();
					
				}	
				catch (System.Exception ex)
				{
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.agt(), ex.Message);
				}
			}
			
			return result ;
		}
		
		//this function is used to get ADsPath of domain account
		public string GetADsPath(string accountName)
		{
			// An empty result covers a missing proxy, a failed lookup, or an empty answer from the
			// service, and these cases cannot be told apart here.
			string result = string.Empty ;
			if (metadataService != null)
			{
				try
				{
					//forming request token with RequestParity parameter
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataFetcherHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataFetcherHeader();
					header.ServiceTicket = serviceTicket;
					header.FetchRequestParity = this.fetchRequestParity;
					
					
					//setting up soap header
					metadataService.SPMetadataFetcherHeaderValue = header;
					
					//querying ADsPath of domain account
					result = metadataService.GetADsPath(accountName);
				}
				catch (System.Exception ex)
				{
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.ajh(), ex.Message);
				}
			}
			
			return result ;
		}

		//this function is used to query bdc field detail
		public Pelvera.SPListM.Updating.SPListMListManagement.LobSystemDetails GetBdcFieldDetails(string url, 
		                    string listId, string fieldName, string propertyValue, string propertyKey, out string errorMessage)
		{
			Pelvera.SPListM.Updating.SPListMListManagement.LobSystemDetails result = null ;
			errorMessage = string.Empty ;
			
			if (metadataService != null)
			{
				try
				{
					//forming request token with RequestParity parameter
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataFetcherHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataFetcherHeader();
					header.ServiceTicket = serviceTicket;
					header.FetchRequestParity = this.fetchRequestParity;
					
					
					//setting up soap header
					metadataService.SPMetadataFetcherHeaderValue = header;

					// The Guid constructor throws FormatException for a malformed or null listId.
					// That exception is caught below and comes back through errorMessage with a
					// null result.
					result = metadataService.GetPropertyID(url, new System.Guid(listId), fieldName, propertyValue, propertyKey);

				}	
				catch (System.Exception ex)
				{
					errorMessage = ex.Message ;
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.qy(), ex.Message);
				}
			}
			
			return result ;
		}

		/// <summary>
		/// This overload looks up a record by its ID instead of by property value and key. It uses
		/// the same error contract: a null result plus a message.
		/// </summary>
		public Pelvera.SPListM.Updating.SPListMListManagement.LobSystemDetails GetBdcFieldDetails(string url, 
		                    string listId, string fieldName, string recordId, out string errorMessage)
		{
			Pelvera.SPListM.Updating.SPListMListManagement.LobSystemDetails result = null ;
			errorMessage = string.Empty ;
			
			if (metadataService != null)
			{
				try
				{
					//forming request token with RequestParity parameter
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataFetcherHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataFetcherHeader();
					header.ServiceTicket = serviceTicket;
					header.FetchRequestParity = this.fetchRequestParity;
					
					
					//setting up soap header
					metadataService.SPMetadataFetcherHeaderValue = header;

					// A malformed listId fails here in the same way as in the other overload.
					result = metadataService.GetLobRecordByID(url, new System.Guid(listId), fieldName, recordId);

				}	
				catch (System.Exception ex)
				{
					errorMessage = ex.Message ;
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.qy(), ex.Message);
				}
			}
			
			return result ;
		}
		
		//this function is used to get encoded property id
		public string GetEncodedPropertyID(string propertyId)
		{
			// An empty string is returned both on failure and when the proxy is missing.
			string result = string.Empty ;
			if (metadataService != null)
			{
				try
				{
					
					//forming request token with RequestParity parameter
					Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataFetcherHeader header = new Pelvera.SPListM.Updating.SPListMListManagement.SPMetadataFetcherHeader();
					header.ServiceTicket = serviceTicket;
					header.FetchRequestParity = this.fetchRequestParity;
					
					
					//setting up soap header
					metadataService.SPMetadataFetcherHeaderValue = header;
					
					result = metadataService.GetEncodedPropertyID(propertyId);
				}
				catch (System.Exception ex)
				{
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.afs(), ex.Message);
				}
			}
			
			return result ;
		}

		//this function is responsible to check in document
		public bool OverwriteCheckIn(string url, string comment, ref string errorMessage)
		{
			// This returns true and leaves errorMessage untouched when the proxy is null, so
			// callers cannot read true as meaning the check-in happened.
			bool succeeded = true;
			if (metadataService != null)
			{
				try
				{
					errorMessage = string.Empty ;
					// No header is assigned here, so the call goes out with whatever header values
					// were last set on this proxy instance.
					metadataService.OverwriteCheckIn(url, comment);
				}
				catch (System.Exception ex)
				{
					succeeded = false ;
					errorMessage = ex.Message;
					Logging.LogManager.GetInstance().WriteToLog(c.s.ajg(), c.s.zf(), ex.Message);
				}
			}
			
			return succeeded;
		}
		
		//indicating current user has permission on the sharepoint website
		public bool HasPermission
		{
			// This reflects only the Verify result from Initialize and is never refreshed
			// afterwards.
			get{ return hasPermission ;}
		}
		
		public string ServiceTicket
		{
			get{ return this.serviceTicket ;}
		}

		#region IDisposable Members
		public void Dispose()
		{
			if (this.metadataService != null)
			{
				this.metadataService.Dispose();
				// After Dispose, the null proxy turns every public method into a no-op that
				// returns its default value.
				this.metadataService = null ;
			}
			GC.SuppressFinalize(this);
		}
		#endregion
	}
}
