/*
 * Describes how a raw field value is turned into display text, either through a fixed key/value
 * LookupList or through a query against another table. Instances are stored as JSON in
 * SystemMetadataMain. GetTranslationType picks the mode from which properties are set, and
 * LoadSingleValue uses that mode to fill MetaChangeCustomValue.Display for one raw value.
 * GetDropDownFields loads a translation by metadata key and turns its LookupList into
 * StringDropdownItem pairs. The nested LookupResult receives the single row read by the reference
 * lookup.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CoreBase.Root.DAOCore;
using Unique.DTO.Table.EasySearchPreference;
using Unique.Lib.Model.Display;
using Unique.Meta.Cache;
using Unique.Meta.Def;
using Unique.Meta.Util;
using Newtonsoft.Json;
using Unique.Lib.NPoco;
using System.Data.Common;
using Unique.CoreBase.DTO;
using Unique.CoreBase.DTO.Transfer;
using Unique.Utilities.DTO.Reflection;

namespace Unique.Meta.DBSchema
{
    [Serializable]
    public class FieldTranslation : BaseMetaData
    {
        public List<KeyValuePair<string, string>> LookupList { get; set; }

        public FieldTranslation() : base(1, SystemMetadataCategory.FieldTranslation)
        {
            // Lists start empty so that GetTranslationType and LoadSingleValue can call Any and
            // Count on a fresh instance.
            LookupList = new List<KeyValuePair<string, string>>();
            PrimaryDisplayFieldList = new List<string>();
            DropdownDisplayFieldList = new List<string>();
        }

        public const string NONE = "NONE";
        public const string DISPLAY = "DISPLAY";
        public const string DROPDOWNKEY = "dropdownKey";
        public const string VALUE = "value";

        public static List<StringDropdownItem> GetDropDownFields(string translationKey)
        {
            FieldTranslation trans = FetchTranslation(translationKey);

            // Only LookupList is read here, so a translation in reference-field mode yields an
            // empty list.
            if (trans.LookupList.Count > 0)
                return ConvertLookupList(trans.LookupList);
            else
                return new List<StringDropdownItem>();
        }

        /// <summary>
        /// Converts dropdown items into string dropdown items.
        /// </summary>
        private List<StringDropdownItem> ConvertDropDownItem(List<DropdownItem> dropdownItem)
        {
            List<StringDropdownItem> list = new List<StringDropdownItem>();

            foreach (DropdownItem ddi in dropdownItem)
            {
                list.Add(new StringDropdownItem(ddi.dropdownKey.ToString(), ddi.value));
            }

            return list;
        }

        /// <summary>
        /// Keeps list order and duplicates; each pair's Key becomes dropdownKey and its Value
        /// becomes value.
        /// </summary>
        private static List<StringDropdownItem> ConvertLookupList(List<KeyValuePair<string, string>> lookupList)
        {
            List<StringDropdownItem> list = new List<StringDropdownItem>();

            foreach (KeyValuePair<string, string> kvp in lookupList)
            {
                list.Add(new StringDropdownItem(kvp.Key, kvp.Value));
            }

            return list;
        }

        private static FieldTranslation FetchTranslation(string translationKey)
        {
            Sql sql = Sql.Builder;
            CairsSqlServerDB db = new CairsSqlServerDB();

            // Reads the JSONStandard column of the SystemMetadataMain row whose MetadataKey equals
            // translationKey, over a connection created just for this call.
            sql.Append("select JSONStandard");
            sql.Append("from SystemMetadataMain");
            sql.Append("where MetadataKey=@0", translationKey);

            var json = db.Single<string>(sql);

            // The stored JSON is the serialized FieldTranslation itself, so its property names
            // must match this class for the values to load.
            return JsonConvert.DeserializeObject<FieldTranslation>(json);
        }

        private List<string> RemoveGuidFields(List<string> list)
        {
            for (int i = list.Count - 1; i >= 0; i--)
            {
                if (list[i].Contains("GUID"))
                    list.Remove(list[i]);
            }

            return list;
        }

        public void Add(string key, string value)
        {
            // Appends without checking for duplicates; LoadSingleValue_Enum uses the first pair
            // whose key matches.
            LookupList.Add(new KeyValuePair<string, string>(key, value));
        }

        public static FieldTranslation DeserializeJSON(string jsonData)
        {
            return Builder.DeserializeObject<FieldTranslation>(jsonData);
        }

        public enum TranslationType
        {
            Unknown,
            EnumType,
            ReferenceField
        }

        public string CustomTranslatedFieldName { get; set; } // The field being translated. This need not be a real database column.

        public string SchemaKey { get; set; } // The table that the lookup is run against.

        public string ReferenceFieldKey { get; set; } // The key field in the lookup table that the raw value is matched against.

        public List<string> PrimaryDisplayFieldList { get; set; } // The field or fields in the lookup table that make up the display value, joined by a space.

        public List<string> DropdownDisplayFieldList { get; set; } // The fields in the lookup table to display in a dropdown list of options.

        // Determines whether the value is translated from the lookup list or by a reference to another table.
        public TranslationType GetTranslationType()
        {
            // A non-empty LookupList decides the mode on its own, even when the reference-table
            // properties are also set.
            if (LookupList.Any())
                return TranslationType.EnumType;

            if (string.IsNullOrEmpty(SchemaKey))
                return TranslationType.Unknown;

            if (string.IsNullOrEmpty(ReferenceFieldKey))
                return TranslationType.Unknown;

            // A null PrimaryDisplayFieldList counts as empty here and gives Unknown.
            if (!(PrimaryDisplayFieldList?.Any() ?? false))
                return TranslationType.Unknown;

            return TranslationType.ReferenceField;
        }

        /// <summary>
        /// Returns false and leaves Display as it was for a null or empty raw value, for the
        /// Unknown mode, and when no match is found; it returns true only when display text was
        /// set.
        /// </summary>
        public bool LoadSingleValue(MetaChangeCustomValue changeItem)
        {
            // Nothing to do
            if (string.IsNullOrEmpty(changeItem.Raw?.ToString()))
                return false;
        
            var translationType = GetTranslationType();
        
            if (translationType == TranslationType.EnumType)
            {
                return LoadSingleValue_Enum(changeItem);
            }
            else if (translationType == TranslationType.ReferenceField)
            {
                return LoadSingleValue_DbReference(changeItem);
            }
        
            return false;
        }
        
        /// <summary>
        /// Helper class for the return of the lookup query.
        /// </summary>
        class LookupResult : IDTOBase
        {
            /// <summary>
            /// These Column names equal the aliases DropdownKey and DisplayValue that
            /// RunLookupQuery writes into its SELECT, which is how the reader row maps onto this
            /// class.
            /// </summary>
            [Unique.Utilities.DTO.Reflection.Column(FdDropdownKey)]
            public object DropdownKey { get; set; } // object instead of Guid to avoid conversion errors when the key is not a GUID
        
            public const string FdDropdownKey = "DropdownKey";
        
            [Unique.Utilities.DTO.Reflection.Column(FdDisplayValue)]
            public string DisplayValue { get; set; }
        
            public const string FdDisplayValue = "DisplayValue";
        }
        
        private bool LoadSingleValue_DbReference(MetaChangeCustomValue changeItem)
        {
            LookupResult result = RunLookupQuery(changeItem);
            // If no row matches, Display stays unchanged and the method returns false.
            if (result != null)
            {
                changeItem.Display = result.DisplayValue;
                return true;
            }
        
            return false;
        }
        
        private bool LoadSingleValue_Enum(MetaChangeCustomValue changeItem)
        {
            // Uses exact string equality against the raw value's ToString, so a raw int 2 matches
            // key "2". A miss yields the default pair, whose Key is null, which is how the next
            // line tells a miss from a hit.
            var found = LookupList.FirstOrDefault(l => l.Key == changeItem.Raw?.ToString());
            if (found.Key != null)
            {
                changeItem.Display = found.Value;
                return true;
            }
        
            return false;
        }
        
        private LookupResult RunLookupQuery(MetaChangeCustomValue changeItem)
        {
            IDAOManager executionDB = DAOFactory.CreateGeneralDAOManager(null);
            
            ICommandBuilder sqlBuilder = executionDB.CreateCommandBuilder();
            // With ReferenceFieldKey "ID", PrimaryDisplayFieldList ["First","Last"] and SchemaKey
            // "Person", the text becomes "SELECT TOP (1) ID AS DropdownKey, First + ' ' + Last AS
            // DisplayValue FROM Person". AddNoLock and the WHERE clause are added after that.
            sqlBuilder.Append($"SELECT TOP (1) {ReferenceFieldKey} AS DropdownKey, ");

            // Display columns are joined in SQL with a space between them. Through LoadSingleValue
            // this path is reached only when GetTranslationType found at least one display field.
            for (int i=0; i<PrimaryDisplayFieldList.Count; i++)
            {
                if (i > 0)
                    sqlBuilder.Append(" + ' ' + ");

                var disp = PrimaryDisplayFieldList[i];
                
                sqlBuilder.Append($"{disp}");
            }
            sqlBuilder.Append(" AS DisplayValue");
        
            sqlBuilder.Append($" FROM {SchemaKey}");
        
            sqlBuilder.AddNoLock();
            sqlBuilder.AddWhereClause();
            // The raw value is passed as a parameter whose database type is derived from its CLR
            // type, so an int raw value and a string raw value bind differently.
            sqlBuilder.AddSQLExpression(ReferenceFieldKey, "=", changeItem.Raw, Unique.Utilities.Search.DBTypeConverter.ConvertToDbType(changeItem.Raw.GetType()));
        
            using (DbCommand command = sqlBuilder.BuildDbCommand(true))
            {
                using (DbDataReader reader = executionDB.ExecutionManager.ExecuteReader(command))
                {
                    // Only the first row is read, since TOP (1) already limits the result. When no
                    // row comes back the method returns null.
                    if (reader.Read())
                    {
                        var t = new TransferFromReader<LookupResult>(reader);
                        return t.LoadCurrent();
                    }
                }
            }
        
            return null;
        }
      
    }
}
