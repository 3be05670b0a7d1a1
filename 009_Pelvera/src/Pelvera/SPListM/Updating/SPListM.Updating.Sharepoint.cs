/*
 * Works out the created and modified dates, the created-by and modified-by users, and the content
 * type for one SharePoint list item, file or folder at a time. Results go into inherited fields
 * rather than return values; UpdateFileContentType is the only method here that returns something.
 * Each Update* method first asks a CheckErrorOnLookingUp... method for a configuration error, and
 * a non-empty answer is logged in place of any field work. Otherwise each enabled field is filled
 * by its option: nothing, a fixed configured value, a cell of the current _DataRow, or the item's
 * last version. Failures are caught and appended to _LookupErrors, which also sets
 * _LookupErrorsFound. For file users, a failure can also raise _Warning.
 */
using System.Collections.Specialized;
using System.Data;
using System.Globalization;
using System.IO;
using System.Security;
using System.Text;
using Microsoft.Win32;
using Pelvera.Office.SharePoint.Remoting;
using Pelvera.Office.SharePoint.Remoting.ListManagement;
using Pelvera.Office.SharePoint.Remoting.RequestManagement;
using Pelvera.SPListM;
using Pelvera.SPListM.Services;
using Pelvera.SPListM.Updating.Model;
using System;
namespace Pelvera.SPListM.Updating
{
		/// <summary>
		/// Handles one item per call and works on fields inherited through Generic, such as
		/// _ConnSPList, _Connection, _DataRow and the lookup log. Callers therefore see the results
		/// through those fields. Column-based options read _DataRow, so it should hold the current
		/// item's metadata row before these methods run.
		/// </summary>
		public class SPListM_Updating_Sharepoint : Generic, I_Update_Sharepoint
		{
	
			#region [  Private Method - Update File And Folder Values ]
	
			/// <summary>
			/// Updates the date fields.
			/// </summary>
			/// <param name="listItem">The list item.</param>
			private void UpdateFileDateFields(PelveraSPListItem listItem)
			{
				// Fills _CreatedDate and _ModifiedDate for a list item. The true argument asks the
				// date check about the file settings rather than the folder settings. Each date is
				// touched only when its Import flag is on.
				string message = "";
				message = CheckErrorOnLookingUpForDateValues(true);
				if (message == "")
				{
					// Created date. Every branch that sets a date starts from DateTime.MinValue,
					// so a failed or skipped lookup never keeps the previous item's date.
					if (_ConnSPList.Metadata.ImportFileCreatedDate)
					{
						string createdValue = "";
						string createdError = "";
						switch (_ConnSPList.Metadata.FileCreatedDateOptions)
						{
							// None clears the date to MinValue, which is the value left whenever
							// no date could be obtained.
							case SystemDateUpdateOptions.None:
								_CreatedDate = DateTime.MinValue;
								break;
							case SystemDateUpdateOptions.UseSpecifiedValue:
								_CreatedDate = DateTime.MinValue;
								try
								{
									// The configured text is parsed with the current culture, so
									// the same setting can give different dates on different
									// machines: "03/04/2021" is 4 March under en-US and 3 April
									// under en-GB.
									_CreatedDate = DateTime.Parse(_ConnSPList.Metadata.FileCreatedDate, System.Globalization.CultureInfo.CurrentCulture);
								}
								catch (Exception ex)
								{
									// The logged message holds the exception text and the
									// configured value that failed to parse.
									createdError = string.Concat(
										Strings.Default.DateParseErrorPrefix(), ex.Message,
										Strings.Default.DateParseErrorValueLabel(), _ConnSPList.Metadata.FileCreatedDate,
										Strings.Default.DateParseErrorSuffix());
									_CreatedDate = DateTime.MinValue;
									_LookupErrors = AppendToLog(_LookupErrors, createdError);
									_LookupErrorsFound = _LookupErrorsFound || _LookupErrors != string.Empty;
								}
								break;
							// Here Metadata.FileCreatedDate holds a column name in _DataRow, not a
							// date. When _DataRow is null the date silently stays at MinValue and
							// nothing is logged.
							case SystemDateUpdateOptions.MetadataFileColumn:
								_CreatedDate = DateTime.MinValue;
								if (_DataRow != null)
								{
									// The cell is read as text. A DBNull cell gives an empty
									// string, which then fails to parse and is logged below.
									createdValue = _DataRow[_ConnSPList.Metadata.FileCreatedDate].ToString();
									// The lookup DateFormat and TimeFormat are joined with the
									// separator from Strings.Default.Space(). Both are used
									// together as a single exact pattern.
									string dateTimeFormat = string.Concat(
										_ConnSPList.Lookup.DateFormat, Strings.Default.Space(), 
										_ConnSPList.Lookup.TimeFormat);
									try
									{
										// If the joined pattern trims to nothing, a
										// culture-dependent Parse is used. Otherwise ParseExact
										// with the invariant culture requires an exact match. For
										// example, with "yyyy-MM-dd" and "HH:mm", a cell holding
										// only "2021-05-07" fails because the time part is
										// missing.
										if (dateTimeFormat.Trim() == "")
											_CreatedDate = DateTime.Parse(createdValue, System.Globalization.CultureInfo.CurrentCulture);
										else
											_CreatedDate = DateTime.ParseExact(createdValue, dateTimeFormat.Trim(), System.Globalization.CultureInfo.InvariantCulture);
									}
									catch (Exception ex)
									{
										// Column errors name the column and the formatted cell
										// value, so the failing row can be found in the metadata
										// file.
										createdError = string.Concat(
											Strings.Default.ItemErrorPrefix(), _ConnSPList.Metadata.FileCreatedDate,
											Strings.Default.ColumnErrorSeparator(), ex.Message,
											Strings.Default.Space(), ValueFormatter.Format(createdValue));
										_CreatedDate = DateTime.MinValue;
										// Failures are appended to the lookup log, as those of a
										// specified value are. Any error on the flag is sticky, so
										// once an error has been recorded _LookupErrorsFound stays
										// true.
										_LookupErrors = AppendToLog(_LookupErrors, createdError);
										_LookupErrorsFound = _LookupErrorsFound || _LookupErrors != string.Empty;
									}
								}
								break;
						}
					}
					// Modified date, chosen by FileModifiedDateOptions independently of the
					// created date.
					if (_ConnSPList.Metadata.ImportFileModifiedDate)
					{
						string modifiedValue = "";
						string modifiedError = "";
						switch (_ConnSPList.Metadata.FileModifiedDateOptions)
						{
							// SharePointColumn leaves _ModifiedDate exactly as it was.
							case SystemDateUpdateOptions.SharePointColumn:
								break;
							case SystemDateUpdateOptions.None:
								_ModifiedDate = DateTime.MinValue;
								// This leaves the whole method rather than the switch. Because
								// this is the method's last block, the effect is the same as a
								// break.
								return;
							case SystemDateUpdateOptions.UseSpecifiedValue:
								_ModifiedDate = DateTime.MinValue;
								try {
									// Same current-culture parse and logging as the created date's
									// specified value.
									_ModifiedDate = DateTime.Parse(_ConnSPList.Metadata.FileModifiedDate, 
										System.Globalization.CultureInfo.CurrentCulture);
								} catch (Exception ex) {
									modifiedError = string.Concat(
										Strings.Default.DateParseErrorPrefix(), ex.Message,
										Strings.Default.DateParseErrorValueLabel(), _ConnSPList.Metadata.FileModifiedDate,
										Strings.Default.DateParseErrorSuffix());
									_ModifiedDate = DateTime.MinValue;
									_LookupErrors = AppendToLog(_LookupErrors, modifiedError);
									_LookupErrorsFound = _LookupErrorsFound || _LookupErrors != string.Empty;
								}
								break;
							case SystemDateUpdateOptions.MetadataFileColumn:
								_ModifiedDate = DateTime.MinValue;
								if (_DataRow != null) {
									// Reads the cell named by Metadata.FileModifiedDate, parsed
									// with the same format rules as the created date column.
									modifiedValue = _DataRow[_ConnSPList.Metadata.FileModifiedDate].ToString();
									string dateTimeFormat = string.Concat(
										_ConnSPList.Lookup.DateFormat, Strings.Default.Space(), 
										_ConnSPList.Lookup.TimeFormat);
									try {
										if (dateTimeFormat.Trim() == "")
											_ModifiedDate = DateTime.Parse(modifiedValue, System.Globalization.CultureInfo.CurrentCulture);
										else
											_ModifiedDate = DateTime.ParseExact(modifiedValue, dateTimeFormat.Trim(), 
												System.Globalization.CultureInfo.InvariantCulture);
									}
									catch (Exception ex)
									{
										modifiedError = string.Concat(
											Strings.Default.ItemErrorPrefix(), _ConnSPList.Metadata.FileModifiedDate,
											Strings.Default.ColumnErrorSeparator(), ex.Message,
											Strings.Default.Space(), ValueFormatter.Format(modifiedValue));
										_ModifiedDate = DateTime.MinValue;
										_LookupErrors = AppendToLog(_LookupErrors, modifiedError);
										_LookupErrorsFound = _LookupErrorsFound || _LookupErrors != string.Empty;
									}
								}
								break;
							// The last-version date is stored in _LastVersionModifiedDate, and
							// _ModifiedDate is not set on success.
							case SystemDateUpdateOptions.UseValueInLastVersion:
								string lastVersionValue = "";
								try
								{
									// If the item call throws, only _ModifiedDate is reset to
									// MinValue. Nothing is added to _LookupErrors and
									// _LookupErrorsFound is unchanged.
									_LastVersionModifiedDate = listItem.PelveraLastDocumentModifiedDate();
								}
								catch (Exception ex)
								{
									modifiedError = string.Concat(
										Strings.Default.DateParseErrorPrefix(), ex.Message,
										Strings.Default.DateParseErrorValueLabel(), lastVersionValue,
										Strings.Default.DateParseErrorSuffix());
									_ModifiedDate = DateTime.MinValue;
								}
								break;
						}
					}
				}
				else
				{
					// A configuration error skips both dates, so they keep their earlier values.
					// Only the message is logged, and because the flag is ORed it stays set.
					_LookupErrors = AppendToLog(
						_LookupErrors, message);
					_LookupErrorsFound = _LookupErrorsFound || _LookupErrors != string.Empty;
				}
			}
	
			/// <summary>
			/// Updates the date fields.
			/// </summary>
			/// <param name="folderItem">The folder item.</param>
			private void UpdateFolderDateFields(PelveraSPListFolder folderItem)
			{
				// Folder counterpart of UpdateFileDateFields. It passes false to the date check
				// and writes the _Folder fields using the folder options and column names. The
				// parsing and logging rules are the same.
				string message = "";
				message = CheckErrorOnLookingUpForDateValues(false);
				if (message == "")
				{
					if (_ConnSPList.Metadata.ImportFolderCreatedDate)
					{
						string createdValue = "";
						string createdError = "";
						switch (_ConnSPList.Metadata.FolderCreatedDateOptions)
						{
							// None clears the folder created date to MinValue.
							case SystemDateUpdateOptions.None:
								_CreatedDate_Folder = DateTime.MinValue;
								break;
							case SystemDateUpdateOptions.UseSpecifiedValue:
								_CreatedDate_Folder = DateTime.MinValue;
								try
								{
									// Specified folder date, parsed with the current culture. On
									// failure it is logged and left at MinValue.
									_CreatedDate_Folder = DateTime.Parse(_ConnSPList.Metadata.FolderCreatedDate, 
										System.Globalization.CultureInfo.CurrentCulture);
								}
								catch (Exception ex)
								{
									createdError = string.Concat(
										Strings.Default.DateParseErrorPrefix(), ex.Message,
										Strings.Default.DateParseErrorValueLabel(), _ConnSPList.Metadata.FolderCreatedDate,
										Strings.Default.DateParseErrorSuffix());
									_CreatedDate_Folder = DateTime.MinValue;
									_LookupErrors = AppendToLog(_LookupErrors, createdError);
									_LookupErrorsFound = _LookupErrorsFound || _LookupErrors != string.Empty;
								}
								break;
							case SystemDateUpdateOptions.MetadataFileColumn:
								// With a null _DataRow the folder created date stays at MinValue
								// and no error is recorded.
								_CreatedDate_Folder = DateTime.MinValue;
								if (_DataRow != null)
								{
									// Metadata.FolderCreatedDate is a column name here. A DBNull
									// cell reads as an empty string and fails to parse.
									createdValue = _DataRow[_ConnSPList.Metadata.FolderCreatedDate].ToString();
									string dateTimeFormat = string.Concat(
										_ConnSPList.Lookup.DateFormat, Strings.Default.Space(), 
										_ConnSPList.Lookup.TimeFormat);
									try
									{
										// An empty joined pattern falls back to a culture Parse,
										// while a non-empty one demands an exact invariant-culture
										// match.
										if (dateTimeFormat.Trim() == "")
											_CreatedDate_Folder = DateTime.Parse(createdValue, System.Globalization.CultureInfo.CurrentCulture);
										else
											_CreatedDate_Folder = DateTime.ParseExact(createdValue, dateTimeFormat.Trim(), 
												System.Globalization.CultureInfo.InvariantCulture);
									}
									catch (Exception ex)
									{
										createdError = string.Concat(
											Strings.Default.ItemErrorPrefix(), _ConnSPList.Metadata.FolderCreatedDate,
											Strings.Default.ColumnErrorSeparator(), ex.Message,
											Strings.Default.Space(), ValueFormatter.Format(createdValue));
										_CreatedDate_Folder = DateTime.MinValue;
										_LookupErrors = AppendToLog(
											_LookupErrors, createdError);
										_LookupErrorsFound = 
											_LookupErrorsFound 
											|| _LookupErrors != string.Empty;
									}
								}
								break;
						}
					}
					// Folder modified date, chosen by FolderModifiedDateOptions.
					if (_ConnSPList.Metadata.ImportFolderModifiedDate)
					{
						string modifiedValue = "";
						string modifiedError = "";
						switch (_ConnSPList.Metadata.FolderModifiedDateOptions)
						{
							// SharePointColumn keeps the current _ModifiedDate_Folder value.
							case SystemDateUpdateOptions.SharePointColumn:
								break;
							case SystemDateUpdateOptions.None:
								_ModifiedDate_Folder = DateTime.MinValue;
								// Returns from the method. Being the last block, this only skips
								// the rest of the switch.
								return;
							case SystemDateUpdateOptions.UseSpecifiedValue:
								_ModifiedDate_Folder = DateTime.MinValue;
								try {
									_ModifiedDate_Folder = DateTime.Parse(_ConnSPList.Metadata.FolderModifiedDate, 
										System.Globalization.CultureInfo.CurrentCulture);
								} catch (Exception ex) {
									modifiedError = string.Concat(
										Strings.Default.DateParseErrorPrefix(), ex.Message,
										Strings.Default.DateParseErrorValueLabel(), _ConnSPList.Metadata.FolderModifiedDate,
										Strings.Default.DateParseErrorSuffix());
									_ModifiedDate_Folder = DateTime.MinValue;
									_LookupErrors = AppendToLog(_LookupErrors, modifiedError);
									_LookupErrorsFound = _LookupErrorsFound || _LookupErrors != string.Empty;
								}
								break;
							case SystemDateUpdateOptions.MetadataFileColumn:
								_ModifiedDate_Folder = DateTime.MinValue;
								if (_DataRow != null) {
									// Reads the cell named by Metadata.FolderModifiedDate, with
									// the same empty-cell behaviour as above.
									modifiedValue = _DataRow[_ConnSPList.Metadata.FolderModifiedDate].ToString();
									string dateTimeFormat = string.Concat(
										_ConnSPList.Lookup.DateFormat, Strings.Default.Space(), 
										_ConnSPList.Lookup.TimeFormat);

									try {

										if (dateTimeFormat.Trim() == "")
											_ModifiedDate_Folder = DateTime.Parse(modifiedValue, System.Globalization.CultureInfo.CurrentCulture);
										else
											_ModifiedDate_Folder = DateTime.ParseExact(modifiedValue, dateTimeFormat.Trim(), 
												System.Globalization.CultureInfo.InvariantCulture);
									}
									catch (Exception ex)
									{
										modifiedError = string.Concat(
											Strings.Default.ItemErrorPrefix(), _ConnSPList.Metadata.FolderModifiedDate,
											Strings.Default.ColumnErrorSeparator(), ex.Message,
											Strings.Default.Space(), ValueFormatter.Format(modifiedValue));
										_ModifiedDate_Folder = DateTime.MinValue;
										_LookupErrors = AppendToLog(
											_LookupErrors, modifiedError);
										_LookupErrorsFound = _LookupErrorsFound || _LookupErrors != string.Empty;
									}
								}
								break;
							// The value goes to _LastVersionModifiedDate_Folder, not
							// _ModifiedDate_Folder.
							case SystemDateUpdateOptions.UseValueInLastVersion:
								string lastVersionValue = "";
								try
								{
									// On an exception only _ModifiedDate_Folder is reset to
									// MinValue, and the lookup log is not touched.
									_LastVersionModifiedDate_Folder = folderItem.PelveraLastDocumentModifiedDate();
								}
								catch (Exception ex)
								{
									modifiedError = string.Concat(
										Strings.Default.DateParseErrorPrefix(), ex.Message,
										Strings.Default.DateParseErrorValueLabel(), lastVersionValue,
										Strings.Default.DateParseErrorSuffix());
									_ModifiedDate_Folder = DateTime.MinValue;
								}
								break;
						}
					}
				}
				else
				{
					// A configuration error from the folder date check is logged, and no folder
					// date is changed.
					_LookupErrors = AppendToLog(
						_LookupErrors, message);
					_LookupErrorsFound 
						= _LookupErrorsFound || 
						_LookupErrors != string.Empty;
				}
			}
	
			/// <summary>
			/// Updates the file system user fields.
			/// </summary>
			/// <param name="fileItem">The file item.</param>
			private void UpdateFileSystemUserFields(PelveraSPListFile fileItem)
			{
				// Fills the created-by and modified-by users for a file. Each name is resolved by
				// login name through the connection's user service. A result equal to
				// Strings.Default.UserNotFound() is what counts as a failed lookup; any other
				// result is accepted.
				string message = "";
				message = CheckErrorOnLookingUpForSystemUserValues(true);
				if (message == "")
				{
					if (_ConnSPList.Metadata.ImportFileCreatedBy)
					{
						string createdByError = "";
						SystemUserUpdateOptions createdByOption = _ConnSPList.Metadata.FileCreatedByOptions;
						switch (createdByOption)
						{
							// None clears the name but leaves _FileCreatedByLookupResult as an
							// earlier call set it.
							case SystemUserUpdateOptions.None:
								_FileCreatedBy = "";
								break;
							case SystemUserUpdateOptions.UseSpecifiedValue:
								_FileCreatedBy = _ConnSPList.Metadata.FileCreatedBy;
								// The configured login is resolved directly, so a misspelt setting
								// fails for every file in the same way.
								_FileCreatedByLookupResult = _Connection.GetUserService().ResolveUser(_FileCreatedBy, UserIDQueryType.LOGIN_NAME);
								if (_FileCreatedByLookupResult == 
									Strings.Default.UserNotFound())
								{
									createdByError = string.Concat(Strings.Default.CreatedByNotFound(), ValueFormatter.Format(_FileCreatedBy));
								}
								break;
							case SystemUserUpdateOptions.MetadataFileColumn:
								// With no _DataRow, both _FileCreatedBy and its lookup result keep
								// what an earlier call left, and no error is logged.
								if (_DataRow != null)
								{
									// Metadata.FileCreatedBy is the name of the column holding the
									// login for this row.
									_FileCreatedBy = _DataRow[_ConnSPList.Metadata.FileCreatedBy].ToString();
									_FileCreatedByLookupResult = _Connection.GetUserService().ResolveUser(_FileCreatedBy, UserIDQueryType.LOGIN_NAME);
									if (_FileCreatedByLookupResult == 
										Strings.Default.UserNotFound())
									{
										createdByError = string.Concat(
											Strings.Default.CreatedByFromColumnNotFound(), ValueFormatter.Format(_FileCreatedBy));
									}
								}
								break;
						}
						// Only a non-empty error string is logged. A created-by option with no
						// case here, such as UseValueInLastVersion, changes nothing and logs
						// nothing.
						if (createdByError != string.Empty)
						{
							_LookupErrors = 
								AppendToLog(_LookupErrors, createdByError);
							_LookupErrorsFound = _LookupErrorsFound || _LookupErrors != string.Empty;
											
							// A failed user lookup raises _Warning only under
							// DoNotSuppressErrorsDuringImport. Under other fail-safe options it is
							// only logged.
							if (_ConnSPList.Metadata.SystemUserFailSafeOptions == SystemUserFailSafeOptions.DoNotSuppressErrorsDuringImport)
								_Warning = true;
						}
					}
					// Modified-by follows the same rules. It also accepts UseValueInLastVersion,
					// which created-by does not.
					if (_ConnSPList.Metadata.ImportFileModifiedBy)
					{
						string modifiedByError = "";
						switch (_ConnSPList.Metadata.FileModifiedByOptions)
						{
							case SystemUserUpdateOptions.None:
								_FileModifiedBy = "";
								break;
							case SystemUserUpdateOptions.UseSpecifiedValue:
								_FileModifiedBy = _ConnSPList.Metadata.FileModifiedBy;
								_FileModifiedByLookupResult = _Connection.GetUserService().ResolveUser(_FileModifiedBy, UserIDQueryType.LOGIN_NAME);
								if (_FileModifiedByLookupResult == 
									Strings.Default.UserNotFound())
								{
									modifiedByError = string.Concat(
										Strings.Default.ModifiedByNotFound(), ValueFormatter.Format(_FileModifiedBy));
								}
								break;
							case SystemUserUpdateOptions.MetadataFileColumn:
								if (_DataRow != null)
								{
									_FileModifiedBy = _DataRow[_ConnSPList.Metadata.FileModifiedBy].ToString();
									_FileModifiedByLookupResult = _Connection.GetUserService().ResolveUser(_FileModifiedBy, UserIDQueryType.LOGIN_NAME);
									if (_FileModifiedByLookupResult == 
										Strings.Default.UserNotFound())
									{
										modifiedByError = string.Concat(
											Strings.Default.ModifiedByNotFound(), ValueFormatter.Format(_FileModifiedBy));
									}
								}
								break;
							case SystemUserUpdateOptions.UseValueInLastVersion:
								// The user recorded on the file's last version is resolved like
								// any other login. An unresolved name becomes a modified-by error.
								_FileModifiedBy = fileItem.PelveraLastDocumentModifiedBy();
								_FileModifiedByLookupResult = _Connection.GetUserService().ResolveUser(_FileModifiedBy, UserIDQueryType.LOGIN_NAME);
								if (_FileModifiedByLookupResult == Strings.Default.UserNotFound())
								{
									modifiedByError = string.Concat(Strings.Default.ModifiedByNotFound(), ValueFormatter.Format(_FileModifiedBy));
								}
								break;
						}
						// The error is logged, and _Warning is raised under the same fail-safe
						// rule as created-by.
						if (modifiedByError != string.Empty)
						{
							_LookupErrors = 
								AppendToLog(_LookupErrors, modifiedByError);
							_LookupErrorsFound = _LookupErrorsFound || _LookupErrors != string.Empty;
							if 
								(_ConnSPList.Metadata.SystemUserFailSafeOptions 
								== 
								SystemUserFailSafeOptions.DoNotSuppressErrorsDuringImport)
								_Warning = true;
						}
					}
				}
				else
				{
					// A configuration error from the user check is logged. It also raises _Warning
					// when errors are not to be suppressed, so a misconfiguration shows up the
					// same way as a failed lookup.
					_LookupErrors = AppendToLog(
						_LookupErrors, message);
					_LookupErrorsFound = _LookupErrorsFound || 
						_LookupErrors != string.Empty;
					if (_ConnSPList.Metadata.SystemUserFailSafeOptions ==
						SystemUserFailSafeOptions.DoNotSuppressErrorsDuringImport)
						_Warning = true;
				}
			}
	

			/// <summary>
			/// Updates the file system user fields.
			/// </summary>
			/// <param name="listItem">The list item.</param>
			private void UpdateFileSystemUserFields(PelveraSPListItem listItem)
			{
				// Overload for PelveraSPListItem with the same steps and fields as the
				// PelveraSPListFile version. The only difference is where the last-version
				// modified-by name comes from. Which overload runs depends on the argument's
				// static type.
				string message = "";
				message = CheckErrorOnLookingUpForSystemUserValues(true);
				if (message == "")
				{
					if (_ConnSPList.Metadata.ImportFileCreatedBy)
					{
						string createdByError = "";
						SystemUserUpdateOptions createdByOption = _ConnSPList.Metadata.FileCreatedByOptions;
						switch (createdByOption)
						{
							// None clears the name only, and the lookup result is kept.
							case SystemUserUpdateOptions.None:
								_FileCreatedBy = "";
								break;
							case SystemUserUpdateOptions.UseSpecifiedValue:
								_FileCreatedBy = _ConnSPList.Metadata.FileCreatedBy;
								_FileCreatedByLookupResult = _Connection.GetUserService().ResolveUser(_FileCreatedBy, UserIDQueryType.LOGIN_NAME);
								if (_FileCreatedByLookupResult == 
									Strings.Default.UserNotFound())
								{
									createdByError = string.Concat(Strings.Default.CreatedByNotFound(), ValueFormatter.Format(_FileCreatedBy));
								}
								break;
							case SystemUserUpdateOptions.MetadataFileColumn:
								if (_DataRow != null)
								{
									// Reads the login from the column named by
									// Metadata.FileCreatedBy, then resolves it by login name.
									_FileCreatedBy = _DataRow[_ConnSPList.Metadata.FileCreatedBy].ToString();
									_FileCreatedByLookupResult = _Connection.GetUserService().ResolveUser(_FileCreatedBy, UserIDQueryType.LOGIN_NAME);
									if (_FileCreatedByLookupResult == 
										Strings.Default.UserNotFound())
									{
										createdByError = string.Concat(
											Strings.Default.CreatedByFromColumnNotFound(), ValueFormatter.Format(_FileCreatedBy));
									}
								}
								break;
						}
						if (createdByError != string.Empty)
						{
							_LookupErrors = 
								AppendToLog(_LookupErrors, createdByError);
							_LookupErrorsFound = _LookupErrorsFound || _LookupErrors != string.Empty;
											
							// _Warning is set only when the fail-safe option is
							// DoNotSuppressErrorsDuringImport.
							if (_ConnSPList.Metadata.SystemUserFailSafeOptions == SystemUserFailSafeOptions.DoNotSuppressErrorsDuringImport)
								_Warning = true;
						}
					}
					if (_ConnSPList.Metadata.ImportFileModifiedBy)
					{
						string modifiedByError = "";
						switch (_ConnSPList.Metadata.FileModifiedByOptions)
						{
							case SystemUserUpdateOptions.None:
								_FileModifiedBy = "";
								break;
							case SystemUserUpdateOptions.UseSpecifiedValue:
								_FileModifiedBy = _ConnSPList.Metadata.FileModifiedBy;
								_FileModifiedByLookupResult = _Connection.GetUserService().ResolveUser(_FileModifiedBy, UserIDQueryType.LOGIN_NAME);
								if (_FileModifiedByLookupResult == 
									Strings.Default.UserNotFound())
								{
									modifiedByError = string.Concat(
										Strings.Default.ModifiedByNotFound(), ValueFormatter.Format(_FileModifiedBy));
								}
								break;
							case SystemUserUpdateOptions.MetadataFileColumn:
								if (_DataRow != null)
								{
									_FileModifiedBy = _DataRow[_ConnSPList.Metadata.FileModifiedBy].ToString();
									_FileModifiedByLookupResult = _Connection.GetUserService().ResolveUser(_FileModifiedBy, UserIDQueryType.LOGIN_NAME);
									if (_FileModifiedByLookupResult == 
										Strings.Default.UserNotFound())
									{
										modifiedByError = string.Concat(
											Strings.Default.ModifiedByNotFound(), ValueFormatter.Format(_FileModifiedBy));
									}
								}
								break;
							case SystemUserUpdateOptions.UseValueInLastVersion:
								// Takes the last-version modified-by name from the list item and
								// resolves it.
								_FileModifiedBy = listItem.PelveraLastDocumentModifiedBy();
								_FileModifiedByLookupResult = _Connection.GetUserService().ResolveUser(_FileModifiedBy, UserIDQueryType.LOGIN_NAME);
								if (_FileModifiedByLookupResult == Strings.Default.UserNotFound())
								{
									modifiedByError = string.Concat(
										Strings.Default.ModifiedByNotFound(), ValueFormatter.Format(_FileModifiedBy));
								}
								break;
						}
						// Logs a non-empty modified-by error and applies the same warning rule.
						if (modifiedByError != string.Empty)
						{
							_LookupErrors = 
								AppendToLog(_LookupErrors, modifiedByError);
							_LookupErrorsFound = _LookupErrorsFound || _LookupErrors != string.Empty;
							if 
								(_ConnSPList.Metadata.SystemUserFailSafeOptions 
								== 
								SystemUserFailSafeOptions.DoNotSuppressErrorsDuringImport)
								_Warning = true;
						}
					}
				}
				else
				{
					// A configuration error is logged and may raise _Warning, exactly as in the
					// file overload.
					_LookupErrors = AppendToLog(
						_LookupErrors, message);
					_LookupErrorsFound = _LookupErrorsFound || 
						_LookupErrors != string.Empty;
					if (_ConnSPList.Metadata.SystemUserFailSafeOptions ==
						SystemUserFailSafeOptions.DoNotSuppressErrorsDuringImport)
						_Warning = true;
				}
			}

			/// <summary>
			/// Updates the folder system user fields.
			/// </summary>
			/// <param name="folderItem">The folder item.</param>
			private void UpdateFolderSystemUserFields(PelveraSPListFolder folderItem)
			{
				// Folder counterpart that fills the _Folder user fields, passing false to the user
				// check. Unlike both file versions, a failed lookup here is only logged and never
				// sets _Warning.
				string message = "";
				message = CheckErrorOnLookingUpForSystemUserValues(false);
				if (message == "")
				{
					if (_ConnSPList.Metadata.ImportFolderCreatedBy)
					{
						string createdByError = "";
						SystemUserUpdateOptions createdByOption = _ConnSPList.Metadata.FolderCreatedByOptions;
						switch (createdByOption)
						{
							// None clears the folder creator name, and the lookup result keeps its
							// earlier value.
							case SystemUserUpdateOptions.None:
								_FolderCreatedBy = "";
								break;
							case SystemUserUpdateOptions.UseSpecifiedValue:
								_FolderCreatedBy = _ConnSPList.Metadata.FolderCreatedBy;
								// Resolves the configured login. The UserNotFound result turns
								// into a created-by error.
								_FolderCreatedByLookupResult = _Connection.GetUserService().ResolveUser(
									_FolderCreatedBy, UserIDQueryType.LOGIN_NAME);
								if (_FolderCreatedByLookupResult == 
									Strings.Default.UserNotFound())
								{
									createdByError = string.Concat(
										Strings.Default.CreatedByNotFound(), ValueFormatter.Format(_FolderCreatedBy));
								}
								break;
							case SystemUserUpdateOptions.MetadataFileColumn:
								// With no _DataRow, the folder creator fields keep their earlier
								// values and nothing is logged.
								if (_DataRow != null)
								{
									_FolderCreatedBy = _DataRow[
										_ConnSPList.Metadata.FolderCreatedBy].ToString();
									_FolderCreatedByLookupResult = _Connection.GetUserService().ResolveUser(
										_FolderCreatedBy, 
										UserIDQueryType.LOGIN_NAME);
									if (_FolderCreatedByLookupResult == 
										Strings.Default.UserNotFound())
									{
										createdByError = 
											string.Concat(Strings.Default.CreatedByNotFound(), 
											ValueFormatter.Format(_FolderCreatedBy));
									}
								}
								break;
						}
						// The error is appended to the log and the flag, with no warning for
						// folders.
						if (createdByError != string.Empty)
						{
							_LookupErrors = 
								AppendToLog(_LookupErrors, 
								createdByError);
							_LookupErrorsFound 
								= _LookupErrorsFound || 
								_LookupErrors != string.Empty;
						}
					}
					// Folder modified-by supports the last-version option, read from the folder
					// item.
					if (_ConnSPList.Metadata.ImportFolderModifiedBy)
					{
						string modifiedByError = "";
						switch (_ConnSPList.Metadata.FolderModifiedByOptions)
						{
							case SystemUserUpdateOptions.None:
								_FolderModifiedBy = "";
								break;
							case SystemUserUpdateOptions.UseSpecifiedValue:
								_FolderModifiedBy = _ConnSPList.Metadata.FolderModifiedBy;
								_FolderModifiedByLookupResult = _Connection.GetUserService().ResolveUser(
									_FolderModifiedBy, 
									UserIDQueryType.LOGIN_NAME);
								if (_FolderModifiedByLookupResult == 
									Strings.Default.UserNotFound())
								{
									modifiedByError = string.Concat(
										Strings.Default.ModifiedByNotFound(), ValueFormatter.Format(_FolderModifiedBy));
								}
								break;
							case SystemUserUpdateOptions.MetadataFileColumn:
								if (_DataRow != null)
								{
									_FolderModifiedBy = _DataRow[
										_ConnSPList.Metadata.FolderModifiedBy].ToString();
									_FolderModifiedByLookupResult = _Connection.GetUserService().ResolveUser(
										_FolderModifiedBy, 
										UserIDQueryType.LOGIN_NAME);
									if (_FolderModifiedByLookupResult == 
										Strings.Default.UserNotFound())
									{
										modifiedByError = string.Concat(
											Strings.Default.ModifiedByNotFound(), ValueFormatter.Format(_FolderModifiedBy));
									}
								}
								break;
							case SystemUserUpdateOptions.UseValueInLastVersion:
								// The last-version name comes from the folder item and is resolved
								// by login name.
								_FolderModifiedBy = folderItem.PelveraLastDocumentModifiedBy();
								_FolderModifiedByLookupResult = _Connection.GetUserService().ResolveUser(
									_FolderModifiedBy, 
									UserIDQueryType.LOGIN_NAME);
								if (_FolderModifiedByLookupResult == 
									Strings.Default.UserNotFound())
								{
									modifiedByError = string.Concat(
										Strings.Default.ModifiedByNotFound(), ValueFormatter.Format(_FolderModifiedBy));
								}
								break;
						}
						// Modified-by errors for folders are logged only.
						if (modifiedByError != string.Empty)
						{
							_LookupErrors = 
								AppendToLog(_LookupErrors, 
								modifiedByError);
							_LookupErrorsFound 
								= _LookupErrorsFound || 
								_LookupErrors != string.Empty;
						}
					}
				}
				else
				{
					// A configuration error is logged without touching any folder user field.
					_LookupErrors = AppendToLog(
						_LookupErrors, message);
					_LookupErrorsFound 
						= _LookupErrorsFound || 
						_LookupErrors != string.Empty;
				}
			}
			#endregion
	
			#region [  Private Method - Update FileContent Type ]
	
				/// <summary>
				/// Merges lookupValues into the stored values of a document being appended or
				/// revised, and reports documents that would need a check-out the current user
				/// lacks. ErrorNoCheckoutPermissionFound is only ever set to true here, so over
				/// several documents it collects a result from all of them. Report lines go into
				/// sb.
				/// </summary>
				private void UpdateFileValuesOfContentType(
					PelveraSPListDocument document, 
					string lookupValues, 
					string requiredValue, 
					string message, StringBuilder sb, ref bool ErrorNoCheckoutPermissionFound)
				{
					bool isSelected = false;
					try
					{
						// Without a check-out filter every document counts as selected. With a
						// filter, only documents whose id it lists are selected.
						if (_CheckOutFilter == null)
							isSelected = true;
						else
							isSelected = _CheckOutFilter.ItemIds.Contains(document.GetId());

						// Append and Revise documents that already have an entry in
						// _LookupValueStore take the merge path. Skipped and Excluded ones take
						// neither path.
						string itemState = document.GetItemState();
						if ((itemState == Strings.Default.AppendState() ||
							itemState == Strings.Default.ReviseState()) &&
							_LookupValueStore.ValuesByItem.ContainsKey(document))
						{
							// This is the collection held in the store, so the Add calls below
							// change the stored entry itself.
							StringCollection storedValues = _LookupValueStore.ValuesByItem[document];

							// Each split value is added once, in trimmed form. Values that are
							// blank after trimming are skipped, and so are values ContainsValue
							// already finds in the collection.
							string[] values = ValueSplitter.Split(lookupValues);
							foreach(string value in values)
								if (! string.IsNullOrEmpty(value.Trim()) && ! ContainsValue(storedValues, value))
									storedValues.Add(value.Trim());

							// A selected document that needs a check-out, either because a filter
							// is present or because the document requires one, has no check-out
							// user, and has an empty required value is reported. The required
							// value counts as empty after every Strings.Default.Quote() occurrence
							// is removed and the rest is trimmed.
							if (isSelected && (_CheckOutFilter != null || 
								document.IsCheckOutRequired()) &&
								document.GetCheckOutUser() == string.Empty &&
								requiredValue.Replace(Strings.Default.Quote(), "").Trim() == string.Empty)
							{
								// Sets the caller's flag and adds one line naming the document.
								ErrorNoCheckoutPermissionFound = true;
								sb.AppendLine(
									Strings.Default.ItemErrorPrefix() + document.GetName(
									) + Strings.Default.NoCheckOutPermissionSuffix());
							}
						}
						else if (itemState == null ||
							(itemState != Strings.Default.SkippedState() &&
							itemState != Strings.Default.ExcludedState()))
						{
							// For other states, including a null state, the same check runs but
							// compares requiredValue exactly. Here a value of only spaces does not
							// count as empty.
							if (isSelected && (_CheckOutFilter != null || 
								document.IsCheckOutRequired()) &&
								document.GetCheckOutUser() == string.Empty &&
								requiredValue == string.Empty)
							{
								ErrorNoCheckoutPermissionFound = true;
								sb.AppendLine(
									Strings.Default.ItemErrorPrefix() + document.GetName(
									) + Strings.Default.NoCheckOutPermissionSuffix());
							}
						}

					}
					catch (Exception ex)
					{
						// Exceptions are logged and not rethrown. Anything already added to sb or
						// the flag stays.
						LogManager.GetInstance().WriteToLog(Strings.Default.LogSource(), Strings.Default.ContentTypeValuesLogTitle(), ex.Message);
					}
					finally
					{
						// The caller's message is always appended last, even after an exception.
						// It is preceded by a blank line when sb already holds text, so it is kept
						// apart from the check-out lines.
						if (message != string.Empty)
						{
							if (sb.Length != 0)
								sb.AppendLine();
							sb.AppendLine(message);
						}
					}
				}
	
			#endregion
	

			#region [  Private Method - Update FileContent Type ]
	
				/// <summary>
				/// Picks a content type for the current file and returns true only when one was
				/// found and its Id begins with Strings.Default.DocumentContentTypePrefix(),
				/// ignoring case. The chosen type itself is not kept.
				/// </summary>
				private bool UpdateFileContentType()
				{
					bool isDocumentContentType = false;
					PelveraSPContentType contentType = null;
					// When PelveraIs2010WithCmsReady() is anything but 1, no lookup is done and
					// the result is false.
					if (_Connection.PelveraIs2010WithCmsReady() == 1)
					{
						try
						{
							contentType = null;
							switch (_ConnSPList.Metadata.FileContentTypeOption)
							{
								case ContentTypeOptions.UseDefault:
									// UseDefault takes the first of the allowed content types.
									// When the collection is null or empty, contentType stays null
									// and the result is false.
									if (_Connection.PelveraGetContentTypesAllowedAsPelveraSPContentTypeCollection() != null && 
										_Connection.PelveraGetContentTypesAllowedAsPelveraSPContentTypeCollection().Count > 0)
										contentType = _Connection.PelveraGetContentTypesAllowedAsPelveraSPContentTypeCollection().GetItem(0);
									break;
								case ContentTypeOptions.Specified:
									// Specified looks up the content type by the name configured
									// in Metadata.FileContentType.
									contentType = PelveraGetSPContentTypeSharePoint2010(_ConnSPList.Metadata.FileContentType);
									break;
								case ContentTypeOptions.FromMetadata:
									// FromMetadata reads only the first row GetMetadataRows
									// returns for an empty key. Metadata.FileContentType names the
									// column holding the content type name.
									DataRow[] rows = GetMetadataRows(string.Empty);
									DataRow row = null;
									if (rows != null && rows.Length > 0)
									{
										row = rows[0];
									}
									if (row != null)
									{
										string contentTypeName = row[_ConnSPList.Metadata.FileContentType].ToString();
										contentType = PelveraGetSPContentTypeSharePoint2010(contentTypeName);
									}
									else if (_Connection.PelveraGetContentTypesAllowedAsPelveraSPContentTypeCollection() != null && 
										_Connection.PelveraGetContentTypesAllowedAsPelveraSPContentTypeCollection().Count > 0)
										contentType = _Connection.PelveraGetContentTypesAllowedAsPelveraSPContentTypeCollection().GetItem(0);
									else
									{
										// There is no metadata row and no allowed content type, so
										// the result will be false.
										contentType = null;										
									}
									row = null;
									rows = null;
									break;
							}
						}
						catch (Exception ex)
						{
							// After an error contentType is null, so the finally block below
							// computes false.
							isDocumentContentType = false;
							contentType = null;
							LogManager.GetInstance().WriteToLog(Strings.Default.LogSource(), Strings.Default.ContentTypeUpdateLogTitle(), ex.Message);
							
						}
						finally
						{
							// Runs on both paths. For example, a type whose Id starts with the
							// prefix in any letter case gives true, and a null type gives false.
							isDocumentContentType = contentType != null && 
								contentType.Id.StartsWith(Strings.Default.DocumentContentTypePrefix(), 
								StringComparison.InvariantCultureIgnoreCase);
						}
					}
					// Always false unless the PelveraIs2010WithCmsReady() check returned 1.
					return isDocumentContentType;
	
				}
	
			#endregion

		}
	}
