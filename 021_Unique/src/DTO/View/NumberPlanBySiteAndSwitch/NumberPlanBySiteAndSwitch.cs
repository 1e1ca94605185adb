/*
 * Describes one row of the NumberPlanBySiteAndSwitch view, combining site and switch keys with the
 * settings of a number plan. SchemaDef lists the view name and all nineteen column names, and
 * SchemaName exposes each one through an Fn method that can qualify it with the view name for SQL
 * text. DTOBasic holds a row, with every property bound to its column by two Column attributes
 * carrying the same string. Like the other row types in this document that have a GUID column, it
 * also implements GUIDField. Query attaches CommonQuery to this row type without adding members.
 */
using System;

using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.NumberPlanBySiteAndSwitch
{
    public class SchemaDef
    {
		/// <summary>
		/// This name must match the TableOrView and TableName attributes on DTOBasic, because the
		/// three are kept separately.
		/// </summary>
		public const string TableOrViewName = "NumberPlanBySiteAndSwitch";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSwitchGUID = "SwitchGUID";
		/// <summary>
		/// GUID is the view's own key column. SiteGUID and SwitchGUID are separate columns with
		/// their own Fn methods.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdNumberPlanName = "Number_Plan_Name";
		public const string FdNumberPlanType = "Number_Plan_Type";
		public const string FdPrimaryBillingSiteGUID = "PrimaryBillingSiteGUID";
		public const string FdDialLength = "Dial_Length";
		public const string FdCountryCode = "Country_Code";
		public const string FdAreaCode = "Area_Code";
		public const string FdDirectoryNumberMask = "Directory_Number_Mask";
		public const string FdDSNExchange = "DSN_Exchange";
		public const string FdMonthsBeforeReuse = "Months_Before_Reuse";
		public const string FdOfficial = "Official";
		public const string FdCairsPrefix = "Cairs_Prefix";
		public const string FdSwitchPrefix = "Switch_Prefix";
		public const string FdBaseDigits = "Base_Digits";
		public const string FdInterface911Prefix = "Interface_911_Prefix";
		public const string FdStandardDirectoryLinkOption = "Standard_Directory_Link_Option";
		public const string FdStandardDirectoryPrefix = "Standard_Directory_Prefix";
	}

    public class SchemaName
    {
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		/// <summary>
		/// Each Fn method returns the constant unchanged by default. With true it becomes
		/// "&lt;view&gt;.&lt;column&gt;", so FnInterface911Prefix(true) gives
		/// "NumberPlanBySiteAndSwitch.Interface_911_Prefix".
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdSiteGUID;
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
		/// <summary>
		/// FnGUID(true) returns "NumberPlanBySiteAndSwitch.GUID". Qualifying the name keeps it
		/// unambiguous when the view is joined with another source that also has a GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdGUID;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnNumberPlanName(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdNumberPlanName;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnNumberPlanType(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdNumberPlanType;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnPrimaryBillingSiteGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdPrimaryBillingSiteGUID;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnDialLength(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdDialLength;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCountryCode(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCountryCode;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnAreaCode(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdAreaCode;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnDirectoryNumberMask(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdDirectoryNumberMask;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnDSNExchange(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdDSNExchange;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnMonthsBeforeReuse(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdMonthsBeforeReuse;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnOfficial(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdOfficial;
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
		public string FnBaseDigits(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdBaseDigits;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnInterface911Prefix(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdInterface911Prefix;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnStandardDirectoryLinkOption(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdStandardDirectoryLinkOption;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		public string FnStandardDirectoryPrefix(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdStandardDirectoryPrefix;
			if (includeTableName)
			{
				fieldName = this.TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	}

    /// <summary>
    /// Mapping is limited by ExplicitColumns to properties that carry a Column attribute. Both
    /// attributes must name the same column, or the two libraries will disagree about it.
    /// </summary>
    [Serializable]
	[TableOrView("NumberPlanBySiteAndSwitch")]
	[TableName("NumberPlanBySiteAndSwitch")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase, GUIDField
    {
		/// <summary>
		/// SiteGUID and SwitchGUID are nullable, while GUID is not. Code reading them must handle
		/// null before using the value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public System.Guid? SiteGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid? SwitchGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Number_Plan_Name")]
		[Unique.Lib.NPoco.Column("Number_Plan_Name")]
		public string NumberPlanName { get; set; }

		/// <summary>
		/// NumberPlanType is held as a byte, so only values 0 to 255 can be stored. Their meaning
		/// is not defined here.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Number_Plan_Type")]
		[Unique.Lib.NPoco.Column("Number_Plan_Type")]
		public byte NumberPlanType { get; set; }

		/// <summary>
		/// PrimaryBillingSiteGUID is nullable, like the site and switch keys.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("PrimaryBillingSiteGUID")]
		[Unique.Lib.NPoco.Column("PrimaryBillingSiteGUID")]
		public System.Guid? PrimaryBillingSiteGUID { get; set; }

		/// <summary>
		/// DialLength is a non-nullable byte, so a row always carries a value from 0 to 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Dial_Length")]
		[Unique.Lib.NPoco.Column("Dial_Length")]
		public byte DialLength { get; set; }

		/// <summary>
		/// Codes and the mask are strings, so their contents are kept exactly as stored, and no
		/// numeric range applies.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Country_Code")]
		[Unique.Lib.NPoco.Column("Country_Code")]
		public string CountryCode { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Area_Code")]
		[Unique.Lib.NPoco.Column("Area_Code")]
		public string AreaCode { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Directory_Number_Mask")]
		[Unique.Lib.NPoco.Column("Directory_Number_Mask")]
		public string DirectoryNumberMask { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("DSN_Exchange")]
		[Unique.Lib.NPoco.Column("DSN_Exchange")]
		public string DSNExchange { get; set; }

		/// <summary>
		/// MonthsBeforeReuse is a plain int, which permits any value in the int range, including
		/// zero and negatives.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Months_Before_Reuse")]
		[Unique.Lib.NPoco.Column("Months_Before_Reuse")]
		public int MonthsBeforeReuse { get; set; }

		/// <summary>
		/// Official is a non-nullable bool, unlike the nullable flags in the workflow views, so it
		/// always reads as true or false.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Official")]
		[Unique.Lib.NPoco.Column("Official")]
		public bool Official { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Cairs_Prefix")]
		[Unique.Lib.NPoco.Column("Cairs_Prefix")]
		public string CairsPrefix { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Switch_Prefix")]
		[Unique.Lib.NPoco.Column("Switch_Prefix")]
		public string SwitchPrefix { get; set; }

		/// <summary>
		/// BaseDigits is nullable, while DialLength is not. A row can therefore lack a base digit
		/// count yet still have a dial length.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Base_Digits")]
		[Unique.Lib.NPoco.Column("Base_Digits")]
		public byte? BaseDigits { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Interface_911_Prefix")]
		[Unique.Lib.NPoco.Column("Interface_911_Prefix")]
		public string Interface911Prefix { get; set; }

		/// <summary>
		/// StandardDirectoryLinkOption is a byte, so its range is 0 to 255, and it cannot be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Link_Option")]
		[Unique.Lib.NPoco.Column("Standard_Directory_Link_Option")]
		public byte StandardDirectoryLinkOption { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Prefix")]
		[Unique.Lib.NPoco.Column("Standard_Directory_Prefix")]
		public string StandardDirectoryPrefix { get; set; }

        /// <summary>
        /// The clone is shallow. Guids, numbers and bools are copied, while the string properties
        /// point to the same immutable strings.
        /// </summary>
        public DTOBasic Copy()
        {
            return ((DTOBasic)this.MemberwiseClone());
        }
    }

    /// <summary>
    /// This adds nothing, so all query members come from CommonQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    { }
}
