/*
 * Describes the PortalRunningBalance view, whose rows carry a billing account, an effective date
 * and a set of charge and balance amounts. SchemaDef names its ten columns as constants.
 * SchemaName returns those names with or without the view prefix. DTOBasic holds one row, and each
 * property is bound to its column by two attributes. Query adds nothing and only binds DTOBasic to
 * the CommonQuery base.
 */
#pragma warning disable 1591

namespace Unique.DTO.View.PortalRunningBalance
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PortalRunningBalance";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		/// <summary>
		/// Column names here keep their underscores, as in "Non_Mission_Funded_Statement_Balance",
		/// while the matching DTOBasic property drops them.
		/// </summary>
		public const string FdEffectiveDate = "Effective_Date";
		public const string FdNonMissionFundedCharge = "Non_Mission_Funded_Charge";
		public const string FdNonMissionFundedStatementBalance = "Non_Mission_Funded_Statement_Balance";
		public const string FdMissionFundedCharge = "Mission_Funded_Charge";
		public const string FdMissionFundedStatementBalance = "Mission_Funded_Statement_Balance";
		public const string FdPreviousBalance = "Previous_Balance";
		public const string FdPayment = "Payment";
		public const string FdAdjustment = "Adjustment";
		public const string FdTotalStatementBalance = "Total_Statement_Balance";
	}

	public class SchemaName
	{
		public string TableOrViewName() { return "PortalRunningBalance";}
		/// <summary>
		/// Each method returns the bare column name unless includeTableName is true, in which case
		/// the result starts with "PortalRunningBalance.". For example,
		/// FnTotalStatementBalance(true) yields "PortalRunningBalance.Total_Statement_Balance".
		/// </summary>
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			string fieldname = "BillingAccountGUID";
			if(includeTableName) { fieldname = "PortalRunningBalance." +fieldname; }
			return fieldname;
		}
		public string FnEffectiveDate(bool includeTableName = false)
		{
			string fieldname = "Effective_Date";
			if(includeTableName) { fieldname = "PortalRunningBalance." +fieldname; }
			return fieldname;
		}
		/// <summary>
		/// The mission and non-mission methods differ only by the "Non_" prefix in the returned
		/// name: FnMissionFundedCharge() gives "Mission_Funded_Charge", and
		/// FnNonMissionFundedCharge() gives "Non_Mission_Funded_Charge".
		/// </summary>
		public string FnNonMissionFundedCharge(bool includeTableName = false)
		{
			string fieldname = "Non_Mission_Funded_Charge";
			if(includeTableName) { fieldname = "PortalRunningBalance." +fieldname; }
			return fieldname;
		}
		public string FnNonMissionFundedStatementBalance(bool includeTableName = false)
		{
			string fieldname = "Non_Mission_Funded_Statement_Balance";
			if(includeTableName) { fieldname = "PortalRunningBalance." +fieldname; }
			return fieldname;
		}
		public string FnMissionFundedCharge(bool includeTableName = false)
		{
			string fieldname = "Mission_Funded_Charge";
			if(includeTableName) { fieldname = "PortalRunningBalance." +fieldname; }
			return fieldname;
		}
		public string FnMissionFundedStatementBalance(bool includeTableName = false)
		{
			string fieldname = "Mission_Funded_Statement_Balance";
			if(includeTableName) { fieldname = "PortalRunningBalance." +fieldname; }
			return fieldname;
		}
		public string FnPreviousBalance(bool includeTableName = false)
		{
			string fieldname = "Previous_Balance";
			if(includeTableName) { fieldname = "PortalRunningBalance." +fieldname; }
			return fieldname;
		}
		public string FnPayment(bool includeTableName = false)
		{
			string fieldname = "Payment";
			if(includeTableName) { fieldname = "PortalRunningBalance." +fieldname; }
			return fieldname;
		}
		public string FnAdjustment(bool includeTableName = false)
		{
			string fieldname = "Adjustment";
			if(includeTableName) { fieldname = "PortalRunningBalance." +fieldname; }
			return fieldname;
		}
		public string FnTotalStatementBalance(bool includeTableName = false)
		{
			string fieldname = "Total_Statement_Balance";
			if(includeTableName) { fieldname = "PortalRunningBalance." +fieldname; }
			return fieldname;
		}
	}

	/// <summary>
	/// Both attribute sets name the same view and the same columns. A column rename must be carried
	/// to SchemaDef, to SchemaName and to both attributes on the property.
	/// </summary>
	[System.SerializableAttribute]
	[Unique.Utilities.DTO.Reflection.TableOrViewAttribute("PortalRunningBalance")]
	[Unique.Lib.NPoco.TableName("PortalRunningBalance")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public System.Guid BillingAccountGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Effective_Date")]
		[Unique.Lib.NPoco.Column("Effective_Date")]
		public System.DateTime EffectiveDate { get; set; }
		/// <summary>
		/// Five properties are nullable decimals: the two charge columns, the two funded statement
		/// balances and TotalStatementBalance. For these, null can be told apart from a zero
		/// amount.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Non_Mission_Funded_Charge")]
		[Unique.Lib.NPoco.Column("Non_Mission_Funded_Charge")]
		public System.Nullable<System.Decimal> NonMissionFundedCharge { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Non_Mission_Funded_Statement_Balance")]
		[Unique.Lib.NPoco.Column("Non_Mission_Funded_Statement_Balance")]
		public System.Nullable<System.Decimal> NonMissionFundedStatementBalance { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Mission_Funded_Charge")]
		[Unique.Lib.NPoco.Column("Mission_Funded_Charge")]
		public System.Nullable<System.Decimal> MissionFundedCharge { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Mission_Funded_Statement_Balance")]
		[Unique.Lib.NPoco.Column("Mission_Funded_Statement_Balance")]
		public System.Nullable<System.Decimal> MissionFundedStatementBalance { get; set; }
		/// <summary>
		/// PreviousBalance, Payment and Adjustment are plain decimals and cannot hold null, so on a
		/// new object they read 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Previous_Balance")]
		[Unique.Lib.NPoco.Column("Previous_Balance")]
		public System.Decimal PreviousBalance { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Payment")]
		[Unique.Lib.NPoco.Column("Payment")]
		public System.Decimal Payment { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Adjustment")]
		[Unique.Lib.NPoco.Column("Adjustment")]
		public System.Decimal Adjustment { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Statement_Balance")]
		[Unique.Lib.NPoco.Column("Total_Statement_Balance")]
		public System.Nullable<System.Decimal> TotalStatementBalance { get; set; }

		/// <summary>
		/// Makes a shallow copy with MemberwiseClone. Every field is a Guid, a DateTime, a Decimal
		/// or a nullable Decimal, all of which are value types, so the copy shares nothing with the
		/// original.
		/// </summary>
		public DTOBasic Copy() 
		{
			return (DTOBasic) this.MemberwiseClone();
		}

	}

	/// <summary>
	/// Query has no members of its own; everything it offers comes from
	/// CommonQuery&lt;DTOBasic&gt;.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}
}
#pragma warning restore 1591
