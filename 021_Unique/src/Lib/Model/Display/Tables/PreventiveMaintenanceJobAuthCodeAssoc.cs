/*
 * Maps one PreventiveMaintenanceJobAuthCodeAssoc row, which links a job GUID to an
 * AuthorizationCodeGuid under its own random key. Every setter calls the inherited
 * MarkColumnModified with its column's name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobAuthCodeAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobAuthCodeAssoc : CairsDBRecord<PreventiveMaintenanceJobAuthCodeAssoc>
    {
        public PreventiveMaintenanceJobAuthCodeAssoc()
        {
            // The random key goes through the setter, so the GUID column is flagged before the two
            // links are filled.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _PreventiveMaintenanceJobGUID;
        [Column("PreventiveMaintenanceJobGUID")]
        public System.Guid PreventiveMaintenanceJobGUID
        {
            get { return _PreventiveMaintenanceJobGUID; }
            // Both link columns are non-nullable Guids, and one row carries one job and one
            // authorization code pair.
            set { _PreventiveMaintenanceJobGUID = value; MarkColumnModified("PreventiveMaintenanceJobGUID"); }
        }

        private System.Guid _AuthorizationCodeGuid;
        [Column("AuthorizationCodeGuid")]
        public System.Guid AuthorizationCodeGuid
        {
            get { return _AuthorizationCodeGuid; }
            // The column name AuthorizationCodeGuid ends in "Guid", and the MarkColumnModified
            // string copies it character for character.
            set { _AuthorizationCodeGuid = value; MarkColumnModified("AuthorizationCodeGuid"); }
        }
    }
}
