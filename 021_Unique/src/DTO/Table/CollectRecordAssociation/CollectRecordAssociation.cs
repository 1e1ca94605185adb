/*
 * Maps the CollectRecordAssociation table, which pairs a CollectRecordGUID with a SystemRecordGUID
 * under its own GUID key. SchemaDef names the table and columns, and SchemaName returns each name,
 * optionally prefixed with the table name. DTOBasic carries a row, and Compare tests two rows for
 * identical values. Query supplies a typed helper built from DTOBasic and SchemaName.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.CollectRecordAssociation
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CollectRecordAssociation";
        public const string FdGUID = "GUID";
        public const string FdCollectRecordGUID = "CollectRecordGUID";
        public const string FdSystemRecordGUID = "SystemRecordGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            string inner = SchemaDef.FdGUID;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        /// <summary>
        /// FnCollectRecordGUID(true) returns "CollectRecordAssociation.CollectRecordGUID"; the
        /// default false returns only "CollectRecordGUID".
        /// </summary>
        public string FnCollectRecordGUID(bool includeTableName = false)
        {
            string inner = SchemaDef.FdCollectRecordGUID;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnSystemRecordGUID(bool includeTableName = false)
        {
            string inner = SchemaDef.FdSystemRecordGUID;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }
    }

    /// <summary>
    /// The class attributes name the table and key for both mapping systems from the same SchemaDef
    /// constants. ExplicitColumns limits NPoco to the properties marked with NPoco.Column.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        [Column(SchemaDef.FdCollectRecordGUID)]
        [NPoco.Column(SchemaDef.FdCollectRecordGUID)]
        public Guid CollectRecordGUID { get; set; }
        [Column(SchemaDef.FdSystemRecordGUID)]
        [NPoco.Column(SchemaDef.FdSystemRecordGUID)]
        public Guid SystemRecordGUID { get; set; }
        
        
        /// <summary>
        /// Shallow copy; with only Guid properties, edits to the copy never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }







    public class Compare
    {
        /// <summary>
        /// True only if GUID, CollectRecordGUID and SystemRecordGUID all match; the first mismatch
        /// returns false. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.CollectRecordGUID != second.CollectRecordGUID)
                return false;
            if (first.SystemRecordGUID != second.SystemRecordGUID)
                return false;
            
            return true;
        }
    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Builds a new helper object on each call.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }






}
