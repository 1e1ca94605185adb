/*
 * Represents the PreventiveMaintenanceJobSubscriberAssoc table, whose rows tie a
 * PreventiveMaintenanceJobGUID to a SubscriberGuid under a GUID key. The same three names appear
 * as SchemaDef constants, used by DTOBasic's attributes, and as SchemaName methods. Those methods
 * return each name bare or prefixed with the table name for query text. Compare.IsMatch checks all
 * three properties, and Query.GetHelper returns an InstanceTableQuery over DTOBasic and
 * SchemaName.
 */
using System;
using NPoco = Unique.Lib.NPoco;

using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

// Table specific:
using Schema = Unique.DTO.Table.PreventiveMaintenanceJobSubscriberAssoc.SchemaDef;

namespace Unique.DTO.Table.PreventiveMaintenanceJobSubscriberAssoc
{
	/// <summary>
	/// The column names keep the table's mixed casing, "GUID" next to "SubscriberGuid", and the
	/// attributes pass these strings on exactly as written.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "PreventiveMaintenanceJobSubscriberAssoc";

		public const string FdGUID = "GUID";
		public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
		public const string FdSubscriberGuid = "SubscriberGuid";

    }

    public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PreventiveMaintenanceJobSubscriberAssoc";
		}

		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID";

			if (includeTableName)
			{
				name = "PreventiveMaintenanceJobSubscriberAssoc" + "." + name;
			}

			return name; 
		}

		public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
		{
			string name = "PreventiveMaintenanceJobGUID";

			if (includeTableName)
			{
				name = "PreventiveMaintenanceJobSubscriberAssoc" + "." + name;
			}

			return name; 
		}

		/// <summary>
		/// FnSubscriberGuid() gives "SubscriberGuid", and FnSubscriberGuid(true) gives
		/// "PreventiveMaintenanceJobSubscriberAssoc.SubscriberGuid".
		/// </summary>
		public string FnSubscriberGuid(bool includeTableName = false)
		{
			string name = "SubscriberGuid";

			if (includeTableName)
			{
				name = "PreventiveMaintenanceJobSubscriberAssoc" + "." + name;
			}

			return name; 
		}

    }

    [Serializable]
    [TableOrView(Unique.DTO.Table.PreventiveMaintenanceJobSubscriberAssoc.SchemaDef.TableOrViewName)]
    [NPoco.TableName(Unique.DTO.Table.PreventiveMaintenanceJobSubscriberAssoc.SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(Unique.DTO.Table.PreventiveMaintenanceJobSubscriberAssoc.SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The key column is named by two primary key attributes, the project's PrimaryKey here and
        /// NPoco.PrimaryKey on the class; both must name the same column.
        /// </summary>
        [PrimaryKey]
        [Column(Unique.DTO.Table.PreventiveMaintenanceJobSubscriberAssoc.SchemaDef.FdGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceJobSubscriberAssoc.SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceJobSubscriberAssoc.SchemaDef.FdPreventiveMaintenanceJobGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceJobSubscriberAssoc.SchemaDef.FdPreventiveMaintenanceJobGUID)]
        public Guid PreventiveMaintenanceJobGUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceJobSubscriberAssoc.SchemaDef.FdSubscriberGuid)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceJobSubscriberAssoc.SchemaDef.FdSubscriberGuid)]
        public Guid SubscriberGuid { get; set; }


        /// <summary>
        /// All three properties are Guid structs, so the shallow clone is fully independent:
        /// changing SubscriberGuid on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Neither argument may be null. For an object and its Copy() the result is true until any
        /// one property is changed on either of them.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if (first.GUID != second.GUID)
                return false;

            else if (first.PreventiveMaintenanceJobGUID != second.PreventiveMaintenanceJobGUID)
                return false;

            else if (first.SubscriberGuid != second.SubscriberGuid)
                return false;

            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
