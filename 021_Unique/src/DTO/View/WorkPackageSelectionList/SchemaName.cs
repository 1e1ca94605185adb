/*
 * Turns the WorkPackageSelectionList column constants into names ready for query text. Each method
 * reads one SchemaDef constant and returns it unchanged, or, when includeTableName is true, joins
 * the view name, a dot and the column name. The class keeps no state, so one instance can be
 * shared and the methods called in any order. A result depends only on its constant and the flag.
 * Qualified names tell columns apart when a query uses this view together with another source that
 * has a column of the same name.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
//@[betsAddView]

namespace Unique.DTO.View.WorkPackageSelectionList
{
//Auto Generated file from GeneratorDesigner
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare view name with no schema prefix and no bracket quoting; a caller that
		/// needs a quoted identifier has to add the quoting itself.
		/// </summary>
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		/// <summary>
		/// A default call, FnGUID(), gives GUID, while FnGUID(true) gives
		/// WorkPackageSelectionList.GUID. The prefix is added by plain string concatenation, so no
		/// quoting or escaping is applied.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnProjectGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdProjectGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnOrderGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdOrderGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnPackageGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdPackageGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnSetMainGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdSetMainGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnCircuitGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdCircuitGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdSubscriberGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnAccountGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdAccountGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnAuthCodeGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdAuthCodeGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnCellPhoneGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdCellPhoneGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnGeneralTaskGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdGeneralTaskGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		/// <summary>
		/// The result uses the underscored column spelling rather than the method name:
		/// FnOrderNumber(true) yields WorkPackageSelectionList.Order_Number.
		/// </summary>
		public string FnOrderNumber(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdOrderNumber;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		/// <summary>
		/// The flag only decides whether the view prefix is added. It has nothing to do with any
		/// Is_Trouble_Ticket value, and this method never reads row data.
		/// </summary>
		public string FnIsTroubleTicket(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdIsTroubleTicket;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnPackageName(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdPackageName;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnPackageType(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdPackageType;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnPackageAction(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdPackageAction;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnResourceApprovalStatus(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdResourceApprovalStatus;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnResourceNotes(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdResourceNotes;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnRequestNotes(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdRequestNotes;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnOrderStatus(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdOrderStatus;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnDescription(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdDescription;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnTotalOneTimeCost(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdTotalOneTimeCost;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnTotalRecurringCost(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdTotalRecurringCost;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnCancelPackageDate(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdCancelPackageDate;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnWorkOrderDescription(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdWorkOrderDescription;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		/// <summary>
		/// Digits in a name pass through unchanged: FnAS5300PhoneGUID(true) yields
		/// WorkPackageSelectionList.AS5300PhoneGUID.
		/// </summary>
		public string FnAS5300PhoneGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdAS5300PhoneGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnCiscoPhoneGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdCiscoPhoneGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		/// <summary>
		/// Each method names its SchemaDef constant directly. A new column therefore needs both a
		/// new constant and a new method of this same shape, and the two must be kept in step by
		/// hand.
		/// </summary>
		public string FnSelected(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdSelected;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}
	}
}
