/*
 * Records the outcome of one list update and picks a message for it from a status value. Both
 * constructors assign every field and then call GetErrorMessage, which compares DestinationURL
 * case-insensitively with known status values, so DestinationURL must hold the value to be matched
 * at that moment. Created starts as a copy of Result and is then reset by that lookup, which also
 * sets Message.
 */
using System;
using Pelvera.Office.SharePoint.ListManager;
using Pelvera.Office.SharePoint.ListManager.Updating;
using Pelvera.Office.SharePoint.ListManager.Updating.Services;

namespace Pelvera.SPListM.Updating
{
	public struct UpdateList
	{
		public string FileName;
		public string DestinationURL;
		public bool Result;

		/// <summary>
		/// Set by GetErrorMessage: true on success and on any recognised failure status, false only
		/// when the status is not recognised.
		/// </summary>
		public bool Created;
		/// <summary>
		/// Both constructors leave this null.
		/// </summary>
		public object Exception;
		public string Message;
		/// <summary>
		/// The first constructor sets Undefined, while the second keeps the forwarded status.
		/// </summary>
		public string ErrorCode;

		/// <summary>
		/// The destination string is matched as given, so it must not be null. On success, a value
		/// equal to the URL status gives the Updated_Url message, and any unmatched string becomes
		/// the message itself.
		/// </summary>
		public UpdateList(string fileName, string destinationURL,
			bool result)
		{
			FileName = fileName;
			DestinationURL = destinationURL;
			Result = result;

			Created = Result;
			Exception = null;
			Message = "";
			ErrorCode = ErrorStatus.ErrorStatusValues.Undefined;
			// Called after Result and DestinationURL are set, because the lookup reads both.
			GetErrorMessage();
		}
		public UpdateList(ForwardMessages.Update_List_Types info)
		{
			FileName = info.FileName;
			// GetErrorMessage matches on DestinationURL, so it holds the status code until the
			// message is chosen.
			DestinationURL = info.ErrorStatus;
			// Counts as success only when no exception was raised, the status is NoError and the
			// list was created or overwritten completely.
			Result = ((!info.ThereIsAnyException) &&
				((info.ErrorStatus == ErrorStatus.ErrorStatusValues.NoError) &&
				(info.CreatedOrOverwittenCompletely)));
			Created = Result;
			Exception = null;
			Message = "";
			ErrorCode = info.ErrorStatus;
			GetErrorMessage();
			// Restored only after the message is chosen. For example, status AccessDenied with
			// Result false yields NotUpdated_AccessDenied, and DestinationURL then takes the
			// forwarded destination.
			DestinationURL = info.DestinationURL;

		}
		/// <summary>
		/// Checks success values first, then failure values grouped so that related statuses share
		/// one message; the first match wins.
		/// </summary>
		private void GetErrorMessage()
		{
			if (Result)
			{
				Created = true;
				if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.SPList,
					StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.Values.Updated_SPList;
				else if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.URL,
					StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.Values.Updated_Url;
				else if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.UNC,
					StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.Values.Updated_Unc;
				else
					Message = DestinationURL;
			}
			else
			{
				// On failure Created is set to true and stays true for every recognised status.
				Created = true;
				if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.InvalidSPList,
				StringComparison.InvariantCultureIgnoreCase) ||
				DestinationURL.Equals(ErrorStatus.ErrorStatusValues.IncompatibleSPList,
				StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.Values.NotUpdated_SPList;
				else if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.InvalidURL,
				StringComparison.InvariantCultureIgnoreCase) ||
				DestinationURL.Equals(ErrorStatus.ErrorStatusValues.IncorrectURL,
				StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.Values.NotUpdated_Url;
				else if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.InvalidUNC,
				StringComparison.InvariantCultureIgnoreCase) ||
				DestinationURL.Equals(ErrorStatus.ErrorStatusValues.IncorrectUNC,
				StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.Values.NotUpdated_Unc;
				else if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.InvalidXMLFormat,
				StringComparison.InvariantCultureIgnoreCase) ||
				DestinationURL.Equals(ErrorStatus.ErrorStatusValues.IncompatibleXML,
				StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.Values.NotUpdated_InvalidXMLFormat;
				else if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.XMLFileEmpty,
				StringComparison.InvariantCultureIgnoreCase) ||
				DestinationURL.Equals(ErrorStatus.ErrorStatusValues.XMLFilePathEmpty,
				StringComparison.InvariantCultureIgnoreCase) ||
				DestinationURL.Equals(ErrorStatus.ErrorStatusValues.XMLFilePathWrongFormat,
				StringComparison.InvariantCultureIgnoreCase) ||
				DestinationURL.Equals(ErrorStatus.ErrorStatusValues.XMLFileNotFound,
				StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.Values.NotUpdated_XMLFile;
				else if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.DateWrongFormat,
				StringComparison.InvariantCultureIgnoreCase) ||
				DestinationURL.Equals(ErrorStatus.ErrorStatusValues.InvalidDate,
				StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.Values.NotUpdated_Date_WrongFormat;
				else if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.SPListDocumentLibrary,
				StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.Values.NotUpdated_SPList_DocumentLibrary;
				else if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.InvalidResource,
				StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.Values.NotUpdated_InvalidResource;
				else if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.AccessDenied,
				StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.Values.NotUpdated_AccessDenied;
				else if (DestinationURL.Equals(ErrorStatus.ErrorStatusValues.OperationAborted,
				StringComparison.InvariantCultureIgnoreCase))
					Message = ErrorStatus.ErrorStatusValues.OperationAborted;
				else
				{
					// An unrecognised status is copied into Message unchanged and Created becomes
					// false. In the second constructor the message is then the status code, not
					// the destination.
					Created = false;
					Message = DestinationURL;
				}
			}
		}
	}
}
