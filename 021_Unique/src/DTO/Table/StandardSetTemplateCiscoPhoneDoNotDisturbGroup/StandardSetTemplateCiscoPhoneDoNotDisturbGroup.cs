/*
 * Maps the StandardSetTemplateCiscoPhoneDoNotDisturbGroup table. SchemaDef and SchemaName give its
 * table and column names, and DTOBasic is the row object whose properties are tied to those
 * columns by attributes. Compare tests two rows for equality property by property, and Query
 * returns a query helper typed on DTOBasic and this SchemaName. Each column name is written once
 * as a SchemaDef constant and twice more in the two Column attributes on its property, so a rename
 * has to update all three.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.DTO.Table.StandardSetTemplateCiscoPhoneDoNotDisturbGroup;
using System.Linq.Expressions;


namespace Unique.DTO.Table.StandardSetTemplateCiscoPhoneDoNotDisturbGroup
{
    public class SchemaDef 
    {
	
		#region Constant
        public const string TableOrViewName = "StandardSetTemplateCiscoPhoneDoNotDisturbGroup";
        public const string FdGUID = "GUID";
        public const string FdStandardSetTemplateCiscoPhoneGUID = "StandardSetTemplateCiscoPhoneGUID";
        public const string FdDoNotDisturb = "Do_Not_Disturb";
        public const string FdDNDOption = "DND_Option";
        public const string FdDNDIncomingCallAlert = "DND_Incoming_Call_Alert";
		#endregion
	}

    public class SchemaName 
    {
        /// <summary>
        /// Returns a literal copy of SchemaDef.TableOrViewName, a name that the TableOrView and
        /// TableName attributes on DTOBasic also repeat.
        /// </summary>
        public string TableOrViewName()
        {
            return "StandardSetTemplateCiscoPhoneDoNotDisturbGroup";
        }

		public string FnGUID(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdGUID;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnStandardSetTemplateCiscoPhoneGUID(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdStandardSetTemplateCiscoPhoneGUID;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnDoNotDisturb(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdDoNotDisturb;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		/// <summary>
		/// Same pattern as the other Fn methods: FnDNDOption() returns "DND_Option", and
		/// FnDNDOption(true) returns "StandardSetTemplateCiscoPhoneDoNotDisturbGroup.DND_Option".
		/// </summary>
		public string FnDNDOption(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdDNDOption;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
		public string FnDNDIncomingCallAlert(bool includeTableName = false)
		{
		   string fd = SchemaDef.FdDNDIncomingCallAlert;
           if (includeTableName)
           {
				fd = SchemaDef.TableOrViewName + "." + fd;
           }
           return fd;
		}
	}


	/// <summary>
	/// This class store standard do not disturb setting for a standard set template cisco phone product model
	/// </summary>
    [Serializable]
    [TableOrView("StandardSetTemplateCiscoPhoneDoNotDisturbGroup")]
    [TableName("StandardSetTemplateCiscoPhoneDoNotDisturbGroup")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]	
    
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Column GUID from Table StandardSetTemplateCiscoPhoneDoNotDisturbGroup 
        /// columnSpecification :
        /// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID
        {
            // GUID is marked as the key twice, by the reflection PrimaryKey attribute here and by
            // the class-level NPoco PrimaryKey("GUID"), so both have to name the same column.
            get;
            set;
        }
        /// <summary>
        /// Column StandardSetTemplateCiscoPhoneGUID from Table StandardSetTemplateCiscoPhoneDoNotDisturbGroup 
        /// columnSpecification :
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("StandardSetTemplateCiscoPhoneGUID")]
        [Unique.Lib.NPoco.Column("StandardSetTemplateCiscoPhoneGUID")]
        public System.Guid StandardSetTemplateCiscoPhoneGUID
        {
            get;
            set;
        }
        /// <summary>
        /// Column DoNotDisturb from Table StandardSetTemplateCiscoPhoneDoNotDisturbGroup 
        /// columnSpecification :Bool
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Do_Not_Disturb")]
        [Unique.Lib.NPoco.Column("Do_Not_Disturb")]
        public System.Boolean? DoNotDisturb
        {
            // Nullable, so a NULL column reads as null rather than false, and Compare treats null
            // and false as different values.
            get;
            set;
        }
        /// <summary>
        /// Column DNDOption from Table StandardSetTemplateCiscoPhoneDoNotDisturbGroup 
        /// columnSpecification :Text|20
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DND_Option")]
        [Unique.Lib.NPoco.Column("DND_Option")]
        public System.String DNDOption
        {
            // The string properties may hold null, and IsMatch counts two nulls as equal.
            get;
            set;
        }
        /// <summary>
        /// Column DNDIncomingCallAlert from Table StandardSetTemplateCiscoPhoneDoNotDisturbGroup 
        /// columnSpecification :Text|20
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DND_Incoming_Call_Alert")]
        [Unique.Lib.NPoco.Column("DND_Incoming_Call_Alert")]
        public System.String DNDIncomingCallAlert
        {
            get;
            set;
        }
		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is a Guid, a nullable bool or an
		/// immutable string, so reassigning a property on the copy never changes the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
    }

    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, since the first property read would otherwise throw
        /// NullReferenceException. The checks run in declaration order and return false at the
        /// first difference. Strings compare by ordinal value, so "Ringer Off" and "ringer off" do
        /// not match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {			
            // The key is compared as well, so two rows with identical settings but different GUIDs
            // are not a match.
            if (first.GUID != second.GUID) return false;
            if (first.StandardSetTemplateCiscoPhoneGUID != second.StandardSetTemplateCiscoPhoneGUID) return false;
            if (first.DoNotDisturb != second.DoNotDisturb) return false;
            if (first.DNDOption != second.DNDOption) return false;
            if (first.DNDIncomingCallAlert != second.DNDIncomingCallAlert) return false;
			
            // Reached only when all five properties are equal; a property later added to DTOBasic
            // is ignored here until it gets its own check.
            return true;
        }
    }
    
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new InstanceTableQuery on each call, typed with DTOBasic and the SchemaName
        /// declared in this namespace.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName>();
        }
	}
}
