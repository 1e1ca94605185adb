/*
 * Describes the LatePaymentActions table: SchemaDef and SchemaName give its table and column
 * names, as constants and as methods that can prefix the table name, DTOBasic holds one row,
 * Compare.IsMatch tests two rows for equal values, and Query pairs the row type with SchemaName in
 * a generic helper. Each DTOBasic property is bound to its column by a Reflection and an NPoco
 * Column attribute, and the same text appears in SchemaDef and SchemaName, so a column rename
 * touches four places. No shared state or call order exists among these classes.
 */
namespace Unique.DTO.Table.LatePaymentActions
{
	/// <summary>
	/// Being const, these strings can be used as attribute arguments and switch case labels, which
	/// the SchemaName method results cannot.
	/// </summary>
	public class SchemaDef
	{
		// TableOrView Name
		public const string TableOrViewName = "LatePaymentActions";

		// Field Names
		public const string FdGUID = "GUID";
		public const string FdDaysPastDue = "Days_Past_Due";
		public const string FdAction = "Action";
		public const string FdNoticeTemplateGUID = "NoticeTemplateGUID";
		public const string FdCommanderNoticeGUID = "CommanderNoticeGUID";
		public const string FdWorkFlowGUID = "WorkFlowGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdAccountStatus = "Account_Status";
		public const string FdExcludeSelectedStatus = "Exclude_Selected_Status";
		public const string FdDescription = "Description";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "LatePaymentActions";
		}

		/// <summary>
		/// Returns "GUID", or "LatePaymentActions.GUID" when includeTableName is true; the other Fn
		/// methods follow the same two-step pattern with their own column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string objectName = "GUID";
			if (includeTableName)
			{
				objectName = "LatePaymentActions." + objectName;
			}
			return objectName;
		}

		public string FnDaysPastDue(bool includeTableName = false)
		{
			string objectName = "Days_Past_Due";
			if (includeTableName)
			{
				objectName = "LatePaymentActions." + objectName;
			}
			return objectName;
		}

		public string FnAction(bool includeTableName = false)
		{
			string objectName = "Action";
			if (includeTableName)
			{
				objectName = "LatePaymentActions." + objectName;
			}
			return objectName;
		}

		public string FnNoticeTemplateGUID(bool includeTableName = false)
		{
			string objectName = "NoticeTemplateGUID";
			if (includeTableName)
			{
				objectName = "LatePaymentActions." + objectName;
			}
			return objectName;
		}

		public string FnCommanderNoticeGUID(bool includeTableName = false)
		{
			string objectName = "CommanderNoticeGUID";
			if (includeTableName)
			{
				objectName = "LatePaymentActions." + objectName;
			}
			return objectName;
		}

		public string FnWorkFlowGUID(bool includeTableName = false)
		{
			string objectName = "WorkFlowGUID";
			if (includeTableName)
			{
				objectName = "LatePaymentActions." + objectName;
			}
			return objectName;
		}

		public string FnSiteGUID(bool includeTableName = false)
		{
			string objectName = "SiteGUID";
			if (includeTableName)
			{
				objectName = "LatePaymentActions." + objectName;
			}
			return objectName;
		}

		public string FnAccountStatus(bool includeTableName = false)
		{
			string objectName = "Account_Status";
			if (includeTableName)
			{
				objectName = "LatePaymentActions." + objectName;
			}
			return objectName;
		}

		public string FnExcludeSelectedStatus(bool includeTableName = false)
		{
			string objectName = "Exclude_Selected_Status";
			if (includeTableName)
			{
				objectName = "LatePaymentActions." + objectName;
			}
			return objectName;
		}

		public string FnDescription(bool includeTableName = false)
		{
			string objectName = "Description";
			if (includeTableName)
			{
				objectName = "LatePaymentActions." + objectName;
			}
			return objectName;
		}
	}

    [global::System.Serializable]
    [global::Unique.Utilities.DTO.Reflection.TableOrView("LatePaymentActions")]
	[Unique.Lib.NPoco.TableName("LatePaymentActions")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
    [global::Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// MemberwiseClone makes a shallow copy, which is enough here because every property is a
		/// value type, a nullable value type or an immutable string.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

		[global::Unique.Utilities.DTO.Reflection.PrimaryKey]
		[global::Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public global::System.Guid GUID
		{
			get;
			set;
		}

		/// <summary>
		/// A short, so values from -32768 to 32767 fit.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("Days_Past_Due")]
		[Unique.Lib.NPoco.Column("Days_Past_Due")]
		public short DaysPastDue
		{
			get;
			set;
		}

		/// <summary>
		/// Action and AccountStatus are bytes, 0 to 255; nothing in this file gives their numbers a
		/// meaning.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("Action")]
		[Unique.Lib.NPoco.Column("Action")]
		public byte Action
		{
			get;
			set;
		}

		/// <summary>
		/// The four Guid? columns may each be null independently; IsMatch treats null as equal only
		/// to null.
		/// </summary>
		[global::Unique.Utilities.DTO.Reflection.Column("NoticeTemplateGUID")]
		[Unique.Lib.NPoco.Column("NoticeTemplateGUID")]
		public global::System.Guid? NoticeTemplateGUID
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("CommanderNoticeGUID")]
		[Unique.Lib.NPoco.Column("CommanderNoticeGUID")]
		public global::System.Guid? CommanderNoticeGUID
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("WorkFlowGUID")]
		[Unique.Lib.NPoco.Column("WorkFlowGUID")]
		public global::System.Guid? WorkFlowGUID
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public global::System.Guid? SiteGUID
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Account_Status")]
		[Unique.Lib.NPoco.Column("Account_Status")]
		public byte AccountStatus
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Exclude_Selected_Status")]
		[Unique.Lib.NPoco.Column("Exclude_Selected_Status")]
		public bool ExcludeSelectedStatus
		{
			get;
			set;
		}

		[global::Unique.Utilities.DTO.Reflection.Column("Description")]
		[Unique.Lib.NPoco.Column("Description")]
		public string Description
		{
			get;
			set;
		}
	}

	public class Compare
	{
		/// <summary>
		/// Compares every column in declaration order and returns false at the first difference.
		/// Strings use ordinal equality, with two nulls equal. A null argument throws
		/// NullReferenceException on the first property read, so callers must pass two rows.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
				return false;

			if (first.DaysPastDue != second.DaysPastDue)
				return false;

			if (first.Action != second.Action)
				return false;

			if (first.NoticeTemplateGUID != second.NoticeTemplateGUID)
				return false;

			if (first.CommanderNoticeGUID != second.CommanderNoticeGUID)
				return false;

			if (first.WorkFlowGUID != second.WorkFlowGUID)
				return false;

			if (first.SiteGUID != second.SiteGUID)
				return false;

			if (first.AccountStatus != second.AccountStatus)
				return false;

			if (first.ExcludeSelectedStatus != second.ExcludeSelectedStatus)
				return false;

			if (first.Description != second.Description)
				return false;

			return true;
		}
	}

	/// <summary>
	/// GetHelper builds a new InstanceTableQuery on each call, typed with this table's DTOBasic and
	/// SchemaName; the inherited CommonTableQuery&lt;DTOBasic&gt; supplies the shared members.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
