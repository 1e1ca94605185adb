/*
 * Maps one row of the CALTETIXAddress table onto a DTOBasic object and supplies the column names
 * and helpers that other code uses to query that table. DTOBasic carries two parallel sets of
 * attributes on every property, one from the Unique.Utilities reflection layer and one from NPoco,
 * and both must name the same column. SchemaDef gives the column names as compile-time constants,
 * while SchemaName returns them from instance methods that can prefix the table name.
 * Query.GetHelper pairs DTOBasic with SchemaName in an InstanceTableQuery. Compare.IsMatch checks
 * two rows property by property, so a column that is added or renamed has to be changed in the
 * property attributes, SchemaDef, SchemaName and IsMatch together.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CALTETIXAddress
{
	//primary key GUID
	[Unique.Utilities.DTO.Reflection.TableOrViewAttribute("CALTETIXAddress")]
	[Unique.Lib.NPoco.TableName("CALTETIXAddress")]
	[Unique.Lib.NPoco.PrimaryKey("GUID" )]
	[Unique.Lib.NPoco.ExplicitColumns()]
	[System.SerializableAttribute()]
	public class DTOBasic : IDTOBase, GUIDField, ISwitchGUIDField
	{
		/// <summary>
		/// The key column is named twice: here through the reflection PrimaryKeyAttribute and at
		/// class level through the NPoco PrimaryKey attribute. A rename must update both, along
		/// with SchemaDef.FdGUID and SchemaName.FnGUID.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute()]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		/// <summary>
		/// A non-nullable Guid, like GUID, so it can never hold null, unlike the two
		/// Nullable&lt;Guid&gt; columns at the end of the class.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }

		/// <summary>
		/// A plain int with no enum or range check in this class; the same holds for Category,
		/// Behavior, AAPermissions and RecordingType.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Type")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_Type")]
		public int CALTETIXAddressType { get; set; }

		/// <summary>
		/// String columns can hold null; Compare.IsMatch treats two nulls as equal but a null and
		/// an empty string as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Number")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_Number")]
		public string CALTETIXAddressNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_First_Name")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_First_Name")]
		public string CALTETIXAddressFirstName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Last_Name")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_Last_Name")]
		public string CALTETIXAddressLastName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Category")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_Category")]
		public int CALTETIXAddressCategory { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Behavior")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_Behavior")]
		public int CALTETIXAddressBehavior { get; set; }

		/// <summary>
		/// bool columns are false on a newly constructed DTOBasic, so an unset flag looks the same
		/// as a stored false.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Show_In_Phonebook")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_Show_In_Phonebook")]
		public bool CALTETIXAddressShowInPhonebook { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Mailbox_Name")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_Mailbox_Name")]
		public string CALTETIXAddressMailboxName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Aware_In_IVR")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_Aware_In_IVR")]
		public bool CALTETIXAddressAwareInIVR { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_AA_Permissions")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_AA_Permissions")]
		public int CALTETIXAddressAAPermissions { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Recording_Type")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_Recording_Type")]
		public int CALTETIXAddressRecordingType { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Assigned")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_Assigned")]
		public bool CALTETIXAddressAssigned { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Primary")]
		[Unique.Lib.NPoco.Column("CALTETIX_Address_Primary")]
		public bool CALTETIXAddressPrimary { get; set; }

		/// <summary>
		/// These two column names have no underscores, unlike the CALTETIX_Address_ columns above. The
		/// mapping uses the exact string, so keep it as written here and in SchemaDef and
		/// SchemaName.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CALTETIXAddressPreferredUserGUID")]
		[Unique.Lib.NPoco.Column("CALTETIXAddressPreferredUserGUID")]
		public Nullable<System.Guid> CALTETIXAddressPreferredUserGUID { get; set; }

		/// <summary>
		/// Nullable like PreferredUserGUID, so the absence of a value is null rather than some
		/// Guid.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CALTETIXAddressActiveProfileGUID")]
		[Unique.Lib.NPoco.Column("CALTETIXAddressActiveProfileGUID")]
		public Nullable<System.Guid> CALTETIXAddressActiveProfileGUID { get; set; }


		/// <summary>
		/// Returns a shallow copy made by MemberwiseClone. Every property is a value type, a
		/// Nullable&lt;Guid&gt; or an immutable string, so setting a property on the copy never
		/// changes the original.
		/// </summary>
		public DTOBasic Copy()
		{
			 return (DTOBasic)this.MemberwiseClone();
		}
	}
	/// <summary>
	/// Column names as const strings, usable where a compile-time constant is required, such as
	/// attribute arguments or switch labels. The C# compiler inlines const values into the
	/// assemblies that use them, so after a change here those assemblies keep the old text until
	/// they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
		public const  string TableOrViewName = "CALTETIXAddress";

		public const  string FdGUID = "GUID";

		public const  string FdSwitchGUID = "SwitchGUID";

		public const  string FdCALTETIXAddressType = "CALTETIX_Address_Type";

		public const  string FdCALTETIXAddressNumber = "CALTETIX_Address_Number";

		public const  string FdCALTETIXAddressFirstName = "CALTETIX_Address_First_Name";

		public const  string FdCALTETIXAddressLastName = "CALTETIX_Address_Last_Name";

		public const  string FdCALTETIXAddressCategory = "CALTETIX_Address_Category";

		public const  string FdCALTETIXAddressBehavior = "CALTETIX_Address_Behavior";

		public const  string FdCALTETIXAddressShowInPhonebook = "CALTETIX_Address_Show_In_Phonebook";

		public const  string FdCALTETIXAddressMailboxName = "CALTETIX_Address_Mailbox_Name";

		public const  string FdCALTETIXAddressAwareInIVR = "CALTETIX_Address_Aware_In_IVR";

		public const  string FdCALTETIXAddressAAPermissions = "CALTETIX_Address_AA_Permissions";

		public const  string FdCALTETIXAddressRecordingType = "CALTETIX_Address_Recording_Type";

		public const  string FdCALTETIXAddressAssigned = "CALTETIX_Address_Assigned";

		public const  string FdCALTETIXAddressPrimary = "CALTETIX_Address_Primary";

		public const  string FdCALTETIXAddressPreferredUserGUID = "CALTETIXAddressPreferredUserGUID";

		public const  string FdCALTETIXAddressActiveProfileGUID = "CALTETIXAddressActiveProfileGUID";

	}
	/// <summary>
	/// Supplies column names at run time to InstanceTableQuery, which takes this class as a type
	/// argument. Each Fn method returns the bare column name. With includeTableName true it
	/// prefixes the table, so FnCALTETIXAddressNumber(true) gives "CALTETIXAddress.CALTETIX_Address_Number", which
	/// keeps the column unambiguous when several tables appear in one statement.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the same text as SchemaDef.TableOrViewName, but through an instance method, so
		/// code that holds a SchemaName instance can read it.
		/// </summary>
		public string TableOrViewName()
		{
			return "CALTETIXAddress";
		}

		/// <summary>
		/// Each Fn method below follows this pattern: the optional parameter defaults to false, and
		/// the prefix is joined with a bare dot, with no quoting or brackets around either part.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string localName = "GUID";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnSwitchGUID(bool includeTableName = false)
		{
			string localName = "SwitchGUID";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressType(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_Type";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressNumber(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_Number";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressFirstName(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_First_Name";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressLastName(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_Last_Name";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressCategory(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_Category";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressBehavior(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_Behavior";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressShowInPhonebook(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_Show_In_Phonebook";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressMailboxName(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_Mailbox_Name";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressAwareInIVR(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_Aware_In_IVR";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressAAPermissions(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_AA_Permissions";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressRecordingType(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_Recording_Type";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressAssigned(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_Assigned";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressPrimary(bool includeTableName = false)
		{
			string localName = "CALTETIX_Address_Primary";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressPreferredUserGUID(bool includeTableName = false)
		{
			string localName = "CALTETIXAddressPreferredUserGUID";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

		public string FnCALTETIXAddressActiveProfileGUID(bool includeTableName = false)
		{
			string localName = "CALTETIXAddressActiveProfileGUID";
			if (includeTableName)
			{
				localName = "CALTETIXAddress" + "."+ localName;
			}
			return localName;
		}

	}
	/// <summary>
	/// Value equality for two DTOBasic rows, kept outside the class; DTOBasic does not override
	/// Equals, so its own Equals still compares references.
	/// </summary>
	public class Compare
	{
		/// <summary>
		/// Checks the properties in declaration order and returns false at the first difference.
		/// Neither argument is checked for null, so passing null for either one throws
		/// NullReferenceException. For example, two rows that differ only in CALTETIXAddressNumber,
		/// "100" against "101", pass the GUID, SwitchGUID and Type checks and then return false at
		/// the Number check.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if ( first.GUID != second.GUID)
			{
				return false;
			}
			else if ( first.SwitchGUID != second.SwitchGUID)
			{
				return false;
			}
			else if ( first.CALTETIXAddressType != second.CALTETIXAddressType)
			{
				return false;
			}
			else if ( first.CALTETIXAddressNumber != second.CALTETIXAddressNumber)
			{
				// String != compares ordinally and is case-sensitive, so "100" and "100 " differ,
				// and so do "Smith" and "smith" in the name checks below.
				return false;
			}
			else if ( first.CALTETIXAddressFirstName != second.CALTETIXAddressFirstName)
			{
				return false;
			}
			else if ( first.CALTETIXAddressLastName != second.CALTETIXAddressLastName)
			{
				return false;
			}
			else if ( first.CALTETIXAddressCategory != second.CALTETIXAddressCategory)
			{
				return false;
			}
			else if ( first.CALTETIXAddressBehavior != second.CALTETIXAddressBehavior)
			{
				return false;
			}
			else if ( first.CALTETIXAddressShowInPhonebook != second.CALTETIXAddressShowInPhonebook)
			{
				return false;
			}
			else if ( first.CALTETIXAddressMailboxName != second.CALTETIXAddressMailboxName)
			{
				return false;
			}
			else if ( first.CALTETIXAddressAwareInIVR != second.CALTETIXAddressAwareInIVR)
			{
				return false;
			}
			else if ( first.CALTETIXAddressAAPermissions != second.CALTETIXAddressAAPermissions)
			{
				return false;
			}
			else if ( first.CALTETIXAddressRecordingType != second.CALTETIXAddressRecordingType)
			{
				return false;
			}
			else if ( first.CALTETIXAddressAssigned != second.CALTETIXAddressAssigned)
			{
				return false;
			}
			else if ( first.CALTETIXAddressPrimary != second.CALTETIXAddressPrimary)
			{
				return false;
			}
			else if ( first.CALTETIXAddressPreferredUserGUID != second.CALTETIXAddressPreferredUserGUID)
			{
				// Nullable<Guid> comparison: two nulls match, while one null against any value is
				// a mismatch.
				return false;
			}
			else if ( first.CALTETIXAddressActiveProfileGUID != second.CALTETIXAddressActiveProfileGUID)
			{
				return false;
			}
			else
			{
				// Reached only when all seventeen properties are equal. A property added to
				// DTOBasic without a matching check above is ignored by this comparison.
				return true;
			}
		}
	}
	
	/// <summary>
	/// Adds only GetHelper to what CommonTableQuery&lt;DTOBasic&gt; provides.
	/// </summary>
	public class Query: CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// Builds a new helper on each call, so two callers of GetHelper never share an
			// instance.
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
