/*
 * Describes one row of the PreventiveMaintenanceJobSetDeviceAssoc table, which links a job GUID to
 * a set GUID under its own GUID key. SchemaDef holds the table and column names as constants for
 * the attribute mappings, and SchemaName hands out the same names at run time. DTOBasic carries
 * the row values, Compare checks two rows column by column, and Query.GetHelper builds a query
 * helper typed on DTOBasic and SchemaName.
 */
using System;
using NPoco = Unique.Lib.NPoco;

using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

// Table specific:
using Schema = Unique.DTO.Table.PreventiveMaintenanceJobSetDeviceAssoc.SchemaDef;

namespace Unique.DTO.Table.PreventiveMaintenanceJobSetDeviceAssoc
{
	/// <summary>
	/// These are compile-time constants, so they can be used as attribute arguments on DTOBasic;
	/// renaming a column here changes both attribute mappings at once.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "PreventiveMaintenanceJobSetDeviceAssoc";

		public const string FdGUID = "GUID";
		public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
		public const string FdSetGuid = "SetGuid";

    }

    /// <summary>
    /// Returns the same names as SchemaDef but from its own literals, so a rename must be made in
    /// both classes to keep them in step.
    /// </summary>
    public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PreventiveMaintenanceJobSetDeviceAssoc";
		}

		/// <summary>
		/// With includeTableName, the table name and a dot are prefixed: FnGUID(true) gives
		/// "PreventiveMaintenanceJobSetDeviceAssoc.GUID". The other Fn methods build their names
		/// the same way.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID";

			if (includeTableName)
			{
				name = "PreventiveMaintenanceJobSetDeviceAssoc" + "." + name;
			}

			return name; 
		}

		public string FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
		{
			string name = "PreventiveMaintenanceJobGUID";

			if (includeTableName)
			{
				name = "PreventiveMaintenanceJobSetDeviceAssoc" + "." + name;
			}

			return name; 
		}

		public string FnSetGuid(bool includeTableName = false)
		{
			string name = "SetGuid";

			if (includeTableName)
			{
				name = "PreventiveMaintenanceJobSetDeviceAssoc" + "." + name;
			}

			return name; 
		}

    }

    [Serializable]
    [TableOrView(Unique.DTO.Table.PreventiveMaintenanceJobSetDeviceAssoc.SchemaDef.TableOrViewName)]
    [NPoco.TableName(Unique.DTO.Table.PreventiveMaintenanceJobSetDeviceAssoc.SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(Unique.DTO.Table.PreventiveMaintenanceJobSetDeviceAssoc.SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(Unique.DTO.Table.PreventiveMaintenanceJobSetDeviceAssoc.SchemaDef.FdGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceJobSetDeviceAssoc.SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceJobSetDeviceAssoc.SchemaDef.FdPreventiveMaintenanceJobGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceJobSetDeviceAssoc.SchemaDef.FdPreventiveMaintenanceJobGUID)]
        public Guid PreventiveMaintenanceJobGUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceJobSetDeviceAssoc.SchemaDef.FdSetGuid)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceJobSetDeviceAssoc.SchemaDef.FdSetGuid)]
        public Guid SetGuid { get; set; }


        /// <summary>
        /// A shallow clone, but every property here is a Guid value, so the copy shares nothing
        /// with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// The key is compared too, so two rows linking the same job and set under different GUIDs
        /// do not match. A null argument throws NullReferenceException on its first property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if (first.GUID != second.GUID)
                return false;

            else if (first.PreventiveMaintenanceJobGUID != second.PreventiveMaintenanceJobGUID)
                return false;

            else if (first.SetGuid != second.SetGuid)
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
