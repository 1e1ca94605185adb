/*
 * Supplies the database object name ConfSetSyncOtherPrimaryKeys and the names of its columns as
 * strings, so queries and result mappings can take names from one place instead of repeating
 * literals. One method returns the object name, and every other method returns one column name.
 * That name is bare by default, or prefixed with the object name and a dot when the method's
 * includeTableName flag is true. No state is kept, so calls can come in any order and from any
 * instance with the same result. From SetMainGUID onward the columns come in pairs, each plain
 * name followed by a twin ending in _CAIRS.
 */
namespace Unique.DTO.View.ConfSetSyncOtherPrimaryKeys
{
	/// <summary>
	/// The class has no fields, so an instance serves only to reach these methods, and two
	/// instances give identical strings. Every Fn method writes the qualifier as its own copy of
	/// the literal ConfSetSyncOtherPrimaryKeys rather than calling TableOrViewName. Renaming the
	/// object therefore means editing that literal in each method too, or the qualified and bare
	/// forms would name different objects.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the name with no schema prefix and no bracket or quote delimiters. Its text
		/// matches the qualifier the Fn methods place before each column, and that match has to
		/// hold for qualified names to resolve against this object.
		/// </summary>
		public string TableOrViewName()
		{
			return "ConfSetSyncOtherPrimaryKeys";
		}

		/// <summary>
		/// Pattern shared by every column method: the first literal is the bare column name, and a
		/// true flag turns it into object name, dot, column. Example: FnGUID() gives GUID, and
		/// FnGUID(true) gives ConfSetSyncOtherPrimaryKeys.GUID. The qualified form is the standard
		/// SQL way to avoid ambiguity when a joined source has a column of the same name.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string str = "GUID";
			// The default of false means a call with no argument gets the bare name, and only an
			// explicit true adds the qualifier.
			if (includeTableName)
			{
				// The dot is part of the prefix literal, so column literals never begin with one,
				// and concatenation produces exactly one separator.
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			// With the flag off, the unchanged literal comes back, for example GUID.
			return str;
		}

		/// <summary>
		/// Here the method name after Fn and the column text match exactly, SyncProjectGUID.
		/// Several later methods drop underscores that their columns keep, so that match cannot be
		/// relied on in general.
		/// </summary>
		public string FnSyncProjectGUID(bool includeTableName = false)
		{
			// With the flag set, the result is ConfSetSyncOtherPrimaryKeys.SyncProjectGUID.
			string str = "SyncProjectGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// This is the first case where the C# name and the column differ. The method is
		/// FnProcessingState, but the column is Processing_State. A column name therefore cannot be
		/// derived by stripping Fn from a method name, and each literal has to be read as written.
		/// </summary>
		public string FnProcessingState(bool includeTableName = false)
		{
			// With the flag set, the result is ConfSetSyncOtherPrimaryKeys.Processing_State.
			string str = "Processing_State";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column text is Record_State, with an underscore. FnRecordState(true) returns
		/// ConfSetSyncOtherPrimaryKeys.Record_State.
		/// </summary>
		public string FnRecordState(bool includeTableName = false)
		{
			string str = "Record_State";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// This is the last of five columns with no _CAIRS twin in this class: GUID,
		/// SyncProjectGUID, Processing_State, Record_State and Status. Every method after this one
		/// belongs to a pair.
		/// </summary>
		public string FnStatus(bool includeTableName = false)
		{
			// A single word with no underscore, so the bare and method forms agree. Qualified, it
			// becomes ConfSetSyncOtherPrimaryKeys.Status.
			string str = "Status";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Opens the paired section. Each plain column, here SetMainGUID, is followed by a method
		/// whose literal is the same text plus _CAIRS. The two are distinct column names, so
		/// reading one never reads the other.
		/// </summary>
		public string FnSetMainGUID(bool includeTableName = false)
		{
			string str = "SetMainGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The method name drops the underscore before CAIRS, but the column keeps it.
		/// FnSetMainGUIDCAIRS returns SetMainGUID_CAIRS, or
		/// ConfSetSyncOtherPrimaryKeys.SetMainGUID_CAIRS with the flag. Every CAIRS method below
		/// follows the same rule, so a pair's column names differ only by that suffix.
		/// </summary>
		public string FnSetMainGUIDCAIRS(bool includeTableName = false)
		{
			string str = "SetMainGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Example of a pair in use: FnSiteGUID(true) and FnSiteGUIDCAIRS(true) give
		/// ConfSetSyncOtherPrimaryKeys.SiteGUID and ConfSetSyncOtherPrimaryKeys.SiteGUID_CAIRS, two
		/// separate columns that can appear side by side in one select list.
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
		{
			string str = "SiteGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The suffix is appended after GUID, giving SiteGUID_CAIRS; no underscore is added between
		/// Site and GUID.
		/// </summary>
		public string FnSiteGUIDCAIRS(bool includeTableName = false)
		{
			string str = "SiteGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column text splits every word with underscores, Set_Device_Identifier, while the
		/// method name runs them together. The twin is Set_Device_Identifier_CAIRS.
		/// </summary>
		public string FnSetDeviceIdentifier(bool includeTableName = false)
		{
			string str = "Set_Device_Identifier";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The suffix lands after the last split word, so the qualified form is
		/// ConfSetSyncOtherPrimaryKeys.Set_Device_Identifier_CAIRS.
		/// </summary>
		public string FnSetDeviceIdentifierCAIRS(bool includeTableName = false)
		{
			string str = "Set_Device_Identifier_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Unlike Set_Device_Identifier just above, SwitchGUID has no underscore between its words.
		/// Each column in this class that ends in GUID joins its words this way, while many other
		/// columns split theirs, so the spacing rule depends on the column.
		/// </summary>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string str = "SwitchGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is SwitchGUID_CAIRS, which qualified becomes
		/// ConfSetSyncOtherPrimaryKeys.SwitchGUID_CAIRS.
		/// </summary>
		public string FnSwitchGUIDCAIRS(bool includeTableName = false)
		{
			string str = "SwitchGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form OrganizationGUID. With the flag set, the result is
		/// ConfSetSyncOtherPrimaryKeys.OrganizationGUID.
		/// </summary>
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string str = "OrganizationGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin column is OrganizationGUID_CAIRS, distinct from the plain OrganizationGUID
		/// returned above.
		/// </summary>
		public string FnOrganizationGUIDCAIRS(bool includeTableName = false)
		{
			string str = "OrganizationGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form SubscriberGUID. Qualified, it becomes
		/// ConfSetSyncOtherPrimaryKeys.SubscriberGUID.
		/// </summary>
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string str = "SubscriberGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is SubscriberGUID_CAIRS; the method name again omits the underscore the column
		/// keeps.
		/// </summary>
		public string FnSubscriberGUIDCAIRS(bool includeTableName = false)
		{
			string str = "SubscriberGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The casing differs from the rest: the column is TCOGuid with lower-case uid, not
		/// TCOGUID. Whether the database treats those as the same name depends on its collation, so
		/// the literal should stay exactly as written.
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false)
		{
			string str = "TCOGuid";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin keeps the same mixed casing, TCOGuid_CAIRS, and qualified it becomes
		/// ConfSetSyncOtherPrimaryKeys.TCOGuid_CAIRS.
		/// </summary>
		public string FnTCOGuidCAIRS(bool includeTableName = false)
		{
			string str = "TCOGuid_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// SetTemplateGUID and SetTypeGUID, just below, are two separate columns with similar
		/// names; picking the wrong method still compiles and silently names the other column.
		/// </summary>
		public string FnSetTemplateGUID(bool includeTableName = false)
		{
			string str = "SetTemplateGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is SetTemplateGUID_CAIRS.
		/// </summary>
		public string FnSetTemplateGUIDCAIRS(bool includeTableName = false)
		{
			string str = "SetTemplateGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form SetTypeGUID. With the flag set, the result is
		/// ConfSetSyncOtherPrimaryKeys.SetTypeGUID.
		/// </summary>
		public string FnSetTypeGUID(bool includeTableName = false)
		{
			string str = "SetTypeGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is SetTypeGUID_CAIRS.
		/// </summary>
		public string FnSetTypeGUIDCAIRS(bool includeTableName = false)
		{
			string str = "SetTypeGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form PortGUID. It has a separate column, PortDescription, declared next; the two
		/// are not tied together by this class.
		/// </summary>
		public string FnPortGUID(bool includeTableName = false)
		{
			string str = "PortGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is PortGUID_CAIRS.
		/// </summary>
		public string FnPortGUIDCAIRS(bool includeTableName = false)
		{
			string str = "PortGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// PortDescription does not end in GUID, yet it still joins its words. The underscore
		/// spelling has to be checked for each column and cannot be inferred from the kind of
		/// column.
		/// </summary>
		public string FnPortDescription(bool includeTableName = false)
		{
			string str = "PortDescription";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is PortDescription_CAIRS; qualified, it becomes
		/// ConfSetSyncOtherPrimaryKeys.PortDescription_CAIRS.
		/// </summary>
		public string FnPortDescriptionCAIRS(bool includeTableName = false)
		{
			string str = "PortDescription_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form FeatureKeyMapGUID, with all four words joined.
		/// </summary>
		public string FnFeatureKeyMapGUID(bool includeTableName = false)
		{
			string str = "FeatureKeyMapGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is FeatureKeyMapGUID_CAIRS.
		/// </summary>
		public string FnFeatureKeyMapGUIDCAIRS(bool includeTableName = false)
		{
			string str = "FeatureKeyMapGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Trouble_Restoration_Priority. It is distinct from Trouble_Priority further
		/// down, and each has its own pair of methods.
		/// </summary>
		public string FnTroubleRestorationPriority(bool includeTableName = false)
		{
			string str = "Trouble_Restoration_Priority";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is Trouble_Restoration_Priority_CAIRS, the suffix following the last split
		/// word.
		/// </summary>
		public string FnTroubleRestorationPriorityCAIRS(bool includeTableName = false)
		{
			string str = "Trouble_Restoration_Priority_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is IP_Address. The acronym becomes its own underscore-separated word, which
		/// the method name FnIPAddress does not show.
		/// </summary>
		public string FnIPAddress(bool includeTableName = false)
		{
			string str = "IP_Address";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is IP_Address_CAIRS; qualified, it becomes
		/// ConfSetSyncOtherPrimaryKeys.IP_Address_CAIRS.
		/// </summary>
		public string FnIPAddressCAIRS(bool includeTableName = false)
		{
			string str = "IP_Address_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Same layout as IP_Address: the column is MAC_Address, with an underscore after the
		/// acronym.
		/// </summary>
		public string FnMACAddress(bool includeTableName = false)
		{
			string str = "MAC_Address";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is MAC_Address_CAIRS.
		/// </summary>
		public string FnMACAddressCAIRS(bool includeTableName = false)
		{
			string str = "MAC_Address_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Starts a numbered run from Set_Misc_1 to Set_Misc_20, each with a _CAIRS twin, forty
		/// methods in all. In the column the number sits after a final underscore, Set_Misc_1, but
		/// in the method name it is attached directly, FnSetMisc1.
		/// </summary>
		public string FnSetMisc1(bool includeTableName = false)
		{
			string str = "Set_Misc_1";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The suffix comes after the number: Set_Misc_1_CAIRS, not Set_Misc_CAIRS_1.
		/// </summary>
		public string FnSetMisc1CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_1_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_2. With the flag set, the result is
		/// ConfSetSyncOtherPrimaryKeys.Set_Misc_2.
		/// </summary>
		public string FnSetMisc2(bool includeTableName = false)
		{
			string str = "Set_Misc_2";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc2CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_2_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_3. Each number in the run is a separate column, not an index into
		/// one.
		/// </summary>
		public string FnSetMisc3(bool includeTableName = false)
		{
			string str = "Set_Misc_3";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc3CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_3_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_4; its twin, declared next, is Set_Misc_4_CAIRS.
		/// </summary>
		public string FnSetMisc4(bool includeTableName = false)
		{
			string str = "Set_Misc_4";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc4CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_4_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_5. With the flag set, the result is
		/// ConfSetSyncOtherPrimaryKeys.Set_Misc_5.
		/// </summary>
		public string FnSetMisc5(bool includeTableName = false)
		{
			string str = "Set_Misc_5";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc5CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_5_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_6.
		/// </summary>
		public string FnSetMisc6(bool includeTableName = false)
		{
			string str = "Set_Misc_6";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc6CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_6_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_7; its twin is Set_Misc_7_CAIRS.
		/// </summary>
		public string FnSetMisc7(bool includeTableName = false)
		{
			string str = "Set_Misc_7";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc7CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_7_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_8.
		/// </summary>
		public string FnSetMisc8(bool includeTableName = false)
		{
			string str = "Set_Misc_8";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc8CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_8_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_9. It is the last single-digit entry before the two-digit numbers
		/// begin.
		/// </summary>
		public string FnSetMisc9(bool includeTableName = false)
		{
			string str = "Set_Misc_9";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc9CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_9_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Two-digit numbers keep the same layout: Set_Misc_10, with twin Set_Misc_10_CAIRS. No
		/// zero padding is used, so Set_Misc_10 sorts before Set_Misc_2 in plain text order.
		/// </summary>
		public string FnSetMisc10(bool includeTableName = false)
		{
			string str = "Set_Misc_10";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc10CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_10_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_11.
		/// </summary>
		public string FnSetMisc11(bool includeTableName = false)
		{
			string str = "Set_Misc_11";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc11CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_11_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_12. With the flag set, the result is
		/// ConfSetSyncOtherPrimaryKeys.Set_Misc_12.
		/// </summary>
		public string FnSetMisc12(bool includeTableName = false)
		{
			string str = "Set_Misc_12";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc12CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_12_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_13.
		/// </summary>
		public string FnSetMisc13(bool includeTableName = false)
		{
			string str = "Set_Misc_13";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc13CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_13_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_14; its twin is Set_Misc_14_CAIRS.
		/// </summary>
		public string FnSetMisc14(bool includeTableName = false)
		{
			string str = "Set_Misc_14";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc14CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_14_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_15.
		/// </summary>
		public string FnSetMisc15(bool includeTableName = false)
		{
			string str = "Set_Misc_15";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc15CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_15_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_16.
		/// </summary>
		public string FnSetMisc16(bool includeTableName = false)
		{
			string str = "Set_Misc_16";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc16CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_16_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_17.
		/// </summary>
		public string FnSetMisc17(bool includeTableName = false)
		{
			string str = "Set_Misc_17";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc17CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_17_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_18.
		/// </summary>
		public string FnSetMisc18(bool includeTableName = false)
		{
			string str = "Set_Misc_18";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc18CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_18_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Set_Misc_19.
		/// </summary>
		public string FnSetMisc19(bool includeTableName = false)
		{
			string str = "Set_Misc_19";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetMisc19CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_19_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Last of the Set_Misc run. No Set_Misc_21 method exists here, so any code that builds
		/// these names by number has to stop at 20.
		/// </summary>
		public string FnSetMisc20(bool includeTableName = false)
		{
			string str = "Set_Misc_20";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin Set_Misc_20_CAIRS closes the forty-method run.
		/// </summary>
		public string FnSetMisc20CAIRS(bool includeTableName = false)
		{
			string str = "Set_Misc_20_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Set_Name_In_Switch: four underscore-separated words, including the short
		/// In, from a method name that shows no separators.
		/// </summary>
		public string FnSetNameInSwitch(bool includeTableName = false)
		{
			string str = "Set_Name_In_Switch";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is Set_Name_In_Switch_CAIRS.
		/// </summary>
		public string FnSetNameInSwitchCAIRS(bool includeTableName = false)
		{
			string str = "Set_Name_In_Switch_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Hybrid_Digital. With the flag set, the result is
		/// ConfSetSyncOtherPrimaryKeys.Hybrid_Digital.
		/// </summary>
		public string FnHybridDigital(bool includeTableName = false)
		{
			string str = "Hybrid_Digital";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is Hybrid_Digital_CAIRS.
		/// </summary>
		public string FnHybridDigitalCAIRS(bool includeTableName = false)
		{
			string str = "Hybrid_Digital_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Primary_Number_Button, with every word split. PrimaryExtension, at the end
		/// of the class, joins its words instead.
		/// </summary>
		public string FnPrimaryNumberButton(bool includeTableName = false)
		{
			string str = "Primary_Number_Button";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is Primary_Number_Button_CAIRS.
		/// </summary>
		public string FnPrimaryNumberButtonCAIRS(bool includeTableName = false)
		{
			string str = "Primary_Number_Button_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Only two coverage path columns exist. They are numbered like the misc runs, with the
		/// number after an underscore: Coverage_Path_1 and Coverage_Path_2.
		/// </summary>
		public string FnCoveragePath1(bool includeTableName = false)
		{
			string str = "Coverage_Path_1";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is Coverage_Path_1_CAIRS.
		/// </summary>
		public string FnCoveragePath1CAIRS(bool includeTableName = false)
		{
			string str = "Coverage_Path_1_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Coverage_Path_2, the last coverage path column.
		/// </summary>
		public string FnCoveragePath2(bool includeTableName = false)
		{
			string str = "Coverage_Path_2";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnCoveragePath2CAIRS(bool includeTableName = false)
		{
			string str = "Coverage_Path_2_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The longest joined name in the class, EmergencyResponseLocationGUID, is spelled with no
		/// separators at all.
		/// </summary>
		public string FnEmergencyResponseLocationGUID(bool includeTableName = false)
		{
			string str = "EmergencyResponseLocationGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is EmergencyResponseLocationGUID_CAIRS.
		/// </summary>
		public string FnEmergencyResponseLocationGUIDCAIRS(bool includeTableName = false)
		{
			string str = "EmergencyResponseLocationGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form SetButtonGUID, one of several Set-prefixed GUID columns that each stand alone.
		/// </summary>
		public string FnSetButtonGUID(bool includeTableName = false)
		{
			string str = "SetButtonGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSetButtonGUIDCAIRS(bool includeTableName = false)
		{
			string str = "SetButtonGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// SetGUID is a column separate from SetMainGUID, SetButtonGUID, SetTemplateGUID and
		/// SetTypeGUID. The shared Set prefix is not a grouping this class defines.
		/// </summary>
		public string FnSetGUID(bool includeTableName = false)
		{
			string str = "SetGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is SetGUID_CAIRS; qualified, it becomes
		/// ConfSetSyncOtherPrimaryKeys.SetGUID_CAIRS.
		/// </summary>
		public string FnSetGUIDCAIRS(bool includeTableName = false)
		{
			string str = "SetGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Starts three button columns, each split with underscores: Button_Number, Button_Type and
		/// Button_Channel.
		/// </summary>
		public string FnButtonNumber(bool includeTableName = false)
		{
			string str = "Button_Number";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnButtonNumberCAIRS(bool includeTableName = false)
		{
			string str = "Button_Number_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Button_Type.
		/// </summary>
		public string FnButtonType(bool includeTableName = false)
		{
			string str = "Button_Type";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnButtonTypeCAIRS(bool includeTableName = false)
		{
			string str = "Button_Type_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Button_Channel is distinct from the plain Channel column near the end of the class, so
		/// FnChannel never returns this name.
		/// </summary>
		public string FnButtonChannel(bool includeTableName = false)
		{
			string str = "Button_Channel";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnButtonChannelCAIRS(bool includeTableName = false)
		{
			string str = "Button_Channel_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form DirectoryLineGUID.
		/// </summary>
		public string FnDirectoryLineGUID(bool includeTableName = false)
		{
			string str = "DirectoryLineGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnDirectoryLineGUIDCAIRS(bool includeTableName = false)
		{
			string str = "DirectoryLineGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form NumberPlanListingGUID.
		/// </summary>
		public string FnNumberPlanListingGUID(bool includeTableName = false)
		{
			string str = "NumberPlanListingGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnNumberPlanListingGUIDCAIRS(bool includeTableName = false)
		{
			string str = "NumberPlanListingGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form PrimaryDirectoryLineListingGUID. It differs from DirectoryLineGUID by more
		/// than a prefix and is a separate column.
		/// </summary>
		public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false)
		{
			string str = "PrimaryDirectoryLineListingGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnPrimaryDirectoryLineListingGUIDCAIRS(bool includeTableName = false)
		{
			string str = "PrimaryDirectoryLineListingGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// DirLinePropsGUID and DirectoryLinePropertiesGUID, further down, are two distinct columns
		/// with separate pairs. The shortened spelling is the column text itself; the method does
		/// not abbreviate anything.
		/// </summary>
		public string FnDirLinePropsGUID(bool includeTableName = false)
		{
			string str = "DirLinePropsGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is DirLinePropsGUID_CAIRS.
		/// </summary>
		public string FnDirLinePropsGUIDCAIRS(bool includeTableName = false)
		{
			string str = "DirLinePropsGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Trouble_Priority, not to be confused with Trouble_Restoration_Priority
		/// earlier.
		/// </summary>
		public string FnTroublePriority(bool includeTableName = false)
		{
			string str = "Trouble_Priority";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnTroublePriorityCAIRS(bool includeTableName = false)
		{
			string str = "Trouble_Priority_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Yearly_Audit_Date. This class supplies names only and says nothing about a
		/// column's data type, so date handling belongs to the code that reads the value.
		/// </summary>
		public string FnYearlyAuditDate(bool includeTableName = false)
		{
			string str = "Yearly_Audit_Date";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnYearlyAuditDateCAIRS(bool includeTableName = false)
		{
			string str = "Yearly_Audit_Date_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Install_Date. With the flag set, the result is
		/// ConfSetSyncOtherPrimaryKeys.Install_Date.
		/// </summary>
		public string FnInstallDate(bool includeTableName = false)
		{
			string str = "Install_Date";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnInstallDateCAIRS(bool includeTableName = false)
		{
			string str = "Install_Date_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// A single word, Personnel, so the bare name and the method suffix agree; the twin is
		/// Personnel_CAIRS.
		/// </summary>
		public string FnPersonnel(bool includeTableName = false)
		{
			string str = "Personnel";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnPersonnelCAIRS(bool includeTableName = false)
		{
			string str = "Personnel_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Job_Description, split with an underscore, while PortDescription earlier
		/// is joined.
		/// </summary>
		public string FnJobDescription(bool includeTableName = false)
		{
			string str = "Job_Description";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnJobDescriptionCAIRS(bool includeTableName = false)
		{
			string str = "Job_Description_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Office_Symbol.
		/// </summary>
		public string FnOfficeSymbol(bool includeTableName = false)
		{
			string str = "Office_Symbol";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnOfficeSymbolCAIRS(bool includeTableName = false)
		{
			string str = "Office_Symbol_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Contact_Phone_Number, three split words.
		/// </summary>
		public string FnContactPhoneNumber(bool includeTableName = false)
		{
			string str = "Contact_Phone_Number";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnContactPhoneNumberCAIRS(bool includeTableName = false)
		{
			string str = "Contact_Phone_Number_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Key_Word. The underscore splits what the method name treats as one word,
		/// KeyWord.
		/// </summary>
		public string FnKeyWord(bool includeTableName = false)
		{
			string str = "Key_Word";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnKeyWordCAIRS(bool includeTableName = false)
		{
			string str = "Key_Word_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Starts three display-name columns: Public_Display_Name, Private_Display_Name and
		/// Long_Display_Name, each with its own twin.
		/// </summary>
		public string FnPublicDisplayName(bool includeTableName = false)
		{
			string str = "Public_Display_Name";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnPublicDisplayNameCAIRS(bool includeTableName = false)
		{
			string str = "Public_Display_Name_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Private_Display_Name.
		/// </summary>
		public string FnPrivateDisplayName(bool includeTableName = false)
		{
			string str = "Private_Display_Name";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnPrivateDisplayNameCAIRS(bool includeTableName = false)
		{
			string str = "Private_Display_Name_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Long_Display_Name; its twin is Long_Display_Name_CAIRS.
		/// </summary>
		public string FnLongDisplayName(bool includeTableName = false)
		{
			string str = "Long_Display_Name";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnLongDisplayNameCAIRS(bool includeTableName = false)
		{
			string str = "Long_Display_Name_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// A single word, Publishing. With the flag set, the result is
		/// ConfSetSyncOtherPrimaryKeys.Publishing.
		/// </summary>
		public string FnPublishing(bool includeTableName = false)
		{
			string str = "Publishing";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnPublishingCAIRS(bool includeTableName = false)
		{
			string str = "Publishing_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Alt_Number, split after the short Alt.
		/// </summary>
		public string FnAltNumber(bool includeTableName = false)
		{
			string str = "Alt_Number";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnAltNumberCAIRS(bool includeTableName = false)
		{
			string str = "Alt_Number_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Starts the second numbered run, Directory_Misc_1 to Directory_Misc_10. It uses the same
		/// layout as Set_Misc but stops at 10, twenty methods in all.
		/// </summary>
		public string FnDirectoryMisc1(bool includeTableName = false)
		{
			string str = "Directory_Misc_1";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is Directory_Misc_1_CAIRS, the suffix again after the number.
		/// </summary>
		public string FnDirectoryMisc1CAIRS(bool includeTableName = false)
		{
			string str = "Directory_Misc_1_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Directory_Misc_2.
		/// </summary>
		public string FnDirectoryMisc2(bool includeTableName = false)
		{
			string str = "Directory_Misc_2";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnDirectoryMisc2CAIRS(bool includeTableName = false)
		{
			string str = "Directory_Misc_2_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Directory_Misc_3.
		/// </summary>
		public string FnDirectoryMisc3(bool includeTableName = false)
		{
			string str = "Directory_Misc_3";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnDirectoryMisc3CAIRS(bool includeTableName = false)
		{
			string str = "Directory_Misc_3_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Directory_Misc_4.
		/// </summary>
		public string FnDirectoryMisc4(bool includeTableName = false)
		{
			string str = "Directory_Misc_4";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnDirectoryMisc4CAIRS(bool includeTableName = false)
		{
			string str = "Directory_Misc_4_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Directory_Misc_5.
		/// </summary>
		public string FnDirectoryMisc5(bool includeTableName = false)
		{
			string str = "Directory_Misc_5";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnDirectoryMisc5CAIRS(bool includeTableName = false)
		{
			string str = "Directory_Misc_5_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Directory_Misc_6.
		/// </summary>
		public string FnDirectoryMisc6(bool includeTableName = false)
		{
			string str = "Directory_Misc_6";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnDirectoryMisc6CAIRS(bool includeTableName = false)
		{
			string str = "Directory_Misc_6_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Directory_Misc_7.
		/// </summary>
		public string FnDirectoryMisc7(bool includeTableName = false)
		{
			string str = "Directory_Misc_7";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnDirectoryMisc7CAIRS(bool includeTableName = false)
		{
			string str = "Directory_Misc_7_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Directory_Misc_8.
		/// </summary>
		public string FnDirectoryMisc8(bool includeTableName = false)
		{
			string str = "Directory_Misc_8";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnDirectoryMisc8CAIRS(bool includeTableName = false)
		{
			string str = "Directory_Misc_8_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Directory_Misc_9.
		/// </summary>
		public string FnDirectoryMisc9(bool includeTableName = false)
		{
			string str = "Directory_Misc_9";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnDirectoryMisc9CAIRS(bool includeTableName = false)
		{
			string str = "Directory_Misc_9_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Last of the Directory_Misc run. Unlike Set_Misc, no numbers above 10 exist here.
		/// </summary>
		public string FnDirectoryMisc10(bool includeTableName = false)
		{
			string str = "Directory_Misc_10";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is Directory_Misc_10_CAIRS; qualified, it becomes
		/// ConfSetSyncOtherPrimaryKeys.Directory_Misc_10_CAIRS.
		/// </summary>
		public string FnDirectoryMisc10CAIRS(bool includeTableName = false)
		{
			string str = "Directory_Misc_10_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Call_Appearance_Number.
		/// </summary>
		public string FnCallAppearanceNumber(bool includeTableName = false)
		{
			string str = "Call_Appearance_Number";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnCallAppearanceNumberCAIRS(bool includeTableName = false)
		{
			string str = "Call_Appearance_Number_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Active_Or_Suspended, with the joining word Or kept as its own
		/// underscore-separated part.
		/// </summary>
		public string FnActiveOrSuspended(bool includeTableName = false)
		{
			string str = "Active_Or_Suspended";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnActiveOrSuspendedCAIRS(bool includeTableName = false)
		{
			string str = "Active_Or_Suspended_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The full spelling DirectoryLinePropertiesGUID; see DirLinePropsGUID earlier for the
		/// separate short-spelled column.
		/// </summary>
		public string FnDirectoryLinePropertiesGUID(bool includeTableName = false)
		{
			string str = "DirectoryLinePropertiesGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnDirectoryLinePropertiesGUIDCAIRS(bool includeTableName = false)
		{
			string str = "DirectoryLinePropertiesGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Starts six related columns in two sets of three: ClassOfService and ClassOfRestriction,
		/// each with a plain, a Data and a Voice variant. Each variant has a _CAIRS twin, twelve
		/// methods in all.
		/// </summary>
		public string FnClassOfServiceGUID(bool includeTableName = false)
		{
			string str = "ClassOfServiceGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnClassOfServiceGUIDCAIRS(bool includeTableName = false)
		{
			string str = "ClassOfServiceGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form ClassOfServiceDataGUID, with the variant word placed before GUID.
		/// </summary>
		public string FnClassOfServiceDataGUID(bool includeTableName = false)
		{
			string str = "ClassOfServiceDataGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnClassOfServiceDataGUIDCAIRS(bool includeTableName = false)
		{
			string str = "ClassOfServiceDataGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form ClassOfServiceVoiceGUID.
		/// </summary>
		public string FnClassOfServiceVoiceGUID(bool includeTableName = false)
		{
			string str = "ClassOfServiceVoiceGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnClassOfServiceVoiceGUIDCAIRS(bool includeTableName = false)
		{
			string str = "ClassOfServiceVoiceGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form ClassOfRestrictionGUID, the plain member of the restriction set.
		/// </summary>
		public string FnClassOfRestrictionGUID(bool includeTableName = false)
		{
			string str = "ClassOfRestrictionGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnClassOfRestrictionGUIDCAIRS(bool includeTableName = false)
		{
			string str = "ClassOfRestrictionGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form ClassOfRestrictionDataGUID.
		/// </summary>
		public string FnClassOfRestrictionDataGUID(bool includeTableName = false)
		{
			string str = "ClassOfRestrictionDataGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnClassOfRestrictionDataGUIDCAIRS(bool includeTableName = false)
		{
			string str = "ClassOfRestrictionDataGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form ClassOfRestrictionVoiceGUID; its twin is ClassOfRestrictionVoiceGUID_CAIRS.
		/// </summary>
		public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false)
		{
			string str = "ClassOfRestrictionVoiceGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnClassOfRestrictionVoiceGUIDCAIRS(bool includeTableName = false)
		{
			string str = "ClassOfRestrictionVoiceGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Here the number sits inside the name, before GUID, with no underscore:
		/// SwitchSpeedDialGroup1GUID. By contrast, Set_Misc_1 ends in its number.
		/// </summary>
		public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false)
		{
			string str = "SwitchSpeedDialGroup1GUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSwitchSpeedDialGroup1GUIDCAIRS(bool includeTableName = false)
		{
			string str = "SwitchSpeedDialGroup1GUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form SwitchSpeedDialGroup2GUID; only groups 1 and 2 exist.
		/// </summary>
		public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false)
		{
			string str = "SwitchSpeedDialGroup2GUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSwitchSpeedDialGroup2GUIDCAIRS(bool includeTableName = false)
		{
			string str = "SwitchSpeedDialGroup2GUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Customer_Group.
		/// </summary>
		public string FnCustomerGroup(bool includeTableName = false)
		{
			string str = "Customer_Group";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnCustomerGroupCAIRS(bool includeTableName = false)
		{
			string str = "Customer_Group_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Sub and Group stay joined, Customer_SubGroup, so FnCustomerSubGroup does not map to
		/// Customer_Sub_Group. Compare SIP_Sub_Domain below, where the parts are split.
		/// </summary>
		public string FnCustomerSubGroup(bool includeTableName = false)
		{
			string str = "Customer_SubGroup";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnCustomerSubGroupCAIRS(bool includeTableName = false)
		{
			string str = "Customer_SubGroup_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is the all-capitals token CXGRP, and its twin is CXGRP_CAIRS. The method name
		/// is that token after Fn.
		/// </summary>
		public string FnCXGRP(bool includeTableName = false)
		{
			string str = "CXGRP";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnCXGRPCAIRS(bool includeTableName = false)
		{
			string str = "CXGRP_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The all-capitals token RAX is returned as written; qualified, it becomes
		/// ConfSetSyncOtherPrimaryKeys.RAX.
		/// </summary>
		public string FnRAX(bool includeTableName = false)
		{
			string str = "RAX";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnRAXCAIRS(bool includeTableName = false)
		{
			string str = "RAX_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Ring_Type.
		/// </summary>
		public string FnRingType(bool includeTableName = false)
		{
			string str = "Ring_Type";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnRingTypeCAIRS(bool includeTableName = false)
		{
			string str = "Ring_Type_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Only the column name Password comes back; no column value passes through this class.
		/// </summary>
		public string FnPassword(bool includeTableName = false)
		{
			string str = "Password";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnPasswordCAIRS(bool includeTableName = false)
		{
			string str = "Password_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// A single word, Profile; its twin is Profile_CAIRS.
		/// </summary>
		public string FnProfile(bool includeTableName = false)
		{
			string str = "Profile";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnProfileCAIRS(bool includeTableName = false)
		{
			string str = "Profile_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form FeaturePackageGUID.
		/// </summary>
		public string FnFeaturePackageGUID(bool includeTableName = false)
		{
			string str = "FeaturePackageGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnFeaturePackageGUIDCAIRS(bool includeTableName = false)
		{
			string str = "FeaturePackageGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The token ILNATT is returned exactly as spelled, with twin ILNATT_CAIRS.
		/// </summary>
		public string FnILNATT(bool includeTableName = false)
		{
			string str = "ILNATT";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnILNATTCAIRS(bool includeTableName = false)
		{
			string str = "ILNATT_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Zone. SIP_Time_Zone, further down, is a different column.
		/// </summary>
		public string FnZone(bool includeTableName = false)
		{
			string str = "Zone";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnZoneCAIRS(bool includeTableName = false)
		{
			string str = "Zone_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Key_Dial_Tone_Feature, four split words.
		/// </summary>
		public string FnKeyDialToneFeature(bool includeTableName = false)
		{
			string str = "Key_Dial_Tone_Feature";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnKeyDialToneFeatureCAIRS(bool includeTableName = false)
		{
			string str = "Key_Dial_Tone_Feature_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// COSNameGUID and CORNameGUID, next, differ by one letter. Choosing the wrong method
		/// compiles without complaint and simply names the other column.
		/// </summary>
		public string FnCOSNameGUID(bool includeTableName = false)
		{
			string str = "COSNameGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnCOSNameGUIDCAIRS(bool includeTableName = false)
		{
			string str = "COSNameGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form CORNameGUID.
		/// </summary>
		public string FnCORNameGUID(bool includeTableName = false)
		{
			string str = "CORNameGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnCORNameGUIDCAIRS(bool includeTableName = false)
		{
			string str = "CORNameGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Hunt, separate from Switch_Hunt_Group further down.
		/// </summary>
		public string FnHunt(bool includeTableName = false)
		{
			string str = "Hunt";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnHuntCAIRS(bool includeTableName = false)
		{
			string str = "Hunt_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Starts eleven columns that all begin with SIP_, each with a _CAIRS twin, twenty-two
		/// methods in all. Here the acronym is split off: FnSIPClientType maps to SIP_Client_Type.
		/// </summary>
		public string FnSIPClientType(bool includeTableName = false)
		{
			string str = "SIP_Client_Type";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSIPClientTypeCAIRS(bool includeTableName = false)
		{
			string str = "SIP_Client_Type_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is SIP_EP_Name. Both acronyms become separate parts, which the method name
		/// FnSIPEPName runs together.
		/// </summary>
		public string FnSIPEPName(bool includeTableName = false)
		{
			string str = "SIP_EP_Name";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSIPEPNameCAIRS(bool includeTableName = false)
		{
			string str = "SIP_EP_Name_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form SIP_VMG_Name.
		/// </summary>
		public string FnSIPVMGName(bool includeTableName = false)
		{
			string str = "SIP_VMG_Name";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSIPVMGNameCAIRS(bool includeTableName = false)
		{
			string str = "SIP_VMG_Name_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is SIP_DN. SIP_Group_DN, further down, is a separate column.
		/// </summary>
		public string FnSIPDN(bool includeTableName = false)
		{
			string str = "SIP_DN";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSIPDNCAIRS(bool includeTableName = false)
		{
			string str = "SIP_DN_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form SIP_Time_Zone.
		/// </summary>
		public string FnSIPTimeZone(bool includeTableName = false)
		{
			string str = "SIP_Time_Zone";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSIPTimeZoneCAIRS(bool includeTableName = false)
		{
			string str = "SIP_Time_Zone_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form SIP_Location.
		/// </summary>
		public string FnSIPLocation(bool includeTableName = false)
		{
			string str = "SIP_Location";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSIPLocationCAIRS(bool includeTableName = false)
		{
			string str = "SIP_Location_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form SIP_Package.
		/// </summary>
		public string FnSIPPackage(bool includeTableName = false)
		{
			string str = "SIP_Package";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSIPPackageCAIRS(bool includeTableName = false)
		{
			string str = "SIP_Package_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is SIP_URI, two acronyms split by an underscore.
		/// </summary>
		public string FnSIPURI(bool includeTableName = false)
		{
			string str = "SIP_URI";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSIPURICAIRS(bool includeTableName = false)
		{
			string str = "SIP_URI_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is SIP_Sub_Domain, with Sub split off, unlike Customer_SubGroup earlier.
		/// </summary>
		public string FnSIPSubDomain(bool includeTableName = false)
		{
			string str = "SIP_Sub_Domain";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSIPSubDomainCAIRS(bool includeTableName = false)
		{
			string str = "SIP_Sub_Domain_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form SIP_Group_DN.
		/// </summary>
		public string FnSIPGroupDN(bool includeTableName = false)
		{
			string str = "SIP_Group_DN";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSIPGroupDNCAIRS(bool includeTableName = false)
		{
			string str = "SIP_Group_DN_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form SIP_Group_Type, the last of the SIP_ columns.
		/// </summary>
		public string FnSIPGroupType(bool includeTableName = false)
		{
			string str = "SIP_Group_Type";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSIPGroupTypeCAIRS(bool includeTableName = false)
		{
			string str = "SIP_Group_Type_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form CICM_User.
		/// </summary>
		public string FnCICMUser(bool includeTableName = false)
		{
			string str = "CICM_User";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnCICMUserCAIRS(bool includeTableName = false)
		{
			string str = "CICM_User_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// A single word, Enterprise; its twin is Enterprise_CAIRS.
		/// </summary>
		public string FnEnterprise(bool includeTableName = false)
		{
			string str = "Enterprise";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnEnterpriseCAIRS(bool includeTableName = false)
		{
			string str = "Enterprise_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form LineClassCodeGUID.
		/// </summary>
		public string FnLineClassCodeGUID(bool includeTableName = false)
		{
			string str = "LineClassCodeGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnLineClassCodeGUIDCAIRS(bool includeTableName = false)
		{
			string str = "LineClassCodeGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form DataLineClassCodeGUID. It is a separate column from LineClassCodeGUID, not a
		/// variant that this class derives from it.
		/// </summary>
		public string FnDataLineClassCodeGUID(bool includeTableName = false)
		{
			string str = "DataLineClassCodeGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnDataLineClassCodeGUIDCAIRS(bool includeTableName = false)
		{
			string str = "DataLineClassCodeGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Switch_Hunt_Group.
		/// </summary>
		public string FnSwitchHuntGroup(bool includeTableName = false)
		{
			string str = "Switch_Hunt_Group";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnSwitchHuntGroupCAIRS(bool includeTableName = false)
		{
			string str = "Switch_Hunt_Group_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Starts a run of short all-capitals tokens: LHK, FDN, DES, LNRS, LPK, RCO, AST and IAPG.
		/// Each is returned exactly as spelled, with its own _CAIRS twin.
		/// </summary>
		public string FnLHK(bool includeTableName = false)
		{
			string str = "LHK";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnLHKCAIRS(bool includeTableName = false)
		{
			string str = "LHK_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form FDN.
		/// </summary>
		public string FnFDN(bool includeTableName = false)
		{
			string str = "FDN";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnFDNCAIRS(bool includeTableName = false)
		{
			string str = "FDN_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form DES.
		/// </summary>
		public string FnDES(bool includeTableName = false)
		{
			string str = "DES";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnDESCAIRS(bool includeTableName = false)
		{
			string str = "DES_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form LNRS.
		/// </summary>
		public string FnLNRS(bool includeTableName = false)
		{
			string str = "LNRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnLNRSCAIRS(bool includeTableName = false)
		{
			string str = "LNRS_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form LPK.
		/// </summary>
		public string FnLPK(bool includeTableName = false)
		{
			string str = "LPK";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnLPKCAIRS(bool includeTableName = false)
		{
			string str = "LPK_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form RCO.
		/// </summary>
		public string FnRCO(bool includeTableName = false)
		{
			string str = "RCO";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnRCOCAIRS(bool includeTableName = false)
		{
			string str = "RCO_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form AST.
		/// </summary>
		public string FnAST(bool includeTableName = false)
		{
			string str = "AST";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnASTCAIRS(bool includeTableName = false)
		{
			string str = "AST_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form IAPG, the last token of the run.
		/// </summary>
		public string FnIAPG(bool includeTableName = false)
		{
			string str = "IAPG";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnIAPGCAIRS(bool includeTableName = false)
		{
			string str = "IAPG_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is VoiceMail, with words joined and no underscore.
		/// </summary>
		public string FnVoiceMail(bool includeTableName = false)
		{
			string str = "VoiceMail";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnVoiceMailCAIRS(bool includeTableName = false)
		{
			string str = "VoiceMail_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form CallPickUpGroupMemberGUID. The next pair, CallPickUpGroupGUID, is a distinct
		/// column.
		/// </summary>
		public string FnCallPickUpGroupMemberGUID(bool includeTableName = false)
		{
			string str = "CallPickUpGroupMemberGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnCallPickUpGroupMemberGUIDCAIRS(bool includeTableName = false)
		{
			string str = "CallPickUpGroupMemberGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form CallPickUpGroupGUID.
		/// </summary>
		public string FnCallPickUpGroupGUID(bool includeTableName = false)
		{
			string str = "CallPickUpGroupGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnCallPickUpGroupGUIDCAIRS(bool includeTableName = false)
		{
			string str = "CallPickUpGroupGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is CPU_Options. It is distinct from the plain Options column further down, so
		/// FnOptions never returns this name.
		/// </summary>
		public string FnCPUOptions(bool includeTableName = false)
		{
			string str = "CPU_Options";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnCPUOptionsCAIRS(bool includeTableName = false)
		{
			string str = "CPU_Options_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form IntercomGroupMemberGUID.
		/// </summary>
		public string FnIntercomGroupMemberGUID(bool includeTableName = false)
		{
			string str = "IntercomGroupMemberGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnIntercomGroupMemberGUIDCAIRS(bool includeTableName = false)
		{
			string str = "IntercomGroupMemberGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form IntercomGroupGUID.
		/// </summary>
		public string FnIntercomGroupGUID(bool includeTableName = false)
		{
			string str = "IntercomGroupGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnIntercomGroupGUIDCAIRS(bool includeTableName = false)
		{
			string str = "IntercomGroupGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Intercom_Address, split with an underscore even though the other intercom
		/// columns end in GUID and are joined.
		/// </summary>
		public string FnIntercomAddress(bool includeTableName = false)
		{
			string str = "Intercom_Address";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnIntercomAddressCAIRS(bool includeTableName = false)
		{
			string str = "Intercom_Address_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The casing is Acd, not ACD, so the column reads AcdGroupGUID; keep the literal exact.
		/// </summary>
		public string FnAcdGroupGUID(bool includeTableName = false)
		{
			string str = "AcdGroupGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnAcdGroupGUIDCAIRS(bool includeTableName = false)
		{
			string str = "AcdGroupGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Options.
		/// </summary>
		public string FnOptions(bool includeTableName = false)
		{
			string str = "Options";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnOptionsCAIRS(bool includeTableName = false)
		{
			string str = "Options_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The token LCC is returned exactly as spelled, with twin LCC_CAIRS.
		/// </summary>
		public string FnLCC(bool includeTableName = false)
		{
			string str = "LCC";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnLCCCAIRS(bool includeTableName = false)
		{
			string str = "LCC_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Expansion_Module is a prefix of Expansion_Module_Count, so any lookup of names by prefix
		/// would match both.
		/// </summary>
		public string FnExpansionModule(bool includeTableName = false)
		{
			string str = "Expansion_Module";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnExpansionModuleCAIRS(bool includeTableName = false)
		{
			string str = "Expansion_Module_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Expansion_Module_Count.
		/// </summary>
		public string FnExpansionModuleCount(bool includeTableName = false)
		{
			string str = "Expansion_Module_Count";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnExpansionModuleCountCAIRS(bool includeTableName = false)
		{
			string str = "Expansion_Module_Count_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Starts location columns: BuildingGUID, then the single words Floor, Room and Jack.
		/// </summary>
		public string FnBuildingGUID(bool includeTableName = false)
		{
			string str = "BuildingGUID";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnBuildingGUIDCAIRS(bool includeTableName = false)
		{
			string str = "BuildingGUID_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Floor.
		/// </summary>
		public string FnFloor(bool includeTableName = false)
		{
			string str = "Floor";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnFloorCAIRS(bool includeTableName = false)
		{
			string str = "Floor_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Room.
		/// </summary>
		public string FnRoom(bool includeTableName = false)
		{
			string str = "Room";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnRoomCAIRS(bool includeTableName = false)
		{
			string str = "Room_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Jack.
		/// </summary>
		public string FnJack(bool includeTableName = false)
		{
			string str = "Jack";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnJackCAIRS(bool includeTableName = false)
		{
			string str = "Jack_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Starts the third numbered run, Connectivity_Misc_1 to Connectivity_Misc_3, six methods
		/// with their twins.
		/// </summary>
		public string FnConnectivityMisc1(bool includeTableName = false)
		{
			string str = "Connectivity_Misc_1";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnConnectivityMisc1CAIRS(bool includeTableName = false)
		{
			string str = "Connectivity_Misc_1_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Connectivity_Misc_2.
		/// </summary>
		public string FnConnectivityMisc2(bool includeTableName = false)
		{
			string str = "Connectivity_Misc_2";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnConnectivityMisc2CAIRS(bool includeTableName = false)
		{
			string str = "Connectivity_Misc_2_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// Bare form Connectivity_Misc_3, the highest number in this run.
		/// </summary>
		public string FnConnectivityMisc3(bool includeTableName = false)
		{
			string str = "Connectivity_Misc_3";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnConnectivityMisc3CAIRS(bool includeTableName = false)
		{
			string str = "Connectivity_Misc_3_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The token BFTN is returned exactly as spelled.
		/// </summary>
		public string FnBFTN(bool includeTableName = false)
		{
			string str = "BFTN";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnBFTNCAIRS(bool includeTableName = false)
		{
			string str = "BFTN_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The column is Channel, distinct from Button_Channel earlier.
		/// </summary>
		public string FnChannel(bool includeTableName = false)
		{
			string str = "Channel";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		public string FnChannelCAIRS(bool includeTableName = false)
		{
			string str = "Channel_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// This is the last pair. It joins its words, PrimaryExtension, unlike
		/// Primary_Number_Button earlier. To add a column, copy a pair such as this one, change
		/// both literals, and keep the prefix identical to TableOrViewName.
		/// </summary>
		public string FnPrimaryExtension(bool includeTableName = false)
		{
			string str = "PrimaryExtension";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}

		/// <summary>
		/// The twin is PrimaryExtension_CAIRS; qualified, it becomes
		/// ConfSetSyncOtherPrimaryKeys.PrimaryExtension_CAIRS.
		/// </summary>
		public string FnPrimaryExtensionCAIRS(bool includeTableName = false)
		{
			string str = "PrimaryExtension_CAIRS";
			if (includeTableName)
			{
				str = "ConfSetSyncOtherPrimaryKeys." + str;
			}

			return str;
		}
	}
}
