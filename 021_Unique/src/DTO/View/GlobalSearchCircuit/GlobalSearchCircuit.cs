/*
 * Holds the column-name vocabulary for the GlobalSearchCircuit view in two parallel forms.
 * SchemaDef publishes the view name and each column name as compile-time constants, so they can be
 * used wherever C# demands a constant, such as attribute arguments or switch labels. SchemaName
 * returns the same strings from instance methods and, on request, prefixes them with the view name
 * to give a qualified reference. The two classes share no state and neither reads the other: each
 * string is typed out in both, so adding, renaming or removing a column means editing the matching
 * constant and method together.
 */
namespace Unique.DTO.View.GlobalSearchCircuit
{
	/// <summary>
	/// Every member is a public const string, so the compiler copies its value into each caller;
	/// after a value changes, assemblies that reference it must be rebuilt to pick up the new text.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// SchemaName.TableOrViewName returns this same text, and every qualified name built in
		/// SchemaName starts with it followed by a dot.
		/// </summary>
		public const string TableOrViewName = "GlobalSearchCircuit";
		/// <summary>
		/// The value is the column name exactly as the view spells it; SchemaName.FnGUID returns
		/// the same string.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdSolrCategory = "SolrCategory";
		/// <summary>
		/// The constant's name drops the underscores that the column text keeps, so use the value,
		/// not the member name, wherever the exact column spelling matters.
		/// </summary>
		public const string FdPrimarySearchFieldCircuitName = "PrimarySearchField_Circuit_Name";
		/// <summary>
		/// Of the five GUID-suffixed columns that start here, only TCOGuid spells its suffix as
		/// "Guid" rather than "GUID"; keep each value exactly as written wherever it is matched.
		/// </summary>
		public const string FdCircuitTypeGUID = "CircuitTypeGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdTCOGuid = "TCOGuid";
		/// <summary>
		/// The secondary search columns all follow one pattern: the value keeps underscores between
		/// words and the member name removes them, e.g. FdSecondarySearchFieldCircuitDescription
		/// holds "SecondarySearchField_Circuit_Description".
		/// </summary>
		public const string FdSecondarySearchFieldCircuitDescription = "SecondarySearchField_Circuit_Description";
		public const string FdSecondarySearchFieldDefaultNeededPaths = "SecondarySearchField_Default_Needed_Paths";
		public const string FdSecondarySearchFieldTroubleRestorationPriority = "SecondarySearchField_Trouble_Restoration_Priority";
		public const string FdSecondarySearchFieldBandwidth = "SecondarySearchField_Bandwidth";
		/// <summary>
		/// The Misc columns run from 1 to 20 and differ only in the trailing number, which follows
		/// an underscore with no zero padding, so Misc10 is "SecondarySearchField_Circuit_Misc_10"
		/// and plain string sorting would place 10 to 19 between 1 and 2.
		/// </summary>
		public const string FdSecondarySearchFieldCircuitMisc1 = "SecondarySearchField_Circuit_Misc_1";
		public const string FdSecondarySearchFieldCircuitMisc2 = "SecondarySearchField_Circuit_Misc_2";
		public const string FdSecondarySearchFieldCircuitMisc3 = "SecondarySearchField_Circuit_Misc_3";
		public const string FdSecondarySearchFieldCircuitMisc4 = "SecondarySearchField_Circuit_Misc_4";
		public const string FdSecondarySearchFieldCircuitMisc5 = "SecondarySearchField_Circuit_Misc_5";
		public const string FdSecondarySearchFieldCircuitMisc6 = "SecondarySearchField_Circuit_Misc_6";
		public const string FdSecondarySearchFieldCircuitMisc7 = "SecondarySearchField_Circuit_Misc_7";
		public const string FdSecondarySearchFieldCircuitMisc8 = "SecondarySearchField_Circuit_Misc_8";
		public const string FdSecondarySearchFieldCircuitMisc9 = "SecondarySearchField_Circuit_Misc_9";
		public const string FdSecondarySearchFieldCircuitMisc10 = "SecondarySearchField_Circuit_Misc_10";
		public const string FdSecondarySearchFieldCircuitMisc11 = "SecondarySearchField_Circuit_Misc_11";
		public const string FdSecondarySearchFieldCircuitMisc12 = "SecondarySearchField_Circuit_Misc_12";
		public const string FdSecondarySearchFieldCircuitMisc13 = "SecondarySearchField_Circuit_Misc_13";
		public const string FdSecondarySearchFieldCircuitMisc14 = "SecondarySearchField_Circuit_Misc_14";
		public const string FdSecondarySearchFieldCircuitMisc15 = "SecondarySearchField_Circuit_Misc_15";
		public const string FdSecondarySearchFieldCircuitMisc16 = "SecondarySearchField_Circuit_Misc_16";
		public const string FdSecondarySearchFieldCircuitMisc17 = "SecondarySearchField_Circuit_Misc_17";
		public const string FdSecondarySearchFieldCircuitMisc18 = "SecondarySearchField_Circuit_Misc_18";
		public const string FdSecondarySearchFieldCircuitMisc19 = "SecondarySearchField_Circuit_Misc_19";
		public const string FdSecondarySearchFieldCircuitMisc20 = "SecondarySearchField_Circuit_Misc_20";
		/// <summary>
		/// Notes, Site, Circuit_Type, Organization_Name, First_Name, Last_Name and
		/// Telephone_Control_Officer_Group complete the list; each constant in this class has
		/// exactly one matching Fn method in SchemaName.
		/// </summary>
		public const string FdSecondarySearchFieldNotes = "SecondarySearchField_Notes";
		public const string FdSecondarySearchFieldSite = "SecondarySearchField_Site";
		public const string FdSecondarySearchFieldCircuitType = "SecondarySearchField_Circuit_Type";
		public const string FdSecondarySearchFieldOrganizationName = "SecondarySearchField_Organization_Name";
		public const string FdSecondarySearchFieldFirstName = "SecondarySearchField_First_Name";
		public const string FdSecondarySearchFieldLastName = "SecondarySearchField_Last_Name";
		public const string FdSecondarySearchFieldTelephoneControlOfficerGroup = "SecondarySearchField_Telephone_Control_Officer_Group";

	}
	/// <summary>
	/// The class has no fields, so every instance behaves the same and exists only to reach the
	/// methods. Each Fn method repeats the literal of its SchemaDef constant instead of reading it.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the same text as SchemaDef.TableOrViewName, but the qualifying methods below do
		/// not call it; each carries its own "GlobalSearchCircuit." literal.
		/// </summary>
		public string TableOrViewName()
		{
			return "GlobalSearchCircuit";
		}
		/// <summary>
		/// With the default false the bare column name comes back; passing true prepends the view
		/// name and a dot. Example: FnGUID() gives "GUID" and FnGUID(true) gives
		/// "GlobalSearchCircuit.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID";
			// No quoting or brackets are added to either part; the qualified result is the plain
			// view name, one dot, then the column name.
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSolrCategory(bool includeTableName = false)
		{
			string name = "SolrCategory";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnPrimarySearchFieldCircuitName(bool includeTableName = false)
		{
			string name = "PrimarySearchField_Circuit_Name";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnCircuitTypeGUID(bool includeTableName = false)
		{
			string name = "CircuitTypeGUID";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string name = "SiteGUID";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string name = "OrganizationGUID";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string name = "SubscriberGUID";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		/// <summary>
		/// The mixed-case suffix carries through here too, so FnTCOGuid(true) yields
		/// "GlobalSearchCircuit.TCOGuid".
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false)
		{
			string name = "TCOGuid";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitDescription(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Description";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldDefaultNeededPaths(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Default_Needed_Paths";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldTroubleRestorationPriority(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Trouble_Restoration_Priority";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldBandwidth(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Bandwidth";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		/// <summary>
		/// The twenty Misc methods differ only in the number inside their literal;
		/// FnSecondarySearchFieldCircuitMisc7(true) returns
		/// "GlobalSearchCircuit.SecondarySearchField_Circuit_Misc_7".
		/// </summary>
		public string FnSecondarySearchFieldCircuitMisc1(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_1";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc2(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_2";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc3(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_3";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc4(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_4";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc5(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_5";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc6(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_6";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc7(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_7";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc8(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_8";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc9(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_9";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc10(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_10";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc11(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_11";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc12(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_12";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc13(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_13";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc14(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_14";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc15(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_15";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc16(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_16";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc17(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_17";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc18(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_18";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldCircuitMisc19(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_19";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		/// <summary>
		/// Misc_20 is the highest number provided in either class.
		/// </summary>
		public string FnSecondarySearchFieldCircuitMisc20(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Misc_20";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		/// <summary>
		/// FnSecondarySearchFieldNotes(true) returns
		/// "GlobalSearchCircuit.SecondarySearchField_Notes"; the unqualified call returns just the
		/// part after the dot.
		/// </summary>
		public string FnSecondarySearchFieldNotes(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Notes";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldSite(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Site";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		/// <summary>
		/// Distinct from FnCircuitTypeGUID: this method names the text column
		/// "SecondarySearchField_Circuit_Type", while that one names the GUID-suffixed column
		/// "CircuitTypeGUID".
		/// </summary>
		public string FnSecondarySearchFieldCircuitType(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Circuit_Type";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldOrganizationName(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Organization_Name";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldFirstName(bool includeTableName = false)
		{
			string name = "SecondarySearchField_First_Name";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		public string FnSecondarySearchFieldLastName(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Last_Name";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
		/// <summary>
		/// The literal matches SchemaDef.FdSecondarySearchFieldTelephoneControlOfficerGroup
		/// character for character, and the two must change together if the column is renamed.
		/// </summary>
		public string FnSecondarySearchFieldTelephoneControlOfficerGroup(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Telephone_Control_Officer_Group";
			if(includeTableName){ name = "GlobalSearchCircuit." + name; }
			return name;
		}
	}
}
