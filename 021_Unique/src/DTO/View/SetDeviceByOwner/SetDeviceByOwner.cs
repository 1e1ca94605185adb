/*
 * Maps rows of the SetDeviceByOwner table or view to DTOBasic objects. Each object ties a set
 * device's directory number, port, type name and template to its site and to optional subscriber,
 * organization, TCO and switch keys. SchemaDef lists the column names as constants, and SchemaName
 * returns them bare or prefixed with the table name. DTOBasic binds properties to those names
 * through two Column attributes. Query is an empty CommonQuery subclass typed to DTOBasic. The
 * three places must stay in step when a column changes.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib;
namespace Unique.DTO.View.SetDeviceByOwner
{
    #region DTOs

    //********************************
    //******** Schema Definition *****
    //********************************
    #region Schema Definition
    public class SchemaDef
    {
        /// <summary>
        /// These constants are compiled into callers, so a change requires rebuilding dependents.
        /// </summary>
        public const string TableOrViewName = "SetDeviceByOwner";
        public const string FdGUID = "GUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdPortName = "Port_Name";
        public const string FdSetTypeName = "Set_Type_Name";
        public const string FdSetTemplate = "Set_Template";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdTCOGuid = "TCOGuid";
        public const string FdSwitchGUID = "SwitchGUID";
    }
    #endregion

    //********************************
    //******** Schema DB Name  **************
    //********************************
    #region Schema DB Name 
    public class SchemaName
    {

        public string TableOrViewName() { return "SetDeviceByOwner"; }
        /// <summary>
        /// This returns "GUID", or "SetDeviceByOwner.GUID" when includeTableName is true. The other
        /// Fn methods follow the same rule for their own columns.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var val = "GUID";
            return includeTableName ?  string.Format("{0}.{1}", "SetDeviceByOwner", val) : val;
        }
        public string FnDirectoryNumber(bool includeTableName = false)
        {
            var val = "Directory_Number";
            return includeTableName ?  string.Format("{0}.{1}", "SetDeviceByOwner", val) : val;
        }
        public string FnPortName(bool includeTableName = false)
        {
            var val = "Port_Name";
            return includeTableName ?  string.Format("{0}.{1}", "SetDeviceByOwner", val) : val;
        }
        public string FnSetTypeName(bool includeTableName = false)
        {
            var val = "Set_Type_Name";
            return includeTableName ?  string.Format("{0}.{1}", "SetDeviceByOwner", val) : val;
        }
        public string FnSetTemplate(bool includeTableName = false)
        {
            var val = "Set_Template";
            return includeTableName ?  string.Format("{0}.{1}", "SetDeviceByOwner", val) : val;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            var val = "SiteGUID";
            return includeTableName ?  string.Format("{0}.{1}", "SetDeviceByOwner", val) : val;
        }
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            var val = "SubscriberGUID";
            return includeTableName ?  string.Format("{0}.{1}", "SetDeviceByOwner", val) : val;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            var val = "OrganizationGUID";
            return includeTableName ?  string.Format("{0}.{1}", "SetDeviceByOwner", val) : val;
        }
        public string FnTCOGuid(bool includeTableName = false)
        {
            var val = "TCOGuid";
            return includeTableName ?  string.Format("{0}.{1}", "SetDeviceByOwner", val) : val;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            var val = "SwitchGUID";
            return includeTableName ?  string.Format("{0}.{1}", "SetDeviceByOwner", val) : val;
        }

    };

    #endregion

    #region DTOBasic



    /// <summary>
    /// Both Column attributes on each property name the same column. Under ExplicitColumns, a
    /// property without them is not mapped.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("SetDeviceByOwner")]
    [TableName("SetDeviceByOwner")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// A shallow clone is enough here, because every property is a Guid, a nullable Guid or an
        /// immutable string.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        //********************************
        //********* Properties **********
        //********************************
        #region Properties

        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Directory_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        /// <summary>
        /// Directory number, port name, set type name and template are all strings, kept as text,
        /// and may be null.
        /// </summary>
        [Unique.Lib.NPoco.Column("Port_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Port_Name")]
        public string PortName { get; set; }

        [Unique.Lib.NPoco.Column("Set_Type_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Type_Name")]
        public string SetTypeName { get; set; }

        [Unique.Lib.NPoco.Column("Set_Template")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Template")]
        public string SetTemplate { get; set; }

        /// <summary>
        /// SiteGUID is the only owner key that is not nullable, so every mapped row is expected to
        /// have a site.
        /// </summary>
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        /// <summary>
        /// The subscriber, organization, TCO and switch keys are nullable, so any of them may be
        /// absent on a row. Code that filters by owner must allow for null in each.
        /// </summary>
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [Unique.Lib.NPoco.Column("TCOGuid")]
        [Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
        public Guid? TCOGuid { get; set; }

        [Unique.Lib.NPoco.Column("SwitchGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        #endregion

    }
    #endregion

    //********************************
    //******** DTO  Query     ********
    //********************************
    #region DTOQuery
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
    #endregion

    #endregion
}
