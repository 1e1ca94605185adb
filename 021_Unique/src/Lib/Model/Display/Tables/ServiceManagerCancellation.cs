/*
 * Maps a ServiceManagerCancellation row whose only column is its ServiceManagerGUID key. The
 * constructor assigns a new random value, and setting a different value replaces it and reports
 * the column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ServiceManagerCancellation")]
    [PrimaryKey("ServiceManagerGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ServiceManagerCancellation : CairsDBRecord<ServiceManagerCancellation>
    {
        public ServiceManagerCancellation()
        {
            ServiceManagerGUID = Guid.NewGuid();
        }

        private System.Guid _ServiceManagerGUID;
        [Column("ServiceManagerGUID")]
        public System.Guid ServiceManagerGUID
        {
            get { return _ServiceManagerGUID; }
            set { _ServiceManagerGUID = value; MarkColumnModified("ServiceManagerGUID"); }
        }
    }
}
