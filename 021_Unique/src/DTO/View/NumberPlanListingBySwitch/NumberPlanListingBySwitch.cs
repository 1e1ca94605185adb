/*
 * Describes one row of the NumberPlanListingBySwitch view, which links a directory number to a
 * number plan and a switch. SchemaDef lists the view and its five columns. SchemaName returns each
 * column bare or qualified by the view. DTOBasic holds a row whose properties are bound by two
 * Column attributes each, and it implements GUIDField. Query binds CommonQuery to the row.
 */
using System;
using System.Data.Common;

using Unique.Lib.NPoco;

using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.NumberPlanListingBySwitch
{
    #region Schema
    public class SchemaDef
    {
		public const string TableOrViewName = "NumberPlanListingBySwitch";
		public const string FdGUID = "GUID";
		public const string FdNumberPlanGUID = "NumberPlanGUID";
		public const string FdDirectoryNumber = "Directory_Number";
		public const string FdNumberType = "Number_Type";
		public const string FdSwitchGUID = "SwitchGUID";
	}

    public class SchemaName
    {
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdGUID;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnNumberPlanGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdNumberPlanGUID;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnDirectoryNumber(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdDirectoryNumber;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		/// <summary>
		/// FnNumberType(true) returns "NumberPlanListingBySwitch.Number_Type", and with false it
		/// returns just "Number_Type".
		/// </summary>
		public string FnNumberType(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdNumberType;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdSwitchGUID;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	}

    [Serializable]
	[TableOrView("NumberPlanListingBySwitch")]
	[TableName("NumberPlanListingBySwitch")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase, GUIDField
    {
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		/// <summary>
		/// NumberPlanGUID is a non-nullable Guid, so every row carries a plan key.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("NumberPlanGUID")]
		[Unique.Lib.NPoco.Column("NumberPlanGUID")]
		public System.Guid NumberPlanGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
		[Unique.Lib.NPoco.Column("Directory_Number")]
		public string DirectoryNumber { get; set; }

		/// <summary>
		/// NumberType is a byte, so values run from 0 to 255. Their meaning is not set here.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Number_Type")]
		[Unique.Lib.NPoco.Column("Number_Type")]
		public byte NumberType { get; set; }

		/// <summary>
		/// SwitchGUID is a non-nullable Guid here, unlike in NumberPlanListingAndSwitch, so code
		/// moving values between the two must handle null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }

        /// <summary>
        /// Copy makes a shallow copy; the only reference member is an immutable string.
        /// </summary>
        public DTOBasic Copy()
        {
            return ((DTOBasic)this.MemberwiseClone());
        }
    }

    public class Query : CommonQuery<DTOBasic>
    { }
    #endregion
}
