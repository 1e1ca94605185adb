/*
 * Maps rows of the PreventiveMaintenanceJobStandardSetDeviceAssoc table, each pairing a
 * PreventiveMaintenanceJobGUID with a StandardSetDeviceGuid under a GUID primary key. Names flow
 * from the SchemaDef constants into the project Column and NPoco Column attributes on DTOBasic.
 * SchemaName supplies the same strings as method results, and Query.GetHelper passes it to
 * InstanceTableQuery. Compare.IsMatch and DTOBasic.Copy work on DTOBasic objects alone and touch
 * no database.
 */
using System;
using NPoco = Unique.Lib.NPoco;

using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

// Table specific:
using Schema = Unique.DTO.Table.PreventiveMaintenanceJobStandardSetDeviceAssoc.SchemaDef;

namespace Unique.DTO.Table.PreventiveMaintenanceJobStandardSetDeviceAssoc
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PreventiveMaintenanceJobStandardSetDeviceAssoc";

		public const string FdGUID = "GUID";
		public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
		public const string FdStandardSetDeviceGuid = "StandardSetDeviceGuid";

    }

    /// <summary>
    /// Its literals repeat the SchemaDef constants rather than reading them, so changing a column
    /// name means editing both classes.
    /// </summary>
    public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PreventiveMaintenanceJobStandardSetDeviceAssoc";
		}

		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID";

			if (includeTableName)
			{
				name = "PreventiveMaintenanceJobStandardSetDeviceAssoc" + "." + name;
			}

			return name; 
		}

		public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
		{
			string name = "PreventiveMaintenanceJobGUID";

			if (includeTableName)
			{
				name = "PreventiveMaintenanceJobStandardSetDeviceAssoc" + "." + name;
			}

			return name; 
		}

		/// <summary>
		/// The text is built on each call: FnStandardSetDeviceGuid(true) returns
		/// "PreventiveMaintenanceJobStandardSetDeviceAssoc.StandardSetDeviceGuid", with no quoting
		/// or escaping added.
		/// </summary>
		public string FnStandardSetDeviceGuid(bool includeTableName = false)
		{
			string name = "StandardSetDeviceGuid";

			if (includeTableName)
			{
				name = "PreventiveMaintenanceJobStandardSetDeviceAssoc" + "." + name;
			}

			return name; 
		}

    }

    /// <summary>
    /// Carries two sets of mapping attributes, the project's TableOrView, Column and PrimaryKey and
    /// NPoco's. A new column needs both kinds, or only one mapper will see it. Under
    /// NPoco.ExplicitColumns, a property without NPoco.Column is not mapped by NPoco.
    /// </summary>
    [Serializable]
    [TableOrView(Unique.DTO.Table.PreventiveMaintenanceJobStandardSetDeviceAssoc.SchemaDef.TableOrViewName)]
    [NPoco.TableName(Unique.DTO.Table.PreventiveMaintenanceJobStandardSetDeviceAssoc.SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(Unique.DTO.Table.PreventiveMaintenanceJobStandardSetDeviceAssoc.SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(Unique.DTO.Table.PreventiveMaintenanceJobStandardSetDeviceAssoc.SchemaDef.FdGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceJobStandardSetDeviceAssoc.SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceJobStandardSetDeviceAssoc.SchemaDef.FdPreventiveMaintenanceJobGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceJobStandardSetDeviceAssoc.SchemaDef.FdPreventiveMaintenanceJobGUID)]
        public Guid PreventiveMaintenanceJobGUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceJobStandardSetDeviceAssoc.SchemaDef.FdStandardSetDeviceGuid)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceJobStandardSetDeviceAssoc.SchemaDef.FdStandardSetDeviceGuid)]
        public Guid StandardSetDeviceGuid { get; set; }


        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first unequal property, checking GUID, then the job GUID, then the
        /// standard set device GUID. It returns true only when all three match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if (first.GUID != second.GUID)
                return false;

            else if (first.PreventiveMaintenanceJobGUID != second.PreventiveMaintenanceJobGUID)
                return false;

            else if (first.StandardSetDeviceGuid != second.StandardSetDeviceGuid)
                return false;

            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on each call; nothing is cached or shared between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
