/*
 * Declares three SoapHeader subclasses holding only public string fields, for carrying values in
 * SOAP message headers.
 */
using System.Web.Services;
using System.Web.Services.Protocols;

namespace Pelvera.SPListM.Services
{
	public class SPServiceHeader : SoapHeader
	{
		public string ServiceTicket;

		public string ServiceParity;

		public string ServiceVersion;
	}

	public class SPMetadataUpdaterHeader : SoapHeader
	{
		public string ServiceTicket;

		public string RequestToken;

		public string RequestParity;
	}

	public class SPMetadataFetcherHeader : SoapHeader
	{
		public string ServiceTicket;

		public string FetchRequestParity;
	}

	/// <summary>
	/// Adds no members, so it behaves exactly like its SoapException base.
	/// </summary>
	public class LobSystemSoapException : SoapException
	{
	}
}
