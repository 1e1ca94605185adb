/*
 * Defines the DirectoryLine row object and its companion types. DTOBasic carries thirty
 * properties, each mapped to a column through paired reflection and NPoco attributes. Compare
 * decides whether two rows hold identical values, and Query supplies a query helper typed with
 * DTOBasic and this namespace's SchemaName. Rows are read into DTOBasic through the NPoco mapping,
 * and a Copy of a row compared with IsMatch shows whether any property has since changed.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.DirectoryLine
{

	/// <summary>
	/// Both attribute sets must name the same table and key. ExplicitColumns limits NPoco to
	/// properties with a Column attribute, so a new property without one is neither read nor
	/// written by NPoco.
	/// </summary>
	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("DirectoryLine")]
	[Unique.Lib.NPoco.TableName("DirectoryLine")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		#region IDTOBase Members and Constructor

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		/// <summary>
		/// GUID, NumberPlanListingGUID, SetButtonGUID and DirLinePropsGUID are non-nullable, so an
		/// unset one holds Guid.Empty rather than null. PrimaryDirectoryLineListingGUID is the only
		/// nullable Guid.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID")]
		[Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
		public Guid NumberPlanListingGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("PrimaryDirectoryLineListingGUID")]
		[Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID")]
		public Guid? PrimaryDirectoryLineListingGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SetButtonGUID")]
		[Unique.Lib.NPoco.Column("SetButtonGUID")]
		public Guid SetButtonGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("DirLinePropsGUID")]
		[Unique.Lib.NPoco.Column("DirLinePropsGUID")]
		public Guid DirLinePropsGUID { get; set; }

		/// <summary>
		/// Property names drop the underscores of their columns, e.g. TroublePriority maps to
		/// "Trouble_Priority". The attribute string, not the property name, decides the column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Trouble_Priority")]
		[Unique.Lib.NPoco.Column("Trouble_Priority")]
		public string TroublePriority { get; set; }

		/// <summary>
		/// Both dates are nullable, so a missing audit or install date stays null instead of
		/// becoming DateTime.MinValue.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Yearly_Audit_Date")]
		[Unique.Lib.NPoco.Column("Yearly_Audit_Date")]
		public DateTime? YearlyAuditDate { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Install_Date")]
		[Unique.Lib.NPoco.Column("Install_Date")]
		public DateTime? InstallDate { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Personnel")]
		[Unique.Lib.NPoco.Column("Personnel")]
		public string Personnel { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Job_Description")]
		[Unique.Lib.NPoco.Column("Job_Description")]
		public string JobDescription { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Office_Symbol")]
		[Unique.Lib.NPoco.Column("Office_Symbol")]
		public string OfficeSymbol { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Contact_Phone_Number")]
		[Unique.Lib.NPoco.Column("Contact_Phone_Number")]
		public string ContactPhoneNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Key_Word")]
		[Unique.Lib.NPoco.Column("Key_Word")]
		public string KeyWord { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Public_Display_Name")]
		[Unique.Lib.NPoco.Column("Public_Display_Name")]
		public string PublicDisplayName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Private_Display_Name")]
		[Unique.Lib.NPoco.Column("Private_Display_Name")]
		public string PrivateDisplayName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Long_Display_Name")]
		[Unique.Lib.NPoco.Column("Long_Display_Name")]
		public string LongDisplayName { get; set; }

		/// <summary>
		/// Publishing is a non-nullable byte and reads 0 when unset, unlike the nullable bytes at
		/// the end of the class.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Publishing")]
		[Unique.Lib.NPoco.Column("Publishing")]
		public byte Publishing { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Alt_Number")]
		[Unique.Lib.NPoco.Column("Alt_Number")]
		public string AltNumber { get; set; }

		/// <summary>
		/// The ten Directory_Misc columns are plain strings with no rule on their content here, and
		/// IsMatch compares each one separately.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_1")]
		[Unique.Lib.NPoco.Column("Directory_Misc_1")]
		public string DirectoryMisc1 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_2")]
		[Unique.Lib.NPoco.Column("Directory_Misc_2")]
		public string DirectoryMisc2 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_3")]
		[Unique.Lib.NPoco.Column("Directory_Misc_3")]
		public string DirectoryMisc3 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_4")]
		[Unique.Lib.NPoco.Column("Directory_Misc_4")]
		public string DirectoryMisc4 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_5")]
		[Unique.Lib.NPoco.Column("Directory_Misc_5")]
		public string DirectoryMisc5 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_6")]
		[Unique.Lib.NPoco.Column("Directory_Misc_6")]
		public string DirectoryMisc6 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_7")]
		[Unique.Lib.NPoco.Column("Directory_Misc_7")]
		public string DirectoryMisc7 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_8")]
		[Unique.Lib.NPoco.Column("Directory_Misc_8")]
		public string DirectoryMisc8 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_9")]
		[Unique.Lib.NPoco.Column("Directory_Misc_9")]
		public string DirectoryMisc9 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_10")]
		[Unique.Lib.NPoco.Column("Directory_Misc_10")]
		public string DirectoryMisc10 { get; set; }

		/// <summary>
		/// Nullable bytes, so a NULL column stays null and can be told apart from 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Call_Appearance_Number")]
		[Unique.Lib.NPoco.Column("Call_Appearance_Number")]
		public byte? CallAppearanceNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Active_Or_Suspended")]
		[Unique.Lib.NPoco.Column("Active_Or_Suspended")]
		public byte? ActiveOrSuspended { get; set; }

		/// <summary>
		/// MemberwiseClone copies every property. All of them are value types or immutable strings,
		/// so the copy shares no mutable state with the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return ((DTOBasic)this.MemberwiseClone());
		}

		#endregion
	}

	public class Compare
	{
		/// <summary>
		/// Checks all thirty properties in declaration order, returning false at the first
		/// difference and true only when all match. Strings compare ordinally and case-sensitively,
		/// so a display name of "Lobby" differs from "lobby". Nullable values match when both are
		/// null. Passing a null argument throws when its first property is read.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)
				return (false);
			if (first.NumberPlanListingGUID != second.NumberPlanListingGUID)
				return (false);
			if (first.PrimaryDirectoryLineListingGUID != second.PrimaryDirectoryLineListingGUID)
				return (false);
			if (first.SetButtonGUID != second.SetButtonGUID)
				return (false);
			if (first.DirLinePropsGUID != second.DirLinePropsGUID)
				return (false);
			if (first.TroublePriority != second.TroublePriority)
				return (false);
			if (first.YearlyAuditDate != second.YearlyAuditDate)
				return (false);
			if (first.InstallDate != second.InstallDate)
				return (false);
			if (first.Personnel != second.Personnel)
				return (false);
			if (first.JobDescription != second.JobDescription)
				return (false);
			if (first.OfficeSymbol != second.OfficeSymbol)
				return (false);
			if (first.ContactPhoneNumber != second.ContactPhoneNumber)
				return (false);
			if (first.KeyWord != second.KeyWord)
				return (false);
			if (first.PublicDisplayName != second.PublicDisplayName)
				return (false);
			if (first.PrivateDisplayName != second.PrivateDisplayName)
				return (false);
			if (first.LongDisplayName != second.LongDisplayName)
				return (false);
			if (first.Publishing != second.Publishing)
				return (false);
			if (first.AltNumber != second.AltNumber)
				return (false);
			if (first.DirectoryMisc1 != second.DirectoryMisc1)
				return (false);
			if (first.DirectoryMisc2 != second.DirectoryMisc2)
				return (false);
			if (first.DirectoryMisc3 != second.DirectoryMisc3)
				return (false);
			if (first.DirectoryMisc4 != second.DirectoryMisc4)
				return (false);
			if (first.DirectoryMisc5 != second.DirectoryMisc5)
				return (false);
			if (first.DirectoryMisc6 != second.DirectoryMisc6)
				return (false);
			if (first.DirectoryMisc7 != second.DirectoryMisc7)
				return (false);
			if (first.DirectoryMisc8 != second.DirectoryMisc8)
				return (false);
			if (first.DirectoryMisc9 != second.DirectoryMisc9)
				return (false);
			if (first.DirectoryMisc10 != second.DirectoryMisc10)
				return (false);
			// The nullable byte checks come last. For example, 2 against null returns false, while
			// null against null goes on to the next check.
			if (first.CallAppearanceNumber != second.CallAppearanceNumber)
				return (false);
			if (first.ActiveOrSuspended != second.ActiveOrSuspended)
				return (false);

			return (true);
		}

	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public new static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// A new helper object is created for every call, so callers do not share one.
			return (new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>());
		}
	}

}
