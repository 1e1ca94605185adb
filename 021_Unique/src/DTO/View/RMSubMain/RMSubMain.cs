/*
 * Describes the RMSubMain view to the data layer in three coordinated parts. SchemaDef holds the
 * view name and each column name as constants. SchemaName turns those constants into plain or
 * view-qualified column strings at run time. DTOBasic is the row type, and every property points
 * at the same SchemaDef constant through two column attributes. Query binds the shared CommonQuery
 * base to DTOBasic. A column rename therefore needs only its SchemaDef constant changed, because
 * both the attributes and the Fn methods read it.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using TableColumnAttribute = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using TableOrViewAttribute = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;





namespace Unique.DTO.View.RMSubMain
{
    /// <summary>
    /// Attribute arguments must be compile-time constants, which is why these names are const
    /// fields. Each Fd value must equal the column name in the view exactly. The summary above each
    /// one gives the SQL type and nullability, and the matching DTOBasic property type follows it.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The view name is also written as a literal in SchemaName.TableOrViewName and in both
        /// class attributes on DTOBasic, so a rename has to change all four places together.
        /// </summary>
        public const string TableOrViewName = "RMSubMain";

        /// <summary>
        /// GUID, uniqueidentifier, Not Null
        /// </summary>
        public const string FdGUID = "GUID";

        /// <summary>
        /// Resource_Manager, varchar(100), Null
        /// </summary>
        public const string FdResourceManager = "Resource_Manager";

        /// <summary>
        /// SubscriberGUID, uniqueidentifier, Null
        /// </summary>
        public const string FdSubscriberGUID = "SubscriberGUID";

        /// <summary>
        /// Last_Name, varchar(50), Null
        /// </summary>
        public const string FdLastName = "Last_Name";

        /// <summary>
        /// First_Name, varchar(50), Null
        /// </summary>
        public const string FdFirstName = "First_Name";

        /// <summary>
        /// Email_Address, varchar(50), Null
        /// </summary>
        public const string FdEmailAddress = "Email_Address";

        /// <summary>
        /// Contact_Phone_Number, varchar(25), Null
        /// </summary>
        public const string FdContactPhoneNumber = "Contact_Phone_Number";

        /// <summary>
        /// SiteGUID, uniqueidentifier, Null
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";

        /// <summary>
        /// Site, varchar(32), Null
        /// </summary>
        public const string FdSite = "Site";
    }
    //========================================================================================
    public class SchemaName
    {
        /// <summary>
        /// Not included the schema name, NOT inlcuded the database name.
        /// </summary>
        public string TableOrViewName() { return "RMSubMain"; }

        /// <summary>
        /// Every Fn method here has the same shape. By default it returns the bare column name.
        /// With true it puts the view name and a dot in front, with no brackets, quoting or schema,
        /// so FnGUID(true) yields "RMSubMain.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdGUID;
            // The qualified form keeps the column unambiguous when a query also reads another
            // table or view that has a column with the same name.
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// The underscore stays in both forms, for example "RMSubMain.Resource_Manager", while the
        /// C# property name ResourceManager drops it.
        /// </summary>
        public string FnResourceManager(bool includeTableName = false)
        {
            string name = SchemaDef.FdResourceManager;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// SubscriberGUID is nullable in the view, so the matching DTOBasic property is Guid? and
        /// holds null for rows with no subscriber value.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdSubscriberGUID;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnLastName(bool includeTableName = false)
        {
            string name = SchemaDef.FdLastName;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnFirstName(bool includeTableName = false)
        {
            string name = SchemaDef.FdFirstName;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnEmailAddress(bool includeTableName = false)
        {
            string name = SchemaDef.FdEmailAddress;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// FnContactPhoneNumber(true) returns "RMSubMain.Contact_Phone_Number". The string is built
        /// by concatenation on every call and is not cached.
        /// </summary>
        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            string name = SchemaDef.FdContactPhoneNumber;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdSiteGUID;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnSite(bool includeTableName = false)
        {
            string name = SchemaDef.FdSite;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
    }
    //========================================================================================
    /// <summary>
    /// This is the basic DTO, includes all information
    /// </summary>
    [Serializable]
    [TableOrView("RMSubMain")]
    [TableName("RMSubMain")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID, uniqueidentifier, Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// Resource_Manager, varchar(100), Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdResourceManager)]
        [Column(SchemaDef.FdResourceManager)]
        public string ResourceManager { get; set; }

        /// <summary>
        /// SubscriberGUID, uniqueidentifier, Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSubscriberGUID)]
        [Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }

        /// <summary>
        /// Last_Name, varchar(50), Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdLastName)]
        [Column(SchemaDef.FdLastName)]
        public string LastName { get; set; }

        /// <summary>
        /// First_Name, varchar(50), Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdFirstName)]
        [Column(SchemaDef.FdFirstName)]
        public string FirstName { get; set; }

        /// <summary>
        /// Email_Address, varchar(50), Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdEmailAddress)]
        [Column(SchemaDef.FdEmailAddress)]
        public string EmailAddress { get; set; }

        /// <summary>
        /// Contact_Phone_Number, varchar(25), Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdContactPhoneNumber)]
        [Column(SchemaDef.FdContactPhoneNumber)]
        public string ContactPhoneNumber { get; set; }

        /// <summary>
        /// SiteGUID, uniqueidentifier, Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSiteGUID)]
        [Column(SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID { get; set; }

        /// <summary>
        /// Site, varchar(32), Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSite)]
        [Column(SchemaDef.FdSite)]
        public string Site { get; set; }

        /// <summary>
        /// Returns a shallow copy made by MemberwiseClone. Every property is a Guid, a nullable
        /// Guid or an immutable string, so setting a property on the copy never changes the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            // The cast is needed because MemberwiseClone returns object.
            return (DTOBasic)MemberwiseClone();
        }
    }
    //========================================================================================
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> { }
}
