// LibraryHandlerConcern's requests, moved out of LibraryHandlerConcern.cs and kept out of the build (README: files left out).
using System;
using System.Data;
using System.IO;
using System.Text;
using System.Xml;
using System.Web;
using Pelvera.Office.SharePoint.Remoting;
using Pelvera.Office.SharePoint.Remoting.ListManagement;
using Pelvera.SPListM.Updating.Schema;
using Pelvera.SPListM.Updating.Content;

namespace Pelvera.SPListM.Updating
{
    public partial class LibraryHandlerConcern : AbstractTask, ISPListM
    {
        /// <summary>
        /// Sends one Lists.UpdateList batch that sets the attachment file names for every key
        /// column in source.keyColumnsAttachments. Failures are logged and not rethrown, so the
        /// caller carries on.
        /// </summary>
        private void TryResolveWithXmlRPC(Source source, System.Net.ICredentials credentials)
        {
            // Declared outside the try so that the finally block can dispose the Lists client
            // whether or not the call fails.
            Lists lists = null;
            XmlDocument xd = null;
            XmlNode batch = null;
            try
            {
                // With a null source or no key columns, no client is created and no request is
                // sent.
                if (source != null && source.keyColumnsAttachments.Keys.Count > 0)
                {
                    lists = new Lists();
                    lists.Url = source.library.GetSite().GetUrl() + StringTable.ListsServicePath();
                    lists.Credentials = credentials;

                    xd = new XmlDocument();
                    batch = xd.CreateNode(XmlNodeType.Element, StringTable.BatchElementName(), "");
                    StringBuilder xml = new StringBuilder();
                    // Each key column becomes one Method element, numbered from 1; three columns
                    // give the IDs 1, 2 and 3.
                    int id = 1;
                    System.Collections.Specialized.StringCollection fileNames;
                    XmlElement element;
                    foreach (ISPLColumn column in source.keyColumnsAttachments.Keys)
                    {
                        fileNames = source.keyColumnsAttachments[column];
                        xml.Append(StringTable.MethodStart() + (id++) + StringTable.MethodStartEnd());
                        element = column.ElementOfCurrentRow();
                        xml.Append(StringTable.UpdateCommandStart());
                        // The column's current-row attributes are copied into the update command.
                        // Their values pass through TextFormatter.ToAttributeValue, and file names
                        // are HTML-encoded (for example, "a&b.txt" becomes "a&amp;b.txt"), so the
                        // text stays well-formed when it is assigned to batch.InnerXml.
                        foreach (XmlAttribute attribute in element.Attributes)
                            xml.Append(attribute.Name + StringTable.AttributeAssignment() + TextFormatter.ToAttributeValue(attribute.Value) + StringTable.Space());
                        
                        xml.Append(StringTable.TagClose());
                        xml.Append(StringTable.AttachmentsFieldStart());
                        foreach (string fn in fileNames)
                            xml.Append(StringTable.AttachmentStart() + HttpUtility.HtmlEncode(fn) + StringTable.AttachmentEnd());
                        
                        xml.Append(StringTable.FieldEnd());
                        // The indexer returns the first child element with that name, or null;
                        // without one, no file name field is written.
                        XmlElement origNameElement = element[StringTable.OriginalNameElement()];
                        if (origNameElement != null)
                            xml.Append(StringTable.FileNameFieldStart() + HttpUtility.HtmlEncode(origNameElement.InnerText) + StringTable.FileNameFieldEnd());
                                    
                        xml.Append(StringTable.UpdateCommandEnd());
                        xml.Append(StringTable.MethodEnd());
                    }
                    if (xml.Length > 0)
                    {
                        batch.InnerXml = xml.ToString(); 
                        // The list ID and the library version go with the batch.
                        lists.UpdateList(source.library.GetListId().ToString(), null, null, batch, null, source.library.GetVersion().ToString());
                    }
                }
            }
            catch (System.Web.Services.Protocols.SoapException SE)
            {
                // For a SOAP fault, the server's detail text is logged instead of the exception
                // message.
                MCommon.MLoggerGroup.WriteToLog(StringTable.LibraryLogSource(), StringTable.AttachmentUpdateLocation(), SE.Detail.Value);
            }
            catch (Exception e)
            {
                MCommon.MLoggerGroup.WriteToLog(StringTable.LibraryLogSource(), StringTable.AttachmentUpdateLocation(), e.Message);                         
            }
            finally
            {
                // Disposes the web service client on every path, success or failure.
                if (lists != null)
                {
                    lists.Dispose();
                    lists = null;
                }
                xd = null; batch = null;
            }
        }

        /// <summary>
        /// Queues a large document as a work item for the multi-worker queue, using the request
        /// type ResolveContentTypeConflictByCopying.
        /// </summary>
        internal void ProcessBigDeploymentRequest(FolderItem source, double largeDocSize)
        {
            // When only the folder structure is updated and the folder does not exist, nothing is
            // done; with multi-worker disabled, nothing is done either.
            if (!parameterSettings.FolderOptions.UpdateFolderStructureOnly || isFolderExists)
            {
                if (IsMultiWorkerEnabled)
                {
                    Work w = null;
                    operationName = StringTable.UpdatingLibraryMessage();
                    sourceFileName = source.GetName();
                    // The status is updated with this file's name before the work is queued.
                    UpdateCopyStatus();

                    try
                    {
                        w = new Work(this, source, largeDocSize);
                        processQueue.Place(RequestManagement.RequestType.ResolveContentTypeConflictByCopying, w, false);
                    }
                    catch (System.Web.Services.Protocols.SoapException SE)
                    {
                        // Errors are logged together with the source's name and are not rethrown,
                        // so one file that fails to queue does not stop the run.
                        MCommon.MLoggerGroup.WriteToLog(StringTable.ProcessLogSource(), StringTable.QueueWorkLocation(), SE.Detail.Value, source.GetName());
                    }
                    catch (Exception e)
                    {
                        MCommon.MLoggerGroup.WriteToLog(StringTable.ProcessLogSource(), StringTable.QueueWorkLocation(), e.Message, source.GetName());
                    }
                    finally
                    {
                        w = null;
                    }
                }
            }
        }
    }
}
