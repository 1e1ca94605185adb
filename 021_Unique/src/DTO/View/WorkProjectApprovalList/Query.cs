/*
 * Supplies SchemaName, which returns WorkProjectApprovalList column names either bare or prefixed
 * with the view name, and Query, which binds CommonQuery to this view's DTOBasic. SchemaName keeps
 * no state, and each of its methods depends only on one SchemaDef constant and its flag.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
//@[betsAddView]

namespace Unique.DTO.View.WorkProjectApprovalList
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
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

		public string FnOrderStatus(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdOrderStatus;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		/// <summary>
		/// FnOrderNumber() gives Order_Number, and FnOrderNumber(true) gives
		/// WorkProjectApprovalList.Order_Number.
		/// </summary>
		public string FnOrderNumber(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdOrderNumber;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnComponentType(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdComponentType;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnComponentNumberorName(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdComponentNumberorName;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}
	}

	/// <summary>
	/// Adds no members of its own. The constructor only calls the parameterless base constructor,
	/// with DTOBasic fixed as the row type.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
       //@[betsAddConstQuery]
		//@[beforeAddCustomCodes]
		
		//@[betsAddCustomCodes]
		public Query()
			: base()
		{
		}
	}
}
