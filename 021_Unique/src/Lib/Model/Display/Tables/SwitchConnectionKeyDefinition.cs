/*
 * Maps one row of the "Switch Connection Key" table. Its primary key is the string Connection_Key,
 * not GUID, so callers must set Connection_Key before any key-based operation. Each setter stores
 * the value and then passes the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Switch Connection Key")]
    [PrimaryKey("Connection_Key", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchConnectionKeyDefinition : CairsDBRecord<SwitchConnectionKeyDefinition>
    {
        /// <summary>
        /// No constructor assigns GUID here, unlike the records that generate their key GUID, so it
        /// keeps its default until something sets it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Connection_Key;
        [Column("Connection_Key")]
        public string Connection_Key
        {
            get { return _Connection_Key; }
            set { _Connection_Key = value; MarkColumnModified("Connection_Key"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }
    }
}
