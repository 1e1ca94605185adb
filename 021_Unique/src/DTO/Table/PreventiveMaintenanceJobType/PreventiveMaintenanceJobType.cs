/*
 * Maps the PM_Job_Type table, where each row has a GUID key and a Preventive_Maintenance_Job_Type
 * text value. The C# names differ from the database names, so the link between them rests on
 * SchemaDef's constants in DTOBasic's attributes and on the literals in SchemaName.
 * Compare.IsMatch, DTOBasic.Copy and Query.GetHelper follow the same pattern as the other table
 * classes.
 */
using System;
using NPoco = Unique.Lib.NPoco;

using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

// Table specific:
using Schema = Unique.DTO.Table.PreventiveMaintenanceJobType.SchemaDef;

namespace Unique.DTO.Table.PreventiveMaintenanceJobType
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PM_Job_Type";

		public const string FdGUID = "GUID";
		/// <summary>
		/// The column name uses underscores while the property is PreventiveMaintenanceJobType, so
		/// query text must use this string, not the property name.
		/// </summary>
		public const string FdPreventiveMaintenanceJobType = "Preventive_Maintenance_Job_Type";

    }

    public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PM_Job_Type";
		}

		/// <summary>
		/// With includeTableName, the table name and a dot are prefixed without quoting.
		/// FnGUID(true) gives "PM_Job_Type.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID";

			if (includeTableName)
			{
				name = "PM_Job_Type" + "." + name;
			}

			return name; 
		}

		/// <summary>
		/// FnPreventiveMaintenanceJobType(true) gives
		/// "PM_Job_Type.Preventive_Maintenance_Job_Type".
		/// </summary>
		public string FnPreventiveMaintenanceJobType(bool includeTableName = false)
		{
			string name = "Preventive_Maintenance_Job_Type";

			if (includeTableName)
			{
				name = "PM_Job_Type" + "." + name;
			}

			return name; 
		}

    }

    [Serializable]
    [TableOrView(Unique.DTO.Table.PreventiveMaintenanceJobType.SchemaDef.TableOrViewName)]
    [NPoco.TableName(Unique.DTO.Table.PreventiveMaintenanceJobType.SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(Unique.DTO.Table.PreventiveMaintenanceJobType.SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(Unique.DTO.Table.PreventiveMaintenanceJobType.SchemaDef.FdGUID)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceJobType.SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(Unique.DTO.Table.PreventiveMaintenanceJobType.SchemaDef.FdPreventiveMaintenanceJobType)]
        [NPoco.Column(Unique.DTO.Table.PreventiveMaintenanceJobType.SchemaDef.FdPreventiveMaintenanceJobType)]
        public String PreventiveMaintenanceJobType { get; set; }


        /// <summary>
        /// The string property is shared by reference, which is harmless because .NET strings are
        /// immutable. Assigning a new value on the copy does not touch the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// The string check uses ordinal, case-sensitive equality, so "Monthly" and "monthly"
        /// differ. Two nulls count as equal, while null and any non-null text do not.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if (first.GUID != second.GUID)
                return false;

            else if (first.PreventiveMaintenanceJobType != second.PreventiveMaintenanceJobType)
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
