/*
 * Supplies the column names of the GlobalSearchConnection table or view in two forms, so query and
 * mapping code need not spell them out. SchemaDef holds the names as compile-time constants, which
 * can be used where C# needs a constant, such as attribute arguments. SchemaName returns the same
 * names from instance methods, and each method can put "GlobalSearchConnection." in front of its
 * name for statements that qualify columns by table. Each class keeps its own copy of every
 * literal, so renaming a column means changing both the constant and the matching method. Neither
 * class holds state, and the methods may be called in any order.
 */
using System;

namespace Unique.DTO.View.GlobalSearchConnection
{
    #region SchemaDef

	/// <summary>
	/// Every member is a const string, so its value is copied into each assembly that reads it at
	/// compile time, and a changed value reaches those assemblies only after they are rebuilt. The
	/// constant names drop the underscores that the values keep:
	/// FdSecondarySearchFieldConnectionMisc1, for example, holds
	/// "SecondarySearchField_Connection_Misc_1".
	/// </summary>
	public class SchemaDef
	{

		/// <summary>
		/// The name of the table or view that this view is based
		/// </summary>
		public const String TableOrViewName = "GlobalSearchConnection";
		
		/// <summary>
		/// The name for the GUID field
		/// </summary>
		public const String FdGUID = "GUID";
		
		/// <summary>
		/// The name for the SolrCategory field
		/// </summary>
		public const String FdSolrCategory = "SolrCategory";
		
		/// <summary>
		/// The name for the SiteGUID field
		/// </summary>
		public const String FdSiteGUID = "SiteGUID";
		
		/// <summary>
		/// The name for the ConnectionTypeGUID field
		/// </summary>
		public const String FdConnectionTypeGUID = "ConnectionTypeGUID";
		
		/// <summary>
		/// The name for the PrimarySearchField_Connection_Name field
		/// </summary>
		public const String FdPrimarySearchFieldConnectionName = "PrimarySearchField_Connection_Name";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Definition field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionDefinition = "SecondarySearchField_Connection_Definition";
		
		/// <summary>
		/// The name for the SecondarySearchField_Path_Definition field
		/// </summary>
		public const String FdSecondarySearchFieldPathDefinition = "SecondarySearchField_Path_Definition";
		
		/// <summary>
		/// The name for the SecondarySearchField_Bandwidth field
		/// </summary>
		public const String FdSecondarySearchFieldBandwidth = "SecondarySearchField_Bandwidth";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_1 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc1 = "SecondarySearchField_Connection_Misc_1";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_2 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc2 = "SecondarySearchField_Connection_Misc_2";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_3 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc3 = "SecondarySearchField_Connection_Misc_3";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_4 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc4 = "SecondarySearchField_Connection_Misc_4";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_5 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc5 = "SecondarySearchField_Connection_Misc_5";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_6 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc6 = "SecondarySearchField_Connection_Misc_6";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_7 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc7 = "SecondarySearchField_Connection_Misc_7";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_8 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc8 = "SecondarySearchField_Connection_Misc_8";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_9 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc9 = "SecondarySearchField_Connection_Misc_9";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_10 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc10 = "SecondarySearchField_Connection_Misc_10";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_11 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc11 = "SecondarySearchField_Connection_Misc_11";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_12 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc12 = "SecondarySearchField_Connection_Misc_12";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_13 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc13 = "SecondarySearchField_Connection_Misc_13";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_14 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc14 = "SecondarySearchField_Connection_Misc_14";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_15 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc15 = "SecondarySearchField_Connection_Misc_15";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_16 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc16 = "SecondarySearchField_Connection_Misc_16";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_17 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc17 = "SecondarySearchField_Connection_Misc_17";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_18 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc18 = "SecondarySearchField_Connection_Misc_18";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_19 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc19 = "SecondarySearchField_Connection_Misc_19";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Misc_20 field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionMisc20 = "SecondarySearchField_Connection_Misc_20";
		
		/// <summary>
		/// The name for the SecondarySearchField_Site field
		/// </summary>
		public const String FdSecondarySearchFieldSite = "SecondarySearchField_Site";
		
		/// <summary>
		/// The name for the SecondarySearchField_Connection_Type field
		/// </summary>
		public const String FdSecondarySearchFieldConnectionType = "SecondarySearchField_Connection_Type";
	}
    #endregion // SchemaDef

    #region SchemaName

    /// <summary>
    /// Has no fields, so every instance returns the same strings and one instance can be shared
    /// freely. Each Fn method starts from the bare column name and, only when includeTableName is
    /// true, turns it into "GlobalSearchConnection.&lt;column&gt;", joined by a single dot with no
    /// quoting or brackets.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same literal as SchemaDef.TableOrViewName. That text is also the prefix
        /// hardcoded in every Fn method below, so renaming the table means changing this method,
        /// each Fn method and SchemaDef.
        /// </summary>
        public string TableOrViewName()
        {
            return "GlobalSearchConnection";
        }

        /// <summary>
        /// The default of false keeps the bare name for callers that leave the argument out:
        /// FnGUID() returns "GUID", and FnGUID(true) returns "GlobalSearchConnection.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // The unqualified name is also the final result when includeTableName is false.
            string result = "GUID";

            // Only the true case changes the result, and there is no other branch, so the method
            // returns one of exactly two fixed strings.
            if (includeTableName)
            {
                // String interpolation puts the table name before the column with a dot between
                // them, turning "GUID" into "GlobalSearchConnection.GUID".
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SolrCategory", or "GlobalSearchConnection.SolrCategory" when qualified; the
        /// same literal as SchemaDef.FdSolrCategory.
        /// </summary>
        public string FnSolrCategory(bool includeTableName = false)
        {
            string result = "SolrCategory";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SiteGUID", or "GlobalSearchConnection.SiteGUID" when qualified; the same
        /// literal as SchemaDef.FdSiteGUID.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string result = "SiteGUID";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "ConnectionTypeGUID", or "GlobalSearchConnection.ConnectionTypeGUID" when
        /// qualified; pairs with SchemaDef.FdConnectionTypeGUID.
        /// </summary>
        public string FnConnectionTypeGUID(bool includeTableName = false)
        {
            string result = "ConnectionTypeGUID";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// The method name drops the underscores that the returned
        /// "PrimarySearchField_Connection_Name" keeps. Qualified, it becomes
        /// "GlobalSearchConnection.PrimarySearchField_Connection_Name".
        /// </summary>
        public string FnPrimarySearchFieldConnectionName(bool includeTableName = false)
        {
            string result = "PrimarySearchField_Connection_Name";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Definition" with its underscores intact, and
        /// adds the table prefix only when includeTableName is true.
        /// </summary>
        public string FnSecondarySearchFieldConnectionDefinition(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Definition";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// The returned column reads "Path" where its neighbour reads "Connection":
        /// "SecondarySearchField_Path_Definition". The qualified form adds
        /// "GlobalSearchConnection." in front.
        /// </summary>
        public string FnSecondarySearchFieldPathDefinition(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Path_Definition";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Bandwidth", bare or table-qualified; matches
        /// SchemaDef.FdSecondarySearchFieldBandwidth.
        /// </summary>
        public string FnSecondarySearchFieldBandwidth(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Bandwidth";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// This is the first of twenty numbered methods, Misc1 to Misc20, that differ only in the
        /// trailing number. FnSecondarySearchFieldConnectionMisc1(true) gives
        /// "GlobalSearchConnection.SecondarySearchField_Connection_Misc_1".
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc1(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_1";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// The number in the method name is the number at the end of the column:
        /// "SecondarySearchField_Connection_Misc_2".
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc2(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_2";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_3", or the same name after
        /// "GlobalSearchConnection." when qualified.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc3(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_3";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_4"; the literal matches
        /// SchemaDef.FdSecondarySearchFieldConnectionMisc4.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc4(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_4";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_5", with the table prefix only on request.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc5(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_5";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_6"; its body is otherwise identical to the
        /// other Misc methods.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc6(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_6";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_7", or
        /// "GlobalSearchConnection.SecondarySearchField_Connection_Misc_7".
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc7(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_7";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_8"; pairs with
        /// SchemaDef.FdSecondarySearchFieldConnectionMisc8.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc8(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_8";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_9", the last of the single-digit columns.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc9(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_9";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Two-digit numbers are kept as written, with no zero padding: the result is
        /// "SecondarySearchField_Connection_Misc_10", not "..._Misc_1" followed by anything.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc10(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_10";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_11", bare or qualified.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc11(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_11";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_12"; matches
        /// SchemaDef.FdSecondarySearchFieldConnectionMisc12.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc12(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_12";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_13", with the prefix added only when
        /// includeTableName is true.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc13(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_13";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_14".
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc14(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_14";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_15", or
        /// "GlobalSearchConnection.SecondarySearchField_Connection_Misc_15".
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc15(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_15";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_16"; pairs with
        /// SchemaDef.FdSecondarySearchFieldConnectionMisc16.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc16(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_16";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_17", bare or qualified.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc17(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_17";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_18".
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc18(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_18";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Misc_19", with the table prefix only on
        /// request.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc19(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_19";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// This is the highest numbered method: "SecondarySearchField_Connection_Misc_20", matching
        /// SchemaDef.FdSecondarySearchFieldConnectionMisc20.
        /// </summary>
        public string FnSecondarySearchFieldConnectionMisc20(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Misc_20";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Site", which names a different column from the "SiteGUID"
        /// column that FnSiteGUID returns.
        /// </summary>
        public string FnSecondarySearchFieldSite(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Site";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Connection_Type", a separate column from
        /// "ConnectionTypeGUID". Qualified, it becomes
        /// "GlobalSearchConnection.SecondarySearchField_Connection_Type".
        /// </summary>
        public string FnSecondarySearchFieldConnectionType(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Connection_Type";

            if (includeTableName)
            {
                result = $"GlobalSearchConnection.{result}";
            }
            return result;
        }
    }

    #endregion // SchemaName
}
