/*
 * Maps a row of CiscoRoutePartitionStandardButtonAssociation: its own GUID key plus two
 * non-nullable Guid columns, one for a StandardButtonGuid and one for a CiscoRoutePartitionGuid.
 * Each setter stores its value and then names its column to MarkColumnModified. The constructor
 * gives every new object a fresh key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoRoutePartitionStandardButtonAssociation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoRoutePartitionStandardButtonAssociation : CairsDBRecord<CiscoRoutePartitionStandardButtonAssociation>
    {
        public CiscoRoutePartitionStandardButtonAssociation()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// These column names use the casing "Guid" rather than "GUID", and the string passed to
        /// MarkColumnModified repeats the Column attribute exactly. A rename must change both
        /// strings together.
        /// </summary>
        private System.Guid _StandardButtonGuid;
        [Column("StandardButtonGuid")]
        public System.Guid StandardButtonGuid
        {
            get { return _StandardButtonGuid; }
            set { _StandardButtonGuid = value; MarkColumnModified("StandardButtonGuid"); }
        }

        /// <summary>
        /// Being non-nullable, neither link can hold null in this object; until it is assigned,
        /// each one holds the Guid type's default.
        /// </summary>
        private System.Guid _CiscoRoutePartitionGuid;
        [Column("CiscoRoutePartitionGuid")]
        public System.Guid CiscoRoutePartitionGuid
        {
            get { return _CiscoRoutePartitionGuid; }
            set { _CiscoRoutePartitionGuid = value; MarkColumnModified("CiscoRoutePartitionGuid"); }
        }
    }
}
