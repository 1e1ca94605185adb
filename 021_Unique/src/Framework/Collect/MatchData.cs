/*
 * Provides byte-valued dropdown pick lists, table and field selection view-models built from
 * cached schema metadata, and the per-source state carried through a raw-data match run. Each
 * dropdown class builds a static list of EnumDropdownBase on its first PickList call, and its
 * Convert looks an entry up by Value, returning null when none matches.
 * MatchTableSelection.BuildList resolves the schema cache, adds a "(none)" entry and then one
 * entry per table that allows raw collection. Each of those entries builds its field lists from
 * the same cache. SingleSourceProcessData carries the collect source, the current match source,
 * the cancellation token, the logger and a running match count between ProcessRawDataCESProcess,
 * MatchStreamSource and the match process.
 */
using System.Collections.Generic;
using System.Linq;
using Unique.DTO.Table;
using Unique.DTO.Table.CollectDataMapping.VM;
using Unique.DTO.Table.CollectSource;
using Unique.DTO.Table.CollectSourceType;
using Unique.DTO.Table.MatchSource;
using Unique.DTO.Table.ProcessSettingDB;
using DTOCollectSource = Unique.DTO.Table.CollectSource.DTOBasic;

namespace Unique.Framework.Collect
{

    #region Enum Dropdown

    /// <summary>
    /// Identity is the byte Value alone, so equality and hashing ignore Name, which is only display
    /// text.
    /// </summary>
    [System.Serializable]
    public class EnumDropdownBase
    {
        public byte Value { get; set; }
        public string Name { get; set; }

        public override string ToString()
        {
            return Name;
        }

        /// <summary>
        /// Linear scan that returns the first item with an equal Value, or null when none matches;
        /// for example ExistingRecordActionDropdown.Convert(4) returns null because that list only
        /// holds 0 to 3.
        /// </summary>
        public static EnumDropdownBase Convert(byte value, List<EnumDropdownBase> p_pickList)
        {
            foreach (var item in p_pickList)
            {
                if (item.Value == value)
                {
                    return item;
                }
            }

            return null;
        }


        /// <summary>
        /// The null-conditional compares byte? values, so two null references are equal and a null
        /// reference never equals an instance, even one whose Value is 0.
        /// </summary>
        public static bool operator ==(EnumDropdownBase left, EnumDropdownBase right)
        {
            return left?.Value == right?.Value;

        }
        public static bool operator !=(EnumDropdownBase left, EnumDropdownBase right)
        {
            return left?.Value != right?.Value;

        }
        /// <summary>
        /// A non-EnumDropdownBase or null argument makes right null, and a byte compared to a null
        /// byte? is false.
        /// </summary>
        public override bool Equals(object obj)
        {
            EnumDropdownBase right = obj as EnumDropdownBase;
            return Value == right?.Value;
        }

        /// <summary>
        /// Hashing on Value alone agrees with Equals, so equal entries land in the same hash
        /// bucket.
        /// </summary>
        public override int GetHashCode()
        {
            return Value.GetHashCode();
        }
    }

    public abstract class SourceDataFormatDropdown
    {
        /// <summary>
        /// Built on the first PickList call and shared by every later caller for the life of the
        /// process.
        /// </summary>
        private static List<EnumDropdownBase> m_pickList = null;
        public static List<EnumDropdownBase> PickList()
        {
            if (m_pickList == null)
            {
                m_pickList = new List<EnumDropdownBase>
                {
                    new EnumDropdownBase { Value = 0, Name = "Fixed Position" }
                };
            }
            return m_pickList;
        }

        public static EnumDropdownBase Convert(byte value)
        {
            return EnumDropdownBase.Convert(value, PickList());
        }

    }

    /// <summary>
    /// The pick list holds the same instances the Text, CharacterCode and Hex properties return,
    /// ordered by Value (0, 1, 2) rather than by the order the properties are declared.
    /// </summary>
    public abstract class TranslationTypeDropdown
    {
        private static List<EnumDropdownBase> m_pickList = null;

        public static List<EnumDropdownBase> PickList()
        {
            if (m_pickList == null)
            {
                m_pickList = new List<EnumDropdownBase>
                {
                    Text
                , CharacterCode
                , Hex
                };
            }
            return m_pickList;
        }

        /// <summary>
        /// Each option is created on first access and then reused, so reference comparisons and
        /// value comparisons agree for these three.
        /// </summary>
        private static EnumDropdownBase m_Text = null;
        public static EnumDropdownBase Text
        {
            get
            {
                if (m_Text == null)
                {
                    m_Text = new EnumDropdownBase { Value = 0, Name = "Text" };
                }
                return m_Text;
            }
        }

        private static EnumDropdownBase m_Hex = null;
        public static EnumDropdownBase Hex
        {
            get
            {
                if (m_Hex == null)
                {
                    m_Hex = new EnumDropdownBase { Value = 2, Name = "Hex" };
                }
                return m_Hex;
            }
        }

        private static EnumDropdownBase m_CharacterCode = null;
        public static EnumDropdownBase CharacterCode
        {
            get
            {
                if (m_CharacterCode == null)
                {
                    m_CharacterCode = new EnumDropdownBase { Value = 1, Name = "Character Code" };
                }
                return m_CharacterCode;
            }
        }

        public static EnumDropdownBase Convert(byte value)
        {
            return EnumDropdownBase.Convert(value, PickList());
        }

    }

    public abstract class ExistingRecordActionDropdown
    {
        private static List<EnumDropdownBase> m_pickList = null;
        public static List<EnumDropdownBase> PickList()
        {
            if (m_pickList == null)
            {
                m_pickList = new List<EnumDropdownBase>
                {
                    new EnumDropdownBase { Value = 0, Name = "Default" }
                    , new EnumDropdownBase { Value = 1, Name = "Log Error" }
                    , new EnumDropdownBase { Value = 2, Name = "Overwrite" }
                    , new EnumDropdownBase { Value = 3, Name = "Ignore" }
                };
            }
            return m_pickList;
        }

        public static EnumDropdownBase Convert(byte value)
        {
            return EnumDropdownBase.Convert(value, PickList());
        }

    }

    public abstract class ProcessedRecordTypeDropdown
    {
        private static List<EnumDropdownBase> m_pickList = null;
        public static List<EnumDropdownBase> PickList()
        {
            if (m_pickList == null)
            {
                m_pickList = new List<EnumDropdownBase>
                {
                    new EnumDropdownBase { Value = 0, Name = "Standard" }
                    , new EnumDropdownBase { Value = 1, Name = "Disjointed Partial Record" }
                };
            }
            return m_pickList;
        }

        public static EnumDropdownBase Convert(byte value)
        {
            return EnumDropdownBase.Convert(value, PickList());
        }

    }

    public abstract class FieldLinkTypeDropdown
    {
        private static List<EnumDropdownBase> m_pickList = null;
        public static List<EnumDropdownBase> PickList()
        {
            if (m_pickList == null)
            {
                m_pickList = new List<EnumDropdownBase>
                {
                    new EnumDropdownBase { Value = 0, Name = "Field Must Match" }
                    , new EnumDropdownBase { Value = 1, Name = "Fill Child from Parent" }
                };
            }
            return m_pickList;
        }

        public static EnumDropdownBase Convert(byte value)
        {
            return EnumDropdownBase.Convert(value, PickList());
        }

    }
    #endregion

    /// <summary>
    /// VM for Child Dropdown Table
    /// </summary>
    [System.Serializable]
    public class MatchTableSelection
    {
        /// <summary>
        /// Cached result of the first BuildList call; later calls return this same list even if the
        /// schema cache changes afterwards.
        /// </summary>
        private static List<MatchTableSelection> m_lstTable = null;
        /// <summary>
        /// Translates table name into a proper MatchTableSelection instance.
        /// </summary>
        /// <param name="tableName">source table name</param>
        /// <returns>object that best matches</returns>
        public static MatchTableSelection Translate(string tableName)
        {
            // Null or empty names return null before the schema is touched, so the "(none)" entry,
            // whose TableName is "", is never returned by this overload.
            if (string.IsNullOrEmpty(tableName))
                return null;
            List<MatchTableSelection> lst = BuildList();
            return Translate(tableName, lst);
        }

        /// <summary>
        /// Exact, case-sensitive comparison; the first entry with that TableName wins, and null is
        /// returned when none matches.
        /// </summary>
        public static MatchTableSelection Translate(string tableName, List<MatchTableSelection> lst)
        {
            foreach (MatchTableSelection item in lst)
            {
                if (tableName == item.TableName)
                {
                    return item;
                }
            }

            return null;
        }
        public static List<MatchTableSelection> BuildList()
        {

            if (m_lstTable == null)
            {
                List<MatchTableSelection> list = new List<MatchTableSelection>();
                // The "(none)" entry is added directly rather than through Create, so its
                // FieldPickList and FieldFullPickList stay null.
                list.Add(new MatchTableSelection { TableName = "", DisplayName = "(none)" });
                var dbSchema = ResolveSchemaCache();

                BuildList(list, dbSchema);

                m_lstTable = list;
            }

            return m_lstTable;
        }

        /// <summary>
        /// Prefers the live MetadataCache and falls back to the application's schema data; throws
        /// ApplicationException when neither is available, so every list-building path can fail
        /// this way.
        /// </summary>
        private static System.Collections.Concurrent.ConcurrentDictionary<string, Meta.DBSchema.RootDefinition> ResolveSchemaCache()
        {
            if (Meta.Cache.MetadataCache.Exists())
            {
                return Meta.Cache.MetadataCache.Instance.SchemaCache;
            }
            else if (SystemSetting.Data.ApplicationData.MetaSchemaData != null)
            {
                return SystemSetting.Data.ApplicationData.MetaSchemaData;
            }
            else
            {
                throw new System.ApplicationException("Schema metadata cache not found.");
            }
        }

        /// <summary>
        /// Appends one entry per table flagged AllowRawCollection, in the dictionary's enumeration
        /// order, which ConcurrentDictionary does not guarantee; the final lists are sorted only by
        /// the field lists inside each entry.
        /// </summary>
        public static void BuildList(List<MatchTableSelection> lst, System.Collections.Concurrent.ConcurrentDictionary<string, Meta.DBSchema.RootDefinition> dict)
        {

            foreach (var dictItem in dict)
            {
                if (dictItem.Value.AllowRawCollection)
                {
                    lst.Add(Create(dictItem.Value));
                }
            }



        }

        /// <summary>
        /// Copies the table key and caption, then builds the field lists, which resolves the schema
        /// cache again.
        /// </summary>
        public static MatchTableSelection Create(Meta.DBSchema.RootDefinition tableDef)
        {
            MatchTableSelection result = new MatchTableSelection();
            result.TableName = tableDef.Key;
            result.DisplayName = tableDef.Caption;
            result.BuildFieldPickList();
            return result;
        }

        public string TableName { get; set; }

        public string DisplayName { get; set; }

        /// <summary>
        /// Fields for Ordinal
        /// </summary>
        public List<MatchSelectionField> FieldPickList { get; set; }

        /// <summary>
        /// All non-calculated fields
        /// </summary>
        public List<MatchSelectionField> FieldFullPickList { get; set; }

        /// <summary>
        /// Calculated fields are dropped entirely. Guid fields go only into FieldFullPickList, and
        /// the remaining fields get a 1-based Ordinal counted in schema order. For example, fields
        /// GUID (Guid), Name, Total (calculated), Code give Name=1 and Code=2, while the full list
        /// holds GUID, Name and Code.
        /// </summary>
        internal void BuildFieldPickList()
        {
            var dbSchema = ResolveSchemaCache();
            var list = new List<MatchSelectionField>();
            var list2 = new List<MatchSelectionField>();
            // A table missing from the schema leaves both lists empty rather than null.
            if (dbSchema.TryGetValue(TableName, out var tableDef))
            {

                int nOrdinal = 0;
                foreach (var fieldDef in tableDef.FieldList)
                {
                    if (!string.IsNullOrEmpty(fieldDef.CalculatedFieldFormula))
                    {
                        continue;
                    }

                    var field = new MatchSelectionField();
                    field.DisplayName = fieldDef.Caption;
                    field.TableName = TableName;
                    field.FieldName = fieldDef.Name;
                    // Added to the full list before the Guid check, so the same field object can
                    // appear in both lists.
                    list2.Add(field);
                    if (fieldDef.GetDbType() == System.Data.DbType.Guid)
                    {
                        continue;
                    }

                    nOrdinal++;
                    field.Ordinal = nOrdinal;
                    list.Add(field);
                }
            }


            // Sorting happens after the ordinals are assigned, so Ordinal keeps the schema
            // position and not the position in the sorted list.
            var tempOrdered = list.OrderBy(item => item.DisplayName);
            FieldPickList = tempOrdered.ToList();

            var temp2Ordered = list2.OrderBy(item => item.DisplayName);
            FieldFullPickList = temp2Ordered.ToList();

        }

        public override string ToString()
        {
            return DisplayName;
        }
    }

    /// <summary>
    /// VM for Child Field Dropdown and Parent Field Dropdown
    /// </summary>
    [System.Serializable]
    public class MatchSelectionField
    {
        public string DisplayName { get; set; }

        public string TableName { get; set; }

        public string FieldName { get; set; }

        /// <summary>
        /// Field Index based on original source DR record
        /// </summary>
        public int Ordinal { get; set; }

        public override string ToString()
        {
            return DisplayName;
        }

        /// <summary>
        /// Compares FieldName and then TableName; DisplayName and Ordinal are ignored, and two null
        /// references compare equal.
        /// </summary>
        public static bool operator ==(MatchSelectionField left, MatchSelectionField right)
        {
            if (left?.FieldName != right?.FieldName)
                return false;
            if (left?.TableName != right?.TableName)
                return false;

            return true;
        }

        public static bool operator !=(MatchSelectionField left, MatchSelectionField right)
        {
            return !(left == right);            
        }


        /// <summary>
        /// Delegates to the operator, so equality rules stay in one place.
        /// </summary>
        public override bool Equals(object obj)
        {
            MatchSelectionField right = obj as MatchSelectionField;

            return this == right;
        }

        /// <summary>
        /// Concatenates both names; fields that are equal under the operator produce the same
        /// string and therefore the same hash.
        /// </summary>
        public override int GetHashCode()
        {
            return (TableName + FieldName).GetHashCode();
        }

    }

    /// <summary>
    /// One instance is created per collect source on each pass of
    /// ProcessRawDataCESProcess.RunIdleSources and is shared by that source's task and the reader
    /// it drives.
    /// </summary>
    public class SingleSourceProcessData
    {
        public DTOCollectSource CollectDTO { get; set; }
        public MatchSourceViewModel MatchSource { get; set; }

        /// <summary>
        /// Read by ProcessRawDataCESProcess.WaitForTasks to decide whether another pass over the
        /// sources is needed.
        /// </summary>
        public bool HadWork { get; set; }

        public System.Threading.CancellationToken CancelToken { get; internal set; }

        public CESService.ServiceLogHelper LogHelper { get; internal set; }

        /// <summary>
        /// Seeded from the previous pass's total for the same source, so the count keeps rising
        /// across passes instead of restarting at zero.
        /// </summary>
        public long MatchCount { get; set; }

        /// <summary>
        /// Logs only when the new count is a multiple of 1000: going from 999 to 1000 logs, while
        /// 1001 does not. LogHelper and MatchSource must be set before this is called.
        /// </summary>
        internal void IncrementMatchCount()
        {
            MatchCount++;
            if (MatchCount % 1000 != 0)
                return;
            LogHelper.UpdateMessage($"{MatchSource.MatchSourceName}: {MatchCount} records processed in current process.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard);
        }
    }
}
