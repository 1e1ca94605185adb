/*
 * Maps the CollectRawRecord table, one row per stored record. Each row has a GUID key, a
 * CollectBlockGUID, a Collect_Date timestamp, a long Record_Sequence_Number and the text held in
 * Collected_Data. SchemaDef holds the names, and SchemaName returns them bare or table-qualified.
 * DTOBasic mirrors a row through paired project and NPoco column attributes. Compare decides
 * whether two rows hold identical values, and Query binds DTOBasic and SchemaName to the generic
 * query helper.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.CollectRawRecord
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CollectRawRecord";
        public const string FdGUID = "GUID";
        public const string FdCollectBlockGUID = "CollectBlockGUID";
        public const string FdCollectDate = "Collect_Date";
        public const string FdRecordSequenceNumber = "Record_Sequence_Number";
        public const string FdCollectedData = "Collected_Data";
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

        public string FnCollectBlockGUID(bool includeTableName = false)
        {
            string inner = SchemaDef.FdCollectBlockGUID;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnCollectDate(bool includeTableName = false)
        {
            string inner = SchemaDef.FdCollectDate;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        /// <summary>
        /// FnRecordSequenceNumber() gives "Record_Sequence_Number", and
        /// FnRecordSequenceNumber(true) gives "CollectRawRecord.Record_Sequence_Number".
        /// </summary>
        public string FnRecordSequenceNumber(bool includeTableName = false)
        {
            string inner = SchemaDef.FdRecordSequenceNumber;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnCollectedData(bool includeTableName = false)
        {
            string inner = SchemaDef.FdCollectedData;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }
    }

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
        [Column(SchemaDef.FdCollectBlockGUID)]
        [NPoco.Column(SchemaDef.FdCollectBlockGUID)]
        public Guid CollectBlockGUID { get; set; }
        /// <summary>
        /// CollectDate is a non-nullable DateTime, so a row never carries a missing date, and a
        /// newly created DTOBasic holds DateTime.MinValue until set.
        /// </summary>
        [Column(SchemaDef.FdCollectDate)]
        [NPoco.Column(SchemaDef.FdCollectDate)]
        public DateTime CollectDate { get; set; }
        /// <summary>
        /// A 64-bit signed value, so sequence numbers are not bounded by the int range.
        /// </summary>
        [Column(SchemaDef.FdRecordSequenceNumber)]
        [NPoco.Column(SchemaDef.FdRecordSequenceNumber)]
        public long RecordSequenceNumber { get; set; }
        /// <summary>
        /// The only reference-typed column, and it may be null. Copy gives the copy the same string
        /// instance, which does no harm because strings are immutable.
        /// </summary>
        [Column(SchemaDef.FdCollectedData)]
        [NPoco.Column(SchemaDef.FdCollectedData)]
        public string CollectedData { get; set; }
        
        
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }







    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing field. DateTime inequality compares ticks only, so
        /// two dates with equal ticks but a different Kind count as equal. CollectedData uses
        /// string !=, an ordinal, case-sensitive comparison in which two nulls are equal and null
        /// differs from any non-null string. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.CollectBlockGUID != second.CollectBlockGUID)
                return false;
            if (first.CollectDate != second.CollectDate)
                return false;
            if (first.RecordSequenceNumber != second.RecordSequenceNumber)
                return false;
            if (first.CollectedData != second.CollectedData)
                return false;
            
            return true;
        }
    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }






}
