/*
 * Keeps the ConnectionGroupSequence table name and its nine column names as constants in
 * SchemaDef, and SchemaName returns each one through a method that can prefix the table name.
 * Query.GetHelper passes SchemaName to InstanceTableQuery, so these methods supply that helper's
 * names. Each constant must match the Column attribute strings in this namespace's DTOBasic.
 */
namespace Unique.DTO.Table.ConnectionGroupSequence
{
    /// <summary>
    /// Only Sequence_in_Run differs in spelling from its property, SequenceinRun. SiteGUID,
    /// TerminalGUID and GUID also appear as column names in other tables here, so joins may need
    /// the qualified forms.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>テーブル名.</summary>
        public const string TableOrViewName = "ConnectionGroupSequence";

        /// <summary>フィールド名.</summary>
        public const string FdGUID = "GUID";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionGroupTerminalRunGUID = "ConnectionGroupTerminalRunGUID";

        /// <summary>フィールド名.</summary>
        public const string FdSequenceinRun = "Sequence_in_Run";

        /// <summary>フィールド名.</summary>
        public const string FdSiteGUID = "SiteGUID";

        /// <summary>フィールド名.</summary>
        public const string FdBuildingGUID = "BuildingGUID";

        /// <summary>フィールド名.</summary>
        public const string FdTerminalGUID = "TerminalGUID";

        /// <summary>フィールド名.</summary>
        public const string FdLatitude = "Latitude";

        /// <summary>フィールド名.</summary>
        public const string FdLongitude = "Longitude";

        /// <summary>フィールド名.</summary>
        public const string FdElevation = "Elevation";
    }

    /// <summary>
    /// Holds no state. A field method returns the bare name unless passed true, and then prefixes
    /// "ConnectionGroupSequence.".
    /// </summary>
    public class SchemaName
    {

        /// <summary>テーブル名.</summary>
        public string TableOrViewName()
        {
            // Returns "ConnectionGroupSequence", the prefix that every qualified field name below
            // uses.
            return Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.TableOrViewName;
        }

        /// <summary>フィールド名.</summary>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID(true) returns "ConnectionGroupSequence.GUID".
            string fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.FdGUID;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionGroupTerminalRunGUID(bool includeTableName = false)
        {
            // Returns "ConnectionGroupTerminalRunGUID", the column that Compare.IsMatch checks
            // second.
            string fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.FdConnectionGroupTerminalRunGUID;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnSequenceinRun(bool includeTableName = false)
        {
            // Returns "Sequence_in_Run", with underscores, not the property name SequenceinRun.
            string fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.FdSequenceinRun;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            // FnSiteGUID(true) gives "ConnectionGroupSequence.SiteGUID", which is distinct from
            // "ConnectionGroup.SiteGUID" in a join.
            string fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            // Returns "BuildingGUID", a column that may hold null in the DTO.
            string fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.FdBuildingGUID;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnTerminalGUID(bool includeTableName = false)
        {
            // FnTerminalGUID(true) returns "ConnectionGroupSequence.TerminalGUID".
            string fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.FdTerminalGUID;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnLatitude(bool includeTableName = false)
        {
            // Returns "Latitude". The qualified form is "ConnectionGroupSequence.Latitude".
            string fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.FdLatitude;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnLongitude(bool includeTableName = false)
        {
            // Returns "Longitude", or "ConnectionGroupSequence.Longitude" when includeTableName is
            // true.
            string fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.FdLongitude;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnElevation(bool includeTableName = false)
        {
            // Returns "Elevation", the last of the three nullable coordinate columns.
            string fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.FdElevation;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupSequence.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
    }
}
