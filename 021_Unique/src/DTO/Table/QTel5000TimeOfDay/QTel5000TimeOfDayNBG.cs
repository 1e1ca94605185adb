/*
 * Supplies a field-by-field equality check and a query helper for the QTel5000TimeOfDay DTOBasic
 * rows.
 */
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.Common;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.QTel5000TimeOfDay
{
	public class Compare
	{
		/// <summary>
		/// True only when all nine properties, GUID included, are equal under each type's own !=
		/// operator. The first difference returns false, and a null argument throws
		/// NullReferenceException on the first access.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
			{
				return false;
			}
			if (first.QTel5000MainGUID != second.QTel5000MainGUID)
			{
				return false;
			}
			if (first.TimeofDayTableNumber != second.TimeofDayTableNumber)
			{
				return false;
			}
			if (first.EndOfTableFlag != second.EndOfTableFlag)
			{
				return false;
			}
			if (first.RateStepDataForWeekdays != second.RateStepDataForWeekdays)
			{
				return false;
			}
			if (first.RateStepDataForSaturday != second.RateStepDataForSaturday)
			{
				return false;
			}
			if (first.RateStepDataForSunday != second.RateStepDataForSunday)
			{
				return false;
			}
			if (first.RateStepDataForHolidays != second.RateStepDataForHolidays)
			{
				return false;
			}
			if (first.EffectiveDate != second.EffectiveDate)
			{
				return false;
			}
			return true;
		}
	}

	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Creates a new helper on each call.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
