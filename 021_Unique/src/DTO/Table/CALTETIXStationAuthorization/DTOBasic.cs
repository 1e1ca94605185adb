/*
 * Maps rows of the CALTETIXStationAuthorization table to objects. SchemaDef holds the table and
 * column names as constants, and every mapping attribute on DTOBasic and every SchemaName method
 * reads them, so the reflection mapper, the NPoco mapper and the name-building code all use the
 * same spellings. DTOBasic carries one row, Copy gives a detached duplicate, and Compare.IsMatch
 * checks two rows field by field. Query adds a GetHelper factory that pairs DTOBasic with
 * SchemaName in an InstanceTableQuery.
 */
namespace Unique.DTO.Table.CALTETIXStationAuthorization
{
	using System;

    using Unique.Utilities;
    using static Unique.Utilities.Extensions;

    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;

    using Unique.Lib.NPoco;

    using Unique.CoreBase.DTO;

	#region SchemaDef

	/// <summary>
	/// Each constant must match its database column exactly. Renaming one changes the NPoco column,
	/// the reflection column and the SchemaName result together, and being const it is baked into
	/// referencing code at compile time.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "CALTETIXStationAuthorization";
		public const string FdGUID = "GUID";
		public const string FdCALTETIXStationGUID = "CALTETIXStationGUID";
		public const string FdCALTETIXUseAuthorization = "CALTETIX_Use_Authorization";
		public const string FdCALTETIXAuthorizationAccount = "CALTETIX_Authorization_Account";
		public const string FdCALTETIXAuthorizationPassword = "CALTETIX_Authorization_Password";
		public const string FdCALTETIXRealmOrDomainGUID = "CALTETIXRealmOrDomainGUID";
		public const string FdCALTETIXAuthorizationAlgorithm = "CALTETIX_Authorization_Algorithm";
		public const string FdCALTETIXAuthorizationType = "CALTETIX_Authorization_Type";
		public const string FdSaveToConfigFile = "Save_To_Config_File";
	}
	#endregion // SchemaDef

	#region SchemaName

	/// <summary>
	/// Each method returns the bare or table-qualified name. For example, FnSaveToConfigFile(true)
	/// gives "CALTETIXStationAuthorization.Save_To_Config_File" without quoting.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the same constant every time. These are instance methods, so a caller needs a
		/// SchemaName object to use them.
		/// </summary>
		public string TableOrViewName () { return SchemaDef.TableOrViewName; }

		public string FnGUID (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID : SchemaDef.FdGUID; }

		public string FnCALTETIXStationGUID (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdCALTETIXStationGUID : SchemaDef.FdCALTETIXStationGUID; }

		public string FnCALTETIXUseAuthorization (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdCALTETIXUseAuthorization : SchemaDef.FdCALTETIXUseAuthorization; }

		public string FnCALTETIXAuthorizationAccount (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdCALTETIXAuthorizationAccount : SchemaDef.FdCALTETIXAuthorizationAccount; }

		public string FnCALTETIXAuthorizationPassword (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdCALTETIXAuthorizationPassword : SchemaDef.FdCALTETIXAuthorizationPassword; }

		public string FnCALTETIXRealmOrDomainGUID (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdCALTETIXRealmOrDomainGUID : SchemaDef.FdCALTETIXRealmOrDomainGUID; }

		public string FnCALTETIXAuthorizationAlgorithm (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdCALTETIXAuthorizationAlgorithm : SchemaDef.FdCALTETIXAuthorizationAlgorithm; }

		public string FnCALTETIXAuthorizationType (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdCALTETIXAuthorizationType : SchemaDef.FdCALTETIXAuthorizationType; }

		public string FnSaveToConfigFile (bool includeTableName = false) { return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSaveToConfigFile : SchemaDef.FdSaveToConfigFile; }
	}
	#endregion // SchemaName

	#region DTOBasic

	/// <summary>
	/// Each property carries two Column attributes, one per mapper, naming the same SchemaDef
	/// constant, and FdGUID is the key for both mappers. With NPoco's ExplicitColumns, only
	/// properties marked with a Column attribute are mapped, so a new property needs both tags to
	/// be read and written.
	/// </summary>
	[
	Serializable,
	Unique.Utilities.DTO.Reflection.TableOrView(SchemaDef.TableOrViewName),
	Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName),
	Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID),
	Unique.Lib.NPoco.ExplicitColumns
	]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public System.Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXStationGUID), Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXStationGUID)]
		public System.Guid CALTETIXStationGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXUseAuthorization), Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXUseAuthorization)]
		public bool CALTETIXUseAuthorization { get; set; }

		/// <summary>
		/// Account and password are strings that start as null. IsMatch compares them with string
		/// ==, which is ordinal and case-sensitive, so "Admin" and "admin" differ and null matches
		/// only null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXAuthorizationAccount), Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXAuthorizationAccount)]
		public string CALTETIXAuthorizationAccount { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXAuthorizationPassword), Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXAuthorizationPassword)]
		public string CALTETIXAuthorizationPassword { get; set; }

		/// <summary>
		/// CALTETIXRealmOrDomainGUID is nullable. IsMatch treats two nulls as equal and null against any
		/// value as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXRealmOrDomainGUID), Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXRealmOrDomainGUID)]
		public System.Guid? CALTETIXRealmOrDomainGUID { get; set; }

		/// <summary>
		/// CALTETIXAuthorizationAlgorithm and CALTETIXAuthorizationType are bytes with no range check, so any
		/// value from 0 to 255 is accepted.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXAuthorizationAlgorithm), Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXAuthorizationAlgorithm)]
		public byte CALTETIXAuthorizationAlgorithm { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXAuthorizationType), Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXAuthorizationType)]
		public byte CALTETIXAuthorizationType { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSaveToConfigFile), Unique.Lib.NPoco.Column(SchemaDef.FdSaveToConfigFile)]
		public bool SaveToConfigFile { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy, but every property here is a value type, a
        /// nullable value type or an immutable string. Changing the copy therefore never changes
        /// the original, and right after the call IsMatch(original, copy) returns true.
        /// </summary>
        public DTOBasic Copy ()
		{
			return (DTOBasic) this.MemberwiseClone();
        }
}
	#endregion // DTOBasic

	public class Compare
	{
		#region IsMatch

		/// <summary>
		/// Both arguments must be non-null, since their properties are read without a check. The
		/// checks run in order and the first differing field returns false; for example, two rows
		/// equal except SaveToConfigFile pass the first eight tests and fail at the last. Only
		/// these nine properties are compared, so a new column needs its own line here to affect
		/// the result.
		/// </summary>
		public static bool IsMatch (DTOBasic first, DTOBasic second) { 
			if (first.GUID != second.GUID) return false;
			if (first.CALTETIXStationGUID != second.CALTETIXStationGUID) return false;
			if (first.CALTETIXUseAuthorization != second.CALTETIXUseAuthorization) return false;
			if (first.CALTETIXAuthorizationAccount != second.CALTETIXAuthorizationAccount) return false;
			if (first.CALTETIXAuthorizationPassword != second.CALTETIXAuthorizationPassword) return false;
			if (first.CALTETIXRealmOrDomainGUID != second.CALTETIXRealmOrDomainGUID) return false;
			if (first.CALTETIXAuthorizationAlgorithm != second.CALTETIXAuthorizationAlgorithm) return false;
			if (first.CALTETIXAuthorizationType != second.CALTETIXAuthorizationType) return false;
			if (first.SaveToConfigFile != second.SaveToConfigFile) return false;
			return true;
		}
		#endregion // IsMatch
	}

    /// <summary>
    /// Inherits its query behavior from CommonTableQuery&lt;DTOBasic&gt; and only adds the static
    /// GetHelper.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
    	#region GetHelper

    	public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            // A new InstanceTableQuery is built on each call and nothing is cached, so separate
            // callers never share a helper through this method.
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}        

        #endregion // GetHelper
    }
}
