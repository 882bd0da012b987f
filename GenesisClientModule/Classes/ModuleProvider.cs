/*
 * Wraps the Module web service proxy so client code can read and maintain applications, files,
 * commands, ribbons, ribbon bars and bar items as DataTables, Booleans and integer ids. The
 * constructor builds the proxy, points it at Module.ASMX under the inherited server address, and
 * then calls the inherited proxy setup. Every method after that reaches the proxy through one cast
 * property. Methods in the client region send the inherited session Guid with each call, while the
 * maintenance regions call the service without one. Each method makes a single forwarding call,
 * returns the result as received and lets exceptions pass unchanged, so the class adds no fields
 * beyond what the base stores.
 */
namespace Genesis.Client.Module.Classes
{
    using Genesis.Common.Classes;
    using Genesis.Common.Interfaces;
    using System;
    using System.Data;

    /// <summary>
    /// WebService, ServerAddress, sessionGuid and setWebServiceProxy are all used here but come
    /// from ServiceProviderBase, so their values depend on the base class and not on anything set
    /// in this file.
    /// </summary>
    public class ModuleProvider : ServiceProviderBase, Genesis.Common.Interfaces.IServiceProvider
    {
        /// <summary>
        /// The explicit base() call runs the base constructor before this body, so ServerAddress
        /// and the WebService member are read only after the base has done its own initialisation.
        /// </summary>
        public ModuleProvider()
            : base()
        {
            // The catch rethrows with a bare throw, which keeps the original exception and stack
            // trace; because it is a constructor, a failure here means the caller gets the
            // exception and no provider instance at all.
            try
            {
                // The new proxy is kept only in the inherited WebService member; the
                // moduleWebService property casts it back each time a method below needs the
                // Module-specific calls.
                WebService = new Genesis.Client.Module.WebService.Module.Module();
                // The endpoint is built by plain concatenation with no separator added, so
                // ServerAddress must already end with a slash: a base ending in /app/ gives
                // /app/Module.ASMX, while one ending in /app would give /appModule.ASMX.
                WebService.Url = ServerAddress + "Module.ASMX";
                // Called last, after the proxy exists and its Url is set; any further setup of the
                // proxy is done in the base class.
                setWebServiceProxy();
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// The cast runs on every access, so replacing WebService with an object of another type
        /// makes each call throw InvalidCastException, and a null WebService yields null here, so
        /// the following member call throws NullReferenceException.
        /// </summary>
        private Genesis.Client.Module.WebService.Module.Module moduleWebService
        {
            get { return (Genesis.Client.Module.WebService.Module.Module)WebService; }
        }

        #region Client methods
        /// <summary>
        /// Gets the the Ribbons.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable GetApplicationRibbons()
        {
            // The null start value never reaches the caller: either the service call succeeds and
            // its table replaces it, or the exception leaves the method first; the false and 0
            // start values in the methods below behave the same way.
            DataTable dtRibbons = null;
            try
            {
                // The inherited sessionGuid is always the first argument in this region, so these
                // calls depend on whatever session the base currently holds; the service's table,
                // null included, is returned as it arrives.
                dtRibbons = moduleWebService.GetApplicationRibbons(sessionGuid);
            }
            catch
            {
                // The bare throw passes on the same exception object, so network and service
                // faults reach the caller exactly as the proxy raised them; every method below
                // uses this same pattern.
                throw;
            }
            return dtRibbons;
        }

        /// <summary>
        /// Gets the the RibbonBars for a Ribbon.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable GetRibbonBars(Guid RibbonGuid)
        {
            DataTable dtRibbonBars = null;
            try
            {
                // The service receives the session Guid first and the ribbon Guid second, and
                // filters on its side; no filtering happens in this class.
                dtRibbonBars = moduleWebService.GetRibbonBars(sessionGuid, RibbonGuid);
            }
            catch
            {
                throw;
            }
            return dtRibbonBars;
        }

        /// <summary>
        /// Gets the the BarItems for a submenu.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable GetBarItems(Guid RibbonBarGuid, Guid ParentBarItemGuid)
        {
            DataTable dtBarItems = null;
            try
            {
                // Three Guids go to the service in the order session, ribbon bar, parent bar item;
                // since the last two share a type, swapping them would still compile, so keep this
                // order matched to the service signature.
                dtBarItems = moduleWebService.GetBarItems(sessionGuid, RibbonBarGuid, ParentBarItemGuid);
            }
            catch
            {
                throw;
            }
            return dtBarItems;
        }

        /// <summary>
        /// Gets the the Files for a specific Application.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable GetApplicationFiles(Guid ApplicationGuid)
        {
            DataTable dtApplicationFiles = null;
            try
            {
                // Filtering by application is done by the service, with the session Guid sent
                // ahead of the application Guid.
                dtApplicationFiles = moduleWebService.GetApplicationFiles(sessionGuid, ApplicationGuid);
            }
            catch
            {
                throw;
            }
            return dtApplicationFiles;
        }

        /// <summary>
        /// Gets the the Commands for a specified File.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable GetApplicationCommands(Guid FileGuid)
        {
            DataTable dtApplicationCommands = null;
            try
            {
                // Filtering is by file Guid, with the session Guid first, matching the other
                // client-region calls.
                dtApplicationCommands = moduleWebService.GetApplicationCommands(sessionGuid, FileGuid);
            }
            catch
            {
                throw;
            }
            return dtApplicationCommands;
        }
        #endregion

        #region Application
        /// <summary>
        /// Gets the the Applications.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable ApplicationGetList()
        {
            DataTable dtApplications = null;
            try
            {
                // From this region on, no session Guid is sent; only the listed arguments reach
                // the service.
                dtApplications = moduleWebService.ApplicationGetList();
            }
            catch
            {
                throw;
            }
            return dtApplications;
        }

        /// <summary>
        /// Gets the the Application with a specified ApplicationGuid.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable ApplicationGetByApplicationGuid(Guid ApplicationGuid)
        {
            DataTable dtApplications = null;
            try
            {
                // A lookup by Guid still returns a whole DataTable, so a caller after one
                // application has to read its rows; what comes back for an unknown Guid is decided
                // by the service.
                dtApplications = moduleWebService.ApplicationGetByApplicationGuid(ApplicationGuid);
            }
            catch
            {
                throw;
            }
            return dtApplications;
        }
        
        /// <summary>
        /// Updates a Application.
        /// </summary>
        /// <returns>Boolean</returns>
        public Boolean ApplicationUpdate(Guid ApplicationGuid, Int32 ApplicationId, String ApplicationName, String ApplicationDescription, Int32 Order, Boolean Visible)
        {
            Boolean success = false;
            try
            {
                // The wrapper takes the Guid before the id, but the service expects the id first,
                // so the two are swapped here. Guid and Int32 cannot be mixed up without a compile
                // error, but ApplicationName and ApplicationDescription are both strings, so a
                // slip in their order would compile and store swapped values.
                success = moduleWebService.ApplicationUpdate(ApplicationId, ApplicationGuid, ApplicationName, ApplicationDescription, Order, Visible);
            }
            catch
            {
                throw;
            }
            return success;
        }
        
        /// <summary>
        /// Inserts a Application.
        /// </summary>
        /// <returns>ApplicationId</returns>
        public Int32 ApplicationInsert(Guid ApplicationGuid, String ApplicationName, String ApplicationDescription, Int32 Order, Boolean Visible)
        {
            Int32 applicationId = 0;
            try
            {
                // The integer returned by the service is handed back unchanged as the application
                // id; the caller supplies the Guid itself.
                applicationId = moduleWebService.ApplicationInsert(ApplicationGuid, ApplicationName, ApplicationDescription, Order, Visible);
            }
            catch
            {
                throw;
            }
            return applicationId;
        }
        #endregion

        #region File
        /// <summary>
        /// Gets the the Files.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable FileGetList()
        {
            DataTable dtFiles = null;
            try
            {
                // Lists files with no filter and no session, unlike GetApplicationFiles above,
                // which filters by application and sends the session Guid.
                dtFiles = moduleWebService.FileGetList();
            }
            catch
            {
                throw;
            }
            return dtFiles;
        }

        /// <summary>
        /// Gets the the File with a specified FileGuid.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable FileGetByFileGuid(Guid FileGuid)
        {
            DataTable dtFiles = null;
            try
            {
                // As with the other lookups by Guid, the match comes back as a DataTable rather
                // than a single row.
                dtFiles = moduleWebService.FileGetByFileGuid(FileGuid);
            }
            catch
            {
                throw;
            }
            return dtFiles;
        }

        /// <summary>
        /// Gets the the Files with a specified FileTypeId.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable FileGetByFileTypeId(Int32 FileTypeId)
        {
            DataTable dtFiles = null;
            try
            {
                // Filters by the integer file type, so this is the only file lookup keyed by a
                // number rather than a Guid.
                dtFiles = moduleWebService.FileGetByFileTypeId(FileTypeId);
            }
            catch
            {
                throw;
            }
            return dtFiles;
        }

        /// <summary>
        /// Updates a File.
        /// </summary>
        /// <returns>Boolean</returns>
        public Boolean FileUpdate(Guid FileGuid, Int32 FileId, Guid ApplicationGuid, String FileName, String FileDescription, String FilePath, String FileUrl, Int32 FileTypeId, Int32 VersionMajor, Int32 VersionMinor, Int32 VersionBuild, Int32 VersionRevision, Int32 Order)
        {
            Boolean success = false;
            try
            {
                // FileId and FileGuid are swapped into the service's id-first order. FileName,
                // FileDescription, FilePath and FileUrl are all strings, and the four version
                // parts and Order are all integers, so a misplaced argument among them compiles
                // and is only caught by matching positions against the service.
                success = moduleWebService.FileUpdate(FileId, FileGuid, ApplicationGuid, FileName, FileDescription, FilePath, FileUrl, FileTypeId, VersionMajor, VersionMinor, VersionBuild, VersionRevision, Order);
            }
            catch
            {
                throw;
            }
            return success;
        }

        /// <summary>
        /// Inserts a File.
        /// </summary>
        /// <returns>FileId</returns>
        public Int32 FileInsert(Guid FileGuid, Guid ApplicationGuid, String FileName, String FileDescription, String FilePath, String FileUrl, Int32 FileTypeId, Int32 VersionMajor, Int32 VersionMinor, Int32 VersionBuild, Int32 VersionRevision, Int32 Order)
        {
            Int32 fileId = 0;
            try
            {
                // Same argument order as FileUpdate without the id, which the service returns here
                // instead.
                fileId = moduleWebService.FileInsert(FileGuid, ApplicationGuid, FileName, FileDescription, FilePath, FileUrl, FileTypeId, VersionMajor, VersionMinor, VersionBuild, VersionRevision, Order);
            }
            catch
            {
                throw;
            }
            return fileId;
        }
        #endregion

        #region Command
        /// <summary>
        /// Gets the the Commands.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable CommandGetList()
        {
            DataTable dtCommands = null;
            try
            {
                // The full command list, with no filter and no session Guid.
                dtCommands = moduleWebService.CommandGetList();
            }
            catch
            {
                throw;
            }
            return dtCommands;
        }

        /// <summary>
        /// Gets the the Commands with a null record.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable CommandGetListWithNullRecord()
        {
            DataTable dtCommands = null;
            try
            {
                // A separate service call from CommandGetList; any extra record in the result is
                // added by the service, since this method only forwards the table.
                dtCommands = moduleWebService.CommandGetListWithNullRecord();
            }
            catch
            {
                throw;
            }
            return dtCommands;
        }

        /// <summary>
        /// Gets the the Command with a specified CommandGuid.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable CommandGetByCommandGuid(Guid CommandGuid)
        {
            DataTable dtCommands = null;
            try
            {
                // The match for the command Guid comes back as a DataTable.
                dtCommands = moduleWebService.CommandGetByCommandGuid(CommandGuid);
            }
            catch
            {
                throw;
            }
            return dtCommands;
        }

        /// <summary>
        /// Updates a Command.
        /// </summary>
        /// <returns>Boolean</returns>
        public Boolean CommandUpdate(Guid CommandGuid, Int32 CommandId, Guid FileGuid, String CommandName, String CommandDescription, String CommandCode, String CommandType)
        {
            Boolean success = false;
            try
            {
                // Id and Guid are swapped into the service's id-first order, as for applications
                // and files. CommandName, CommandDescription, CommandCode and CommandType are all
                // strings, so their positions must match the service exactly.
                success = moduleWebService.CommandUpdate(CommandId, CommandGuid, FileGuid, CommandName, CommandDescription, CommandCode, CommandType);
            }
            catch
            {
                throw;
            }
            return success;
        }

        /// <summary>
        /// Inserts a Command.
        /// </summary>
        /// <returns>CommandId</returns>
        public Int32 CommandInsert(Guid CommandGuid, Guid FileGuid, String CommandName, String CommandDescription, String CommandCode, String CommandType)
        {
            Int32 commandId = 0;
            try
            {
                // Returns the id produced by the service for the command whose Guid the caller
                // passed in.
                commandId = moduleWebService.CommandInsert(CommandGuid, FileGuid, CommandName, CommandDescription, CommandCode, CommandType);
            }
            catch
            {
                throw;
            }
            return commandId;
        }
        #endregion

        #region Ribbon
        /// <summary>
        /// Gets the the Ribbons.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable RibbonGetList()
        {
            DataTable dtRibbons = null;
            try
            {
                // The full ribbon list, sent without the session Guid, unlike
                // GetApplicationRibbons in the client region.
                dtRibbons = moduleWebService.RibbonGetList();
            }
            catch
            {
                throw;
            }
            return dtRibbons;
        }

        /// <summary>
        /// Gets the the Ribbon with a specified RibbonGuid.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable RibbonGetByRibbonGuid(Guid RibbonGuid)
        {
            DataTable dtRibbons = null;
            try
            {
                // The match for the ribbon Guid comes back as a DataTable.
                dtRibbons = moduleWebService.RibbonGetByRibbonGuid(RibbonGuid);
            }
            catch
            {
                throw;
            }
            return dtRibbons;
        }

        /// <summary>
        /// Updates a Ribbon.
        /// </summary>
        /// <returns>Boolean</returns>
        public Boolean RibbonUpdate(Int32 RibbonId, Guid RibbonGuid, Guid ApplicationGuid, String RibbonName, Int32 Order)
        {
            Boolean success = false;
            try
            {
                // Unlike the application, file and command updates, this wrapper already takes the
                // id first, so the arguments pass straight through in the same order.
                success = moduleWebService.RibbonUpdate(RibbonId, RibbonGuid, ApplicationGuid, RibbonName, Order);
            }
            catch
            {
                throw;
            }
            return success;
        }

        /// <summary>
        /// Inserts a Ribbon.
        /// </summary>
        /// <returns>RibbonId</returns>
        public Int32 RibbonInsert(Guid RibbonGuid, Guid ApplicationGuid, String RibbonName, Int32 Order)
        {
            Int32 ribbonId = 0;
            try
            {
                // RibbonGuid and ApplicationGuid are adjacent Guid parameters, so swapping them
                // would compile and send the wrong key without any error here.
                ribbonId = moduleWebService.RibbonInsert(RibbonGuid, ApplicationGuid, RibbonName, Order);
            }
            catch
            {
                throw;
            }
            return ribbonId;
        }
        #endregion

        #region RibbonBar
        /// <summary>
        /// Gets the the RibbonBars.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable RibbonBarGetList()
        {
            DataTable dtRibbonBars = null;
            try
            {
                // The full ribbon bar list, with no filter and no session Guid.
                dtRibbonBars = moduleWebService.RibbonBarGetList();
            }
            catch
            {
                throw;
            }
            return dtRibbonBars;
        }

        /// <summary>
        /// Gets the the RibbonBar with a specified RibbonBarGuid.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable RibbonBarGetByRibbonBarGuid(Guid RibbonBarGuid)
        {
            DataTable dtRibbonBars = null;
            try
            {
                // The match for the ribbon bar Guid comes back as a DataTable.
                dtRibbonBars = moduleWebService.RibbonBarGetByRibbonBarGuid(RibbonBarGuid);
            }
            catch
            {
                throw;
            }
            return dtRibbonBars;
        }

        /// <summary>
        /// Updates a RibbonBar.
        /// </summary>
        /// <returns>Boolean</returns>
        public Boolean RibbonBarUpdate(Int32 RibbonBarId, Guid RibbonBarGuid, Guid RibbonGuid, String RibbonBarName, Int32 Order)
        {
            Boolean success = false;
            try
            {
                // The id comes first in both signatures, so the arguments pass through unchanged
                // in the same order.
                success = moduleWebService.RibbonBarUpdate(RibbonBarId, RibbonBarGuid, RibbonGuid, RibbonBarName, Order);
            }
            catch
            {
                throw;
            }
            return success;
        }

        /// <summary>
        /// Inserts a RibbonBar.
        /// </summary>
        /// <returns>RibbonBarId</returns>
        public Int32 RibbonBarInsert(Guid RibbonBarGuid, Guid RibbonGuid, String RibbonBarName, Int32 Order)
        {
            Int32 ribbonBarId = 0;
            try
            {
                // RibbonBarGuid and RibbonGuid are both Guids, so their positions must stay
                // aligned with the service's order.
                ribbonBarId = moduleWebService.RibbonBarInsert(RibbonBarGuid, RibbonGuid, RibbonBarName, Order);
            }
            catch
            {
                throw;
            }
            return ribbonBarId;
        }
        #endregion

        #region BarItem
        /// <summary>
        /// Gets the the BarItems.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable BarItemGetList()
        {
            DataTable dtBarItems = null;
            try
            {
                // The full bar item list, sent without the session Guid, unlike GetBarItems in the
                // client region.
                dtBarItems = moduleWebService.BarItemGetList();
            }
            catch
            {
                throw;
            }
            return dtBarItems;
        }

        /// <summary>
        /// Gets the the BarItems with a null record.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable BarItemGetListWithNullRecord()
        {
            DataTable dtBarItems = null;
            try
            {
                // A separate service call from BarItemGetList; any extra record in the result
                // comes from the service.
                dtBarItems = moduleWebService.BarItemGetListWithNullRecord();
            }
            catch
            {
                throw;
            }
            return dtBarItems;
        }

        /// <summary>
        /// Gets the the BarItem with a specified BarItemGuid.
        /// </summary>
        /// <returns>DataTable</returns>
        public DataTable BarItemGetByBarItemGuid(Guid BarItemGuid)
        {
            DataTable dtBarItems = null;
            try
            {
                // The match for the bar item Guid comes back as a DataTable.
                dtBarItems = moduleWebService.BarItemGetByBarItemGuid(BarItemGuid);
            }
            catch
            {
                throw;
            }
            return dtBarItems;
        }

        /// <summary>
        /// Updates a BarItem.
        /// </summary>
        /// <returns>Boolean</returns>
        public Boolean BarItemUpdate(Int32 BarItemId, Guid BarItemGuid, Guid RibbonBarGuid, Guid ParentBarItemGuid, Guid CommandGuid, String BarItemName, String BarItemImage, Int32 BarItemImageSize, Int32 BarItemTypeId, Int32 Order)
        {
            Boolean success = false;
            try
            {
                // The id comes first in both signatures. Four Guids follow in a row (bar item,
                // ribbon bar, parent bar item, command), then the image string and three integers,
                // so a slip between same-typed neighbours compiles silently.
                success = moduleWebService.BarItemUpdate(BarItemId, BarItemGuid, RibbonBarGuid, ParentBarItemGuid, CommandGuid, BarItemName, BarItemImage, BarItemImageSize, BarItemTypeId, Order);
            }
            catch
            {
                throw;
            }
            return success;
        }

        /// <summary>
        /// Inserts a BarItem.
        /// </summary>
        /// <returns>BarItemId</returns>
        public Int32 BarItemInsert(Guid BarItemGuid, Guid RibbonBarGuid, Guid ParentBarItemGuid, Guid CommandGuid, String BarItemName, String BarItemImage, Int32 BarItemImageSize, Int32 BarItemTypeId, Int32 Order)
        {
            Int32 barItemId = 0;
            try
            {
                // Same order as BarItemUpdate without the leading id; the service returns the id,
                // which is handed back unchanged.
                barItemId = moduleWebService.BarItemInsert(BarItemGuid, RibbonBarGuid, ParentBarItemGuid, CommandGuid, BarItemName, BarItemImage, BarItemImageSize, BarItemTypeId, Order);
            }
            catch
            {
                throw;
            }
            return barItemId;
        }
        #endregion
    }
}
