/*
 * Handles folder results passed back during a collection pass, one result per OnCollect call, on
 * behalf of the enclosing j8osm engine. ListItemScanCollector opens the item named by each result
 * and hands it to kp.ProcessItem. Class k instead checks whether the item or file a result names
 * exists, and raises its UpdateCompleted flag once a match is found. Both seed the engine's
 * itemsTotal from the first result they see, and stop early by releasing the collect request when
 * canContinue is false. Both turn a failure on one item into a record with status -11, and log
 * progress every 100 tried items.
 */
using System;
using Pelvera.Office.SharePoint.Remoting;
using Pelvera.SPListM.Properties;
using Pelvera.Office.SharePoint.Remoting.RequestManagement;
using Pelvera.SPListM.Updating.SPListMListManagement;


namespace Pelvera.SPListM.Updating
{
    public partial class j8osm : d, IUpdateEngine
    {
           private partial class ListItemScanCollector : App.SharePoint.Sync.IPrepareCollectable
                {
         
                    /// <summary>
                    /// Each call handles exactly one result. Errors for that item are kept inside
                    /// the inner try, so one bad item is recorded and the scan goes on to the next
                    /// result.
                    /// </summary>
                    public void OnCollect(App.SharePoint.Sync.CollectResult serverResult)
                    {

                            // The cast sits before the try, so a result of another type throws
                            // InvalidCastException out to the caller instead of being logged here.
                            App.SharePoint.Sync.FolderResult e = (App.SharePoint.Sync.FolderResult)serverResult;

                            // loaded turns false only in the inner catch, and it alone decides
                            // whether the finally block writes a failure record.
                            bool loaded = true;

                            // Declared outside the try blocks so the finally block can still
                            // dispose it after an exception.
                            App.VersionHistory.RemoteObject2 view = null;

                            try
                            {


                                loaded = true;


                                // The first call only (kj is 0) seeds kp from this result. kp.itemsDone
                                // = kj++ stores the old value, so itemsDone stays 0 and kj becomes 1.
                                // Later calls skip this block.
                                if (kj == 0)
                                {
                                    kp.itemsDone = 0;
                                    kp.itemsTotal = ((App.SharePoint.Sync.FolderResult)e).ItemCount;
                                    kp.itemsDone = kj++;
                                }

                                // When kp.canContinue is false, an Update request is issued and the method
                                // returns at once. Nothing is loaded, WriteRecord is not called and the
                                // progress line is not written for this result.
                                if (!kp.canContinue)
                                {                                    
                                    kn.RequestManager.ReleaseRequest(RequestType.CollectListItemWithXmlResult);
                                    return;
                                }
                                

                                    try
                                    {
                                        // The entry is built from the result's folder URL and
                                        // parent URL. An entry that does not exist is passed over
                                        // silently, with no record written and nothing processed.
                                        view = drDtpZ.CreateItemEntry(e.FolderUrl, e.ParentUrl);
                                        if (view.Exists)
                                        {
                                            // The item is passed with its own URL and a fixed
                                            // weight of 1.0.
                                            kp.ProcessItem(view, view.Url, ((Double)1));
                                        }
                                        
                                    }
                                    catch (Exception ex)
                                    {
                                        loaded = false;
                                        // Status -11, the resource text and the exception message
                                        // together make up the failure record that WriteRecord
                                        // emits in the finally block.
                                        kp.recordStatus = -11;
                                        kp.recordText = Properties.Resources.CannotModifyANewServerItem;
                                        kp.recordDetails = ex.Message;
                                        Logging.LogManager.GetInstance().WriteToLog(String.Concat(this.GetType().FullName, "." , System.Reflection.MethodBase.GetCurrentMethod().Name), "Exception - Affecting current item update - item ignored" , ex.Message);
                                    }
                                    finally
                                    {
                                        if (view != null)
                                        {
                                            view.Dispose();
                                            // Clearing the reference keeps a later dispose from
                                            // running twice on the same object.
                                            view = null;
                                        }

                                        // The view is disposed before WriteRecord runs. WriteRecord runs only
                                        // when loading or applying the item threw.
                                        if (!loaded)
                                        {
                                            kp.WriteRecord();
                                        }
                                    }
                           

                                    // The counter is checked after every handled result, so a line
                                    // is logged when itemsTried is 0, 100, 200 and so on. A value of 0
                                    // also logs.
                                    if (kp.itemsTried % 100 == 0)
                                    {
                                        Logging.LogManager.GetInstance().WriteToLog(String.Concat(this.GetType().FullName, "." , System.Reflection.MethodBase.GetCurrentMethod().Name), "Processing", "Items processed: " + kp.itemsTried.ToString());
                                    }
                      
                                
                            }
                            catch(Exception ex)
                            {
                                    // The outer catch swallows anything the inner handling missed,
                                    // such as a failing progress log. No record is written for
                                    // these errors, so the item is only logged.
                                    Logging.LogManager.GetInstance().WriteToLog(this.GetType().FullName + "."+System.Reflection.MethodBase.GetCurrentMethod().Name, "Unexpected Exception - Update process continues", ex.Message);
                            }

                            return;
                    }

                    public int Progress
                    {
                        // Returns K9P64Z, which no code shown here assigns.
                        get { return K9P64Z; }
                    }

                }

        private partial class k : App.SharePoint.Sync.IPrepareCollectable
        {
            /// <summary>
            /// Takes a snapshot of the view's site URL, relative URL and context id, so the
            /// collector's properties can return them later without touching the view again.
            /// </summary>
            internal k(j8osm enclosingInstance, App.VersionHistory.RemoteObject view, double dataCount)
            {

                ky = enclosingInstance;
                kv = view;
                FHnhGZ = view.Site.Url;
                kr = view.RelativeUrl;
                PqdTaZ = view.Context.Id;
                ku = dataCount;
                // The same dataCount is stored in two fields, ku and slfJ7.
                slfJ7 = dataCount;
                // kt holds the engine's itemsDone value as it stood when this collector was built,
                // and later changes are not reflected.
                kt = enclosingInstance.itemsDone;
                kw = enclosingInstance.targetList.Context;
                drDtpZ = enclosingInstance.targetList;
                // A new HistoryOptions is created for each collector and exposed through
                // ViewQuery.
                kx = new App.VersionHistory.HistoryOptions();
                kx.Label = "";

            }

        /// <summary>
        /// The finalizer only drops references. It disposes nothing and leaves kv and ky in place.
        /// </summary>
        ~k()
        {
            kw = null;
            drDtpZ = null;
            kx = null;
        }


        public Boolean CollectFolderOnly
        {
            get
            {
                // This property always returns false, whatever the view.
                return false;
            }
        }

        public void OnPrepareCollect()
        {
            // Resetting ks makes the next OnCollect seed itemsTotal again, so this must run before
            // each collection pass. Without it, a second pass would keep the old total.
            ks = 0;
        }

        public string RelativeUrl
        {
            get { return kr; }
        }

        public Guid ViewGuid
        {
            // No view id is supplied. The collector always reports Guid.Empty here.
            get { return Guid.Empty; }
        }

        public App.VersionHistory.HistoryOptions ViewQuery
        {
            get { return kx; }
        }

        public Guid ListGuid
        {
            get { return PqdTaZ; }
        }

        public string Url
        {
            get { return FHnhGZ; }
        }

        public bool UpdateCompleted
        {
            // HdOfTZ is set true only in OnCollect, and no shown code clears it, so once true it
            // stays true.
            get { return HdOfTZ; }
        }

        public void OnCollect(App.SharePoint.Sync.CollectResult serverResult)
        {
            // As in the scan collector, this cast is outside the try and is not caught here.
            App.SharePoint.Sync.FolderResult e = (App.SharePoint.Sync.FolderResult)serverResult;

            bool loaded = true;

            App.VersionHistory.RemoteDocument file = null;
            App.VersionHistory.RemoteObject2 view = null;
            // Starts at its default and is filled through the ref argument of ResolveRemoteObject.
            Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType md = default(Pelvera.Office.SharePoint.Remoting.RequestManagement.RemoteObjectType);
            try
            {


                loaded = true;

                // This seeds ky on the first call after OnPrepareCollect. ky.itemsDone = ks++ leaves itemsDone
                // at 0 and sets ks to 1.
                if (ks == 0)
                {
                    ky.itemsDone = 0;
                    ky.itemsTotal = ((App.SharePoint.Sync.FolderResult)e).ItemCount;
                    ky.itemsDone = ks++;
                }

                
                if (!ky.canContinue)
                {                    
                    kw.RequestManager.ReleaseRequest(RequestType.CollectListItemWithXmlResult);
                    return;
                }

                try
                {
                    // Resolution runs before the branch. If it throws, the inner catch records the
                    // item as failed and no entry is created.
                    drDtpZ.ResolveRemoteObject(kv.FullUrl, ref md);

                    // The base type picks the entry kind. A base type of 1 checks a file entry,
                    // and any other value, for example 0, checks an item entry, both built from
                    // the same folder and parent URLs.
                    if (kv.Context.BaseType != 1)
                    {
                            view = drDtpZ.CreateItemEntry(e.FolderUrl, e.ParentUrl);
                            
                            if (view.Exists)
                            {
                                // A match releases the request through drDtpZ's RequestManager,
                                // not kw's, and marks the update complete. A missing entry leaves
                                // HdOfTZ unchanged.
                                drDtpZ.RequestManager.ReleaseRequest(RequestType.CollectListItemWithXmlResult);
                                HdOfTZ = true;
                            }
                    }
                    else
                    {
                        file = drDtpZ.CreateFileEntry(e.FolderUrl, e.ParentUrl);
                        
                        if (file.Exists())
                        {
                            drDtpZ.RequestManager.ReleaseRequest(RequestType.CollectListItemWithXmlResult);
                            HdOfTZ = true;
                        }
                        
                    }
                }
                catch (Exception ex)
                {
                    loaded = false;
                    ky.recordStatus = -11;
                    ky.recordText = Properties.Resources.CannotModifyANewServerItem;
                    ky.recordDetails = ex.Message;
                    Logging.LogManager.GetInstance().WriteToLog(String.Concat(this.GetType().FullName, "." , System.Reflection.MethodBase.GetCurrentMethod().Name), "Exception - Affecting current item update - item ignored" , ex.Message);
                }
                finally
                {

                    // Only one of file and view is created in a call, but both are checked so that
                    // whichever exists gets disposed.
                    if (file != null)
                    {
                        file.Dispose();
                        file = null;
                    }

                    if (view != null)
                    {
                        view.Dispose();
                        view = null;
                    }

                    if (!loaded)
                    {
                        // This runs after both objects are disposed, and only when resolving or
                        // checking the entry threw.
                        ky.WriteRecord();
                    }
                }

                    // Progress is logged at every multiple of 100 of ky.itemsTried, including 0.
                    if (ky.itemsTried % 100 == 0)
                    {
                        // Counts come from ky.itemsTried, which this method never changes. The
                        // line is logged whenever that count is a multiple of 100, including 0.
                        Logging.LogManager.GetInstance().WriteToLog(String.Concat(this.GetType().FullName, "." , System.Reflection.MethodBase.GetCurrentMethod().Name), "Processing", "Items processed: " + ky.itemsTried.ToString());
                    }
                
            }
            catch(Exception ex)
            {
                    // Unexpected errors are logged and swallowed, so the caller keeps feeding
                    // results.
                    Logging.LogManager.GetInstance().WriteToLog(String.Concat(this.GetType().FullName, "." , System.Reflection.MethodBase.GetCurrentMethod().Name), "Unexpected Exception - Update process continues", ex.Message);
            }

            return;
        }

        public int Progress
        {
            // Shares the same unassigned-here K9P64Z source as the scan collector's Progress.
            get { return K9P64Z; }
        }

        }
    }
}
