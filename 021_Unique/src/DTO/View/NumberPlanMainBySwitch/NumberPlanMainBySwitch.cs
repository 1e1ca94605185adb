/*
 * Describes one row of the NumberPlanMainBySwitch view, holding prefix settings keyed by switch.
 * SchemaDef gives the view and its four column names. SchemaName returns each name bare or
 * prefixed with the view. DTOBasic maps a row through two Column attributes per property, and
 * Query binds CommonQuery to it. It has no GUID column and does not implement GUIDField.
 */
using System;

using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.NumberPlanMainBySwitch
{
    public class SchemaDef
    {
		public const string TableOrViewName = "NumberPlanMainBySwitch";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdCairsPrefix = "Cairs_Prefix";
		public const string FdSwitchPrefix = "Switch_Prefix";
		public const string FdBaseDigits = "Base_Digits";
	}

    public class SchemaName
    {
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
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
		public string FnCairsPrefix(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCairsPrefix;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSwitchPrefix(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdSwitchPrefix;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		/// <summary>
		/// FnBaseDigits(true) yields "NumberPlanMainBySwitch.Base_Digits".
		/// </summary>
		public string FnBaseDigits(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdBaseDigits;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	}

    [Serializable]
	[TableOrView("NumberPlanMainBySwitch")]
	[TableName("NumberPlanMainBySwitch")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase
    {
		/// <summary>
		/// SwitchGUID is non-nullable and the only Guid in the row.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Cairs_Prefix")]
		[Unique.Lib.NPoco.Column("Cairs_Prefix")]
		public string CairsPrefix { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Switch_Prefix")]
		[Unique.Lib.NPoco.Column("Switch_Prefix")]
		public string SwitchPrefix { get; set; }

		/// <summary>
		/// BaseDigits is nullable, so the absence of a value is kept as null instead of 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Base_Digits")]
		[Unique.Lib.NPoco.Column("Base_Digits")]
		public byte? BaseDigits { get; set; }

        /// <summary>
        /// This returns a shallow copy, in which the prefix strings are shared but immutable.
        /// </summary>
        public DTOBasic Copy()
        {
            return ((DTOBasic)this.MemberwiseClone());
        }
    }

    public class Query : CommonQuery<DTOBasic>
    { }
}
