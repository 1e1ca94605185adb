/*
 * Maps five database tables to record classes for the NPoco-style mapper: billing period runs,
 * report header rows, report sections, per-account report output preferences and system-level
 * report output preferences. Each class keeps its column values in private fields behind [Column]
 * properties. Each setter stores the value and then passes the column's name to MarkColumnModified
 * from the CairsDBRecord base. Each constructor assigns Guid.NewGuid() through the GUID setter, so
 * a new object already carries its primary key and that key is marked before any other column.
 * Properties tagged [ForeignKey] and [Ignore] stand beside the mapped columns for related records,
 * and nothing in these classes loads or sets them.
 */
using System;
using Unique.Lib.NPoco;
using System.Xml.Serialization;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// With [ExplicitColumns], only properties tagged [Column] are mapped, so an untagged property
    /// added here is neither read nor written by the mapper. AutoIncrement = false means the
    /// database does not generate GUID, and the value set on the object is the one inserted.
    /// </summary>
    [Serializable]
    [TableName("BillingPeriodRun")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriodRun : CairsDBRecord<BillingPeriodRun>
    {

		#region Associated Records
			
				/// <summary>
				/// Meant for the BillingPeriod row whose GUID equals BillingPeriodGUID. [Ignore]
				/// keeps it out of the column mapping, and nothing in this class fills it, so it
				/// stays null until other code assigns it.
				/// </summary>
				[ForeignKey(SourceColumn = "BillingPeriodGUID", TargetColumn = "GUID", TargetTable="BillingPeriod")]
				[Ignore]
				public BillingPeriod BillingPeriodRecord { get; set; } 
 		#endregion
		#region Property Accessors

		/// <summary>
		/// Backing fields for the columns below. Write them through the properties, because
		/// assigning a field directly skips MarkColumnModified and that column's change is not
		/// reported.
		/// </summary>
		private Guid _GUID;
		private Guid _BillingPeriodGUID;
		/// <summary>
		/// Stored as a Byte, so it holds 0 to 255; nothing in this class gives the values a meaning
		/// or limits them further.
		/// </summary>
		private Byte _Billing_Run_Type;
		/// <summary>
		/// Non-nullable, unlike the dates after it, so it cannot hold null; if it is never assigned
		/// it keeps default(DateTime).
		/// </summary>
		private DateTime _Creation_Date;
		/// <summary>
		/// Completion, commit, release and finalize dates are each nullable and set independently.
		/// No code here requires them to be filled in any order or compares them with
		/// Creation_Date.
		/// </summary>
		private DateTime? _Completion_Date;
		private DateTime? _Commit_Date;
		private DateTime? _Release_Date;
		private DateTime? _Finalize_Date;
		private Guid? _VendorInvoiceGUID;
		private DateTime? _Effective_Date_For_Exchange_Rate;
		private DateTime? _Exchange_Rate_Applied_Date;
		/// <summary>
		/// Nullable Boolean, so it has three states: true, false and null, and null is kept apart
		/// from false.
		/// </summary>
		private Boolean? _Bill_To_Default_Account;
		/// <summary>
		/// Plain Boolean rather than nullable, so it is false until set and can never hold null.
		/// </summary>
		private Boolean _BillingRunHasErrors;
		/// <summary>
		/// Ten free-text columns follow the same pattern. Each setter passes its own name, so a
		/// copied line needs both the field and the string changed to match.
		/// </summary>
		private string _Billing_Run_Misc_1;
		private string _Billing_Run_Misc_2;
		private string _Billing_Run_Misc_3;
		private string _Billing_Run_Misc_4;
		private string _Billing_Run_Misc_5;
		private string _Billing_Run_Misc_6;
		private string _Billing_Run_Misc_7;
		private string _Billing_Run_Misc_8;
		private string _Billing_Run_Misc_9;
		private string _Billing_Run_Misc_10;
		/// <summary>
		/// Optional date like the others above, using the same store-then-mark setter.
		/// </summary>
		private DateTime? _Global_Report_Process_Date;

        #region Generated Properties From Database Schema

        /// <summary>
        /// A [Column] with no name maps the property to a column of the same name, and that name is
        /// also the string each setter passes to MarkColumnModified. Renaming a property therefore
        /// means renaming that string as well.
        /// </summary>
        [Column]
        public Guid GUID
        {
			get { return this._GUID; }
            // The field is updated before MarkColumnModified runs, so it already holds the new
            // value when the column is marked. Assigning the same value again is still marked,
            // because there is no comparison.
            set { this._GUID = value; MarkColumnModified("GUID"); }
        }
        /// <summary>
        /// Must equal the GUID of a BillingPeriod row for BillingPeriodRecord to refer to it, and
        /// the setter does not check that.
        /// </summary>
        [Column]
        public Guid BillingPeriodGUID { get { return _BillingPeriodGUID; } set { _BillingPeriodGUID = value; MarkColumnModified("BillingPeriodGUID"); } }
        [Column]
        public Byte Billing_Run_Type { get { return _Billing_Run_Type; } set { _Billing_Run_Type = value; MarkColumnModified("Billing_Run_Type"); } }
        [Column]
        public DateTime Creation_Date { get { return _Creation_Date; } set { _Creation_Date = value; MarkColumnModified("Creation_Date"); } }
        [Column]
        public DateTime? Completion_Date { get { return _Completion_Date; } set { _Completion_Date = value; MarkColumnModified("Completion_Date"); } }
        [Column]
        public DateTime? Commit_Date { get { return _Commit_Date; } set { _Commit_Date = value; MarkColumnModified("Commit_Date"); } }
        [Column]
        public DateTime? Release_Date { get { return _Release_Date; } set { _Release_Date = value; MarkColumnModified("Release_Date"); } }
        [Column]
        public DateTime? Finalize_Date { get { return _Finalize_Date; } set { _Finalize_Date = value; MarkColumnModified("Finalize_Date"); } }
        [Column]
        public Guid? VendorInvoiceGUID { get { return _VendorInvoiceGUID; } set { _VendorInvoiceGUID = value; MarkColumnModified("VendorInvoiceGUID"); } }
        [Column]
        public DateTime? Effective_Date_For_Exchange_Rate { get { return _Effective_Date_For_Exchange_Rate; } set { _Effective_Date_For_Exchange_Rate = value; MarkColumnModified("Effective_Date_For_Exchange_Rate"); } }
        [Column]
        public DateTime? Exchange_Rate_Applied_Date { get { return _Exchange_Rate_Applied_Date; } set { _Exchange_Rate_Applied_Date = value; MarkColumnModified("Exchange_Rate_Applied_Date"); } }
        [Column]
        public Boolean? Bill_To_Default_Account { get { return _Bill_To_Default_Account; } set { _Bill_To_Default_Account = value; MarkColumnModified("Bill_To_Default_Account"); } }
        [Column]
        public Boolean BillingRunHasErrors { get { return _BillingRunHasErrors; } set { _BillingRunHasErrors = value; MarkColumnModified("BillingRunHasErrors"); } }
        [Column]
        public string Billing_Run_Misc_1 { get { return _Billing_Run_Misc_1; } set { _Billing_Run_Misc_1 = value; MarkColumnModified("Billing_Run_Misc_1"); } }
        [Column]
        public string Billing_Run_Misc_2 { get { return _Billing_Run_Misc_2; } set { _Billing_Run_Misc_2 = value; MarkColumnModified("Billing_Run_Misc_2"); } }
        [Column]
        public string Billing_Run_Misc_3 { get { return _Billing_Run_Misc_3; } set { _Billing_Run_Misc_3 = value; MarkColumnModified("Billing_Run_Misc_3"); } }
        [Column]
        public string Billing_Run_Misc_4 { get { return _Billing_Run_Misc_4; } set { _Billing_Run_Misc_4 = value; MarkColumnModified("Billing_Run_Misc_4"); } }
        [Column]
        public string Billing_Run_Misc_5 { get { return _Billing_Run_Misc_5; } set { _Billing_Run_Misc_5 = value; MarkColumnModified("Billing_Run_Misc_5"); } }
        [Column]
        public string Billing_Run_Misc_6 { get { return _Billing_Run_Misc_6; } set { _Billing_Run_Misc_6 = value; MarkColumnModified("Billing_Run_Misc_6"); } }
        [Column]
        public string Billing_Run_Misc_7 { get { return _Billing_Run_Misc_7; } set { _Billing_Run_Misc_7 = value; MarkColumnModified("Billing_Run_Misc_7"); } }
        [Column]
        public string Billing_Run_Misc_8 { get { return _Billing_Run_Misc_8; } set { _Billing_Run_Misc_8 = value; MarkColumnModified("Billing_Run_Misc_8"); } }
        [Column]
        public string Billing_Run_Misc_9 { get { return _Billing_Run_Misc_9; } set { _Billing_Run_Misc_9 = value; MarkColumnModified("Billing_Run_Misc_9"); } }
        [Column]
        public string Billing_Run_Misc_10 { get { return _Billing_Run_Misc_10; } set { _Billing_Run_Misc_10 = value; MarkColumnModified("Billing_Run_Misc_10"); } }
        [Column]
        public DateTime? Global_Report_Process_Date { get { return _Global_Report_Process_Date; } set { _Global_Report_Process_Date = value; MarkColumnModified("Global_Report_Process_Date"); } }
        #endregion
	
	    #endregion

        #region Constructor

        /// <summary>
        /// Runs for every new instance. For example, new BillingPeriodRun() followed by setting
        /// Completion_Date makes two MarkColumnModified calls, first with "GUID" and then with
        /// "Completion_Date".
        /// </summary>
        public BillingPeriodRun()
        {
            // Goes through the GUID setter rather than the field, so the generated key is marked
            // modified as well. When the mapper fills an instance from a stored row, assigning
            // GUID replaces this generated value.
            GUID =Guid.NewGuid();
        }

        #endregion
    }

    /// <summary>
    /// Has the same column layout as BillingReportConfigurationSection below, field for field, but
    /// maps to its own table. A column change made to one class is not carried over to the other.
    /// </summary>
    [Serializable]
    [TableName("BillingReportConfigurationHeaderRow")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingReportConfigurationHeaderRow : CairsDBRecord<BillingReportConfigurationHeaderRow>
    {
		#region Associated Records
			
				/// <summary>
				/// Meant for the ReportConfigurationMain row whose GUID equals
				/// ReportConfigurationGUID. It is not mapped and not loaded by this class.
				/// </summary>
				[ForeignKey(SourceColumn = "ReportConfigurationGUID", TargetColumn = "GUID", TargetTable="ReportConfigurationMain")]
				[Ignore]
				public ReportConfigurationMain ReportConfigurationRecord { get; set; }
			
				/// <summary>
				/// An optional link, because IncludeForBillingCycleGUID is nullable and a record
				/// may have no BillingCyclePlan to point at.
				/// </summary>
				[ForeignKey(SourceColumn = "IncludeForBillingCycleGUID", TargetColumn = "GUID", TargetTable="BillingCyclePlan")]
				[Ignore]
				public BillingCyclePlan IncludeForBillingCycleRecord { get; set; } 
 		#endregion
		#region Property Accessors

		private Guid _GUID;
		private Guid _ReportConfigurationGUID;
		/// <summary>
		/// Position is a plain int with no range or uniqueness check here.
		/// </summary>
		private int _Position;
		private Int16 _Element_Type;
		/// <summary>
		/// Element_Type is required while Element_Data_Field is nullable, so an element can exist
		/// with no data field set.
		/// </summary>
		private Int16? _Element_Data_Field;
		private string _Text;
		private Byte _Text_And_Data_Output_Option;
		private string _Font_Name;
		/// <summary>
		/// Font_Name, Font_Size and Font_Style are each optional on their own, so a row may set a
		/// name with no size or style.
		/// </summary>
		private float? _Font_Size;
		private Int32? _Font_Style;
		/// <summary>
		/// The two include dates are nullable and independent. No code here checks
		/// Begin_Include_Date against End_Include_Date or gives a null date any meaning.
		/// </summary>
		private DateTime? _Begin_Include_Date;
		private DateTime? _End_Include_Date;
		private Guid? _IncludeForBillingCycleGUID;

        #region Generated Properties From Database Schema

        /// <summary>
        /// Uses the same store-then-mark setter as the other GUID properties, and the constructor
        /// below relies on it to mark the new key.
        /// </summary>
        [Column]
        public Guid GUID
        {
			get { return this._GUID; }
            set { this._GUID = value; MarkColumnModified("GUID"); }
        }
        [Column]
        public Guid ReportConfigurationGUID { get { return _ReportConfigurationGUID; } set { _ReportConfigurationGUID = value; MarkColumnModified("ReportConfigurationGUID"); } }
        [Column]
        public int Position { get { return _Position; } set { _Position = value; MarkColumnModified("Position"); } }
        [Column]
        public Int16 Element_Type { get { return _Element_Type; } set { _Element_Type = value; MarkColumnModified("Element_Type"); } }
        [Column]
        public Int16? Element_Data_Field { get { return _Element_Data_Field; } set { _Element_Data_Field = value; MarkColumnModified("Element_Data_Field"); } }
        [Column]
        public string Text { get { return _Text; } set { _Text = value; MarkColumnModified("Text"); } }
        [Column]
        public Byte Text_And_Data_Output_Option { get { return _Text_And_Data_Output_Option; } set { _Text_And_Data_Output_Option = value; MarkColumnModified("Text_And_Data_Output_Option"); } }
        [Column]
        public string Font_Name { get { return _Font_Name; } set { _Font_Name = value; MarkColumnModified("Font_Name"); } }
        [Column]
        public float? Font_Size { get { return _Font_Size; } set { _Font_Size = value; MarkColumnModified("Font_Size"); } }
        [Column]
        public Int32? Font_Style { get { return _Font_Style; } set { _Font_Style = value; MarkColumnModified("Font_Style"); } }
        [Column]
        public DateTime? Begin_Include_Date { get { return _Begin_Include_Date; } set { _Begin_Include_Date = value; MarkColumnModified("Begin_Include_Date"); } }
        [Column]
        public DateTime? End_Include_Date { get { return _End_Include_Date; } set { _End_Include_Date = value; MarkColumnModified("End_Include_Date"); } }
        [Column]
        public Guid? IncludeForBillingCycleGUID { get { return _IncludeForBillingCycleGUID; } set { _IncludeForBillingCycleGUID = value; MarkColumnModified("IncludeForBillingCycleGUID"); } }
        #endregion
	

	    #endregion

        #region Constructor

        /// <summary>
        /// Gives each new header row its own key before any column is set, so objects created one
        /// after another never share a GUID.
        /// </summary>
        public BillingReportConfigurationHeaderRow()
        {
            GUID =Guid.NewGuid();
        }

        #endregion
    }

    /// <summary>
    /// Has the same fields, foreign keys and constructor as BillingReportConfigurationHeaderRow.
    /// Only the table name differs, so rows of the two kinds are stored apart.
    /// </summary>
    [Serializable]
    [TableName("BillingReportConfigurationSection")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingReportConfigurationSection : CairsDBRecord<BillingReportConfigurationSection>
    {
		#region Associated Records
			
				/// <summary>
				/// Points at the same ReportConfigurationMain table as the header rows, so one
				/// configuration GUID can be referenced from both tables.
				/// </summary>
				[ForeignKey(SourceColumn = "ReportConfigurationGUID", TargetColumn = "GUID", TargetTable="ReportConfigurationMain")]
				[Ignore]
				public ReportConfigurationMain ReportConfigurationRecord { get; set; }
			
				[ForeignKey(SourceColumn = "IncludeForBillingCycleGUID", TargetColumn = "GUID", TargetTable="BillingCyclePlan")]
				[Ignore]
				public BillingCyclePlan IncludeForBillingCycleRecord { get; set; } 
 		#endregion
		#region Property Accessors

		/// <summary>
		/// These backing fields mirror the header row class one for one, with the same nullability.
		/// </summary>
		private Guid _GUID;
		private Guid _ReportConfigurationGUID;
		private int _Position;
		private Int16 _Element_Type;
		private Int16? _Element_Data_Field;
		private string _Text;
		private Byte _Text_And_Data_Output_Option;
		private string _Font_Name;
		private float? _Font_Size;
		private Int32? _Font_Style;
		private DateTime? _Begin_Include_Date;
		private DateTime? _End_Include_Date;
		private Guid? _IncludeForBillingCycleGUID;

        #region Generated Properties From Database Schema

        [Column]
        public Guid GUID
        {
			get { return this._GUID; }
            set { this._GUID = value; MarkColumnModified("GUID"); }
        }
        [Column]
        public Guid ReportConfigurationGUID { get { return _ReportConfigurationGUID; } set { _ReportConfigurationGUID = value; MarkColumnModified("ReportConfigurationGUID"); } }
        [Column]
        public int Position { get { return _Position; } set { _Position = value; MarkColumnModified("Position"); } }
        [Column]
        public Int16 Element_Type { get { return _Element_Type; } set { _Element_Type = value; MarkColumnModified("Element_Type"); } }
        [Column]
        public Int16? Element_Data_Field { get { return _Element_Data_Field; } set { _Element_Data_Field = value; MarkColumnModified("Element_Data_Field"); } }
        [Column]
        public string Text { get { return _Text; } set { _Text = value; MarkColumnModified("Text"); } }
        [Column]
        public Byte Text_And_Data_Output_Option { get { return _Text_And_Data_Output_Option; } set { _Text_And_Data_Output_Option = value; MarkColumnModified("Text_And_Data_Output_Option"); } }
        [Column]
        public string Font_Name { get { return _Font_Name; } set { _Font_Name = value; MarkColumnModified("Font_Name"); } }
        [Column]
        public float? Font_Size { get { return _Font_Size; } set { _Font_Size = value; MarkColumnModified("Font_Size"); } }
        [Column]
        public Int32? Font_Style { get { return _Font_Style; } set { _Font_Style = value; MarkColumnModified("Font_Style"); } }
        [Column]
        public DateTime? Begin_Include_Date { get { return _Begin_Include_Date; } set { _Begin_Include_Date = value; MarkColumnModified("Begin_Include_Date"); } }
        [Column]
        public DateTime? End_Include_Date { get { return _End_Include_Date; } set { _End_Include_Date = value; MarkColumnModified("End_Include_Date"); } }
        [Column]
        public Guid? IncludeForBillingCycleGUID { get { return _IncludeForBillingCycleGUID; } set { _IncludeForBillingCycleGUID = value; MarkColumnModified("IncludeForBillingCycleGUID"); } }
        #endregion
	

	    #endregion

        #region Constructor

        /// <summary>
        /// Assigns a new key through the setter, as the other constructors in this file do, so GUID
        /// is the first column marked.
        /// </summary>
        public BillingReportConfigurationSection()
        {
            GUID =Guid.NewGuid();
        }

        #endregion
    }

    /// <summary>
    /// Holds output preferences tied to one BillingAccount through AccountGUID, with each output
    /// option stored as a nullable Boolean.
    /// </summary>
    [Serializable]
    [TableName("BillingReportGenerationPreferenceAccount")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingReportGenerationPreferenceAccount : CairsDBRecord<BillingReportGenerationPreferenceAccount>
    {
		#region Associated Records
			
				/// <summary>
				/// Resolved from AccountGUID, which is non-nullable here, so every record names an
				/// account even though this property stays null until assigned.
				/// </summary>
				[ForeignKey(SourceColumn = "AccountGUID", TargetColumn = "GUID", TargetTable="BillingAccount")]
				[Ignore]
				public BillingAccount AccountRecord { get; set; } 
 		#endregion
		#region Property Accessors

		private Guid _GUID;
		/// <summary>
		/// Each option below is Boolean?, so true, false and null are three distinct stored states.
		/// Reading .Value on a null option throws InvalidOperationException, so callers need
		/// HasValue or GetValueOrDefault().
		/// </summary>
		private Boolean? _Mailed_Report_PDF_To_File;
		private Boolean? _Mailed_Report_PDF_To_Printer;
		private Boolean? _Account_Summary_XLS;
		private Boolean? _Call_Detail_XLS;
		private Boolean? _Call_Detail_Tab_Delimited;
		private Boolean? _One_Time_Charges_Tab_Delimited;
		private Boolean? _Recurring_Charges_Tab_Delimited;
		private Boolean? _Report_To_Xml;
		private Boolean? _Combined_Detail_XLS;
		/// <summary>
		/// AccountGUID ties the preferences to an account, but it is not the primary key; the key
		/// stays GUID.
		/// </summary>
		private Guid _AccountGUID;

        #region Generated Properties From Database Schema

        [Column]
        public Guid GUID
        {
			get { return this._GUID; }
            set { this._GUID = value; MarkColumnModified("GUID"); }
        }
        [Column]
        public Boolean? Mailed_Report_PDF_To_File { get { return _Mailed_Report_PDF_To_File; } set { _Mailed_Report_PDF_To_File = value; MarkColumnModified("Mailed_Report_PDF_To_File"); } }
        [Column]
        public Boolean? Mailed_Report_PDF_To_Printer { get { return _Mailed_Report_PDF_To_Printer; } set { _Mailed_Report_PDF_To_Printer = value; MarkColumnModified("Mailed_Report_PDF_To_Printer"); } }
        [Column]
        public Boolean? Account_Summary_XLS { get { return _Account_Summary_XLS; } set { _Account_Summary_XLS = value; MarkColumnModified("Account_Summary_XLS"); } }
        [Column]
        public Boolean? Call_Detail_XLS { get { return _Call_Detail_XLS; } set { _Call_Detail_XLS = value; MarkColumnModified("Call_Detail_XLS"); } }
        [Column]
        public Boolean? Call_Detail_Tab_Delimited { get { return _Call_Detail_Tab_Delimited; } set { _Call_Detail_Tab_Delimited = value; MarkColumnModified("Call_Detail_Tab_Delimited"); } }
        [Column]
        public Boolean? One_Time_Charges_Tab_Delimited { get { return _One_Time_Charges_Tab_Delimited; } set { _One_Time_Charges_Tab_Delimited = value; MarkColumnModified("One_Time_Charges_Tab_Delimited"); } }
        [Column]
        public Boolean? Recurring_Charges_Tab_Delimited { get { return _Recurring_Charges_Tab_Delimited; } set { _Recurring_Charges_Tab_Delimited = value; MarkColumnModified("Recurring_Charges_Tab_Delimited"); } }
        [Column]
        public Boolean? Report_To_Xml { get { return _Report_To_Xml; } set { _Report_To_Xml = value; MarkColumnModified("Report_To_Xml"); } }
        [Column]
        public Boolean? Combined_Detail_XLS { get { return _Combined_Detail_XLS; } set { _Combined_Detail_XLS = value; MarkColumnModified("Combined_Detail_XLS"); } }
        /// <summary>
        /// The setter accepts any Guid, and nothing here checks that a BillingAccount with that
        /// GUID exists or that only one preference record uses it.
        /// </summary>
        [Column]
        public Guid AccountGUID { get { return _AccountGUID; } set { _AccountGUID = value; MarkColumnModified("AccountGUID"); } }
        #endregion
	
	    #endregion

        #region Constructor

        /// <summary>
        /// Assigns a fresh GUID, so each new preference object has its own key whatever AccountGUID
        /// it is later given.
        /// </summary>
        public BillingReportGenerationPreferenceAccount()
        {
            GUID =Guid.NewGuid();
        }

        #endregion
    }

    /// <summary>
    /// Has the same nine output options as BillingReportGenerationPreferenceAccount, but is keyed
    /// by an AccountType byte instead of an account and has no associated-record property.
    /// </summary>
    [Serializable]
    [TableName("BillingReportGenerationPreferenceSystem")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingReportGenerationPreferenceSystem : CairsDBRecord<BillingReportGenerationPreferenceSystem>
    {
		#region Property Accessors

		/// <summary>
		/// These fields match the account-level class except the last one.
		/// </summary>
		private Guid _GUID;
		private Boolean? _Mailed_Report_PDF_To_File;
		private Boolean? _Mailed_Report_PDF_To_Printer;
		private Boolean? _Account_Summary_XLS;
		private Boolean? _Call_Detail_XLS;
		private Boolean? _Call_Detail_Tab_Delimited;
		private Boolean? _One_Time_Charges_Tab_Delimited;
		private Boolean? _Recurring_Charges_Tab_Delimited;
		private Boolean? _Report_To_Xml;
		private Boolean? _Combined_Detail_XLS;
		/// <summary>
		/// AccountType takes the place of AccountGUID. As a Byte it holds 0 to 255, and nothing
		/// here ties it to another table or makes it unique.
		/// </summary>
		private Byte _AccountType;

        #region Generated Properties From Database Schema

        [Column]
        public Guid GUID
        {
			get { return this._GUID; }
            set { this._GUID = value; MarkColumnModified("GUID"); }
        }
        [Column]
        public Boolean? Mailed_Report_PDF_To_File { get { return _Mailed_Report_PDF_To_File; } set { _Mailed_Report_PDF_To_File = value; MarkColumnModified("Mailed_Report_PDF_To_File"); } }
        [Column]
        public Boolean? Mailed_Report_PDF_To_Printer { get { return _Mailed_Report_PDF_To_Printer; } set { _Mailed_Report_PDF_To_Printer = value; MarkColumnModified("Mailed_Report_PDF_To_Printer"); } }
        [Column]
        public Boolean? Account_Summary_XLS { get { return _Account_Summary_XLS; } set { _Account_Summary_XLS = value; MarkColumnModified("Account_Summary_XLS"); } }
        [Column]
        public Boolean? Call_Detail_XLS { get { return _Call_Detail_XLS; } set { _Call_Detail_XLS = value; MarkColumnModified("Call_Detail_XLS"); } }
        [Column]
        public Boolean? Call_Detail_Tab_Delimited { get { return _Call_Detail_Tab_Delimited; } set { _Call_Detail_Tab_Delimited = value; MarkColumnModified("Call_Detail_Tab_Delimited"); } }
        [Column]
        public Boolean? One_Time_Charges_Tab_Delimited { get { return _One_Time_Charges_Tab_Delimited; } set { _One_Time_Charges_Tab_Delimited = value; MarkColumnModified("One_Time_Charges_Tab_Delimited"); } }
        [Column]
        public Boolean? Recurring_Charges_Tab_Delimited { get { return _Recurring_Charges_Tab_Delimited; } set { _Recurring_Charges_Tab_Delimited = value; MarkColumnModified("Recurring_Charges_Tab_Delimited"); } }
        [Column]
        public Boolean? Report_To_Xml { get { return _Report_To_Xml; } set { _Report_To_Xml = value; MarkColumnModified("Report_To_Xml"); } }
        [Column]
        public Boolean? Combined_Detail_XLS { get { return _Combined_Detail_XLS; } set { _Combined_Detail_XLS = value; MarkColumnModified("Combined_Detail_XLS"); } }
        /// <summary>
        /// Marked modified under "AccountType", which matches the property name and therefore the
        /// mapped column name.
        /// </summary>
        [Column]
        public Byte AccountType { get { return _AccountType; } set { _AccountType = value; MarkColumnModified("AccountType"); } }
        #endregion
	

	    #endregion

        #region Constructor

        /// <summary>
        /// Each new system preference gets its own GUID key, so two objects with the same
        /// AccountType still have different keys.
        /// </summary>
        public BillingReportGenerationPreferenceSystem()
        {
            GUID =Guid.NewGuid();
        }

        #endregion
    }

  }
