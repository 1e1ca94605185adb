/*
 * Maps the HardwareType table, which is keyed by GUID and has one Hardware_Type text column.
 * Column names are kept once as SchemaDef constants for the attributes and again as SchemaName
 * methods for run-time use. Compare and Query work on the DTOBasic row type.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.HardwareType
{
    public class SchemaDef
    {
        public const string TableOrViewName = "HardwareType";
        public const string FdGUID = "GUID";
        public const string FdHardwareType = "Hardware_Type";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "HardwareType"; }
        public string FnGUID(bool includeTableName=false) {
            String res = "GUID";
            if (includeTableName){
                res = "HardwareType." + res;
            }
            return res;
        }
        /// <summary>
        /// Returns "Hardware_Type", or "HardwareType.Hardware_Type" when includeTableName is true.
        /// </summary>
        public string FnHardwareType(bool includeTableName=false) {
            String res = "Hardware_Type";
            if (includeTableName){
                res = "HardwareType." + res;
            }
            return res;
        }
    }

    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region FdGUID
        [PrimaryKey()]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        #endregion

        #region FdHardwareType
        [Column(SchemaDef.FdHardwareType)]
        [NPoco.Column(SchemaDef.FdHardwareType)]
        public string HardwareType { get; set; }
        #endregion


        /// <summary>
        /// MemberwiseClone copies the GUID value and the string reference. Strings are immutable,
        /// so the copy can be changed without touching the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Stops at the first mismatch. String != compares values ordinally and case-sensitively,
        /// so two null names count as equal. Neither argument may be null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
            {
                return false;
            }
            else if (first.HardwareType != second.HardwareType)
            {
                return false;
            }
            else
            {
                return true;
            }
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a fresh helper on every call, typed by DTOBasic and this namespace's SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
