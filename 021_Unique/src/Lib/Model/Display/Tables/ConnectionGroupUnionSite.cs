/*
 * Carries one row of ConnectionGroupUnionSite: a GUID, a Connection_Name and a SiteGUID, each set
 * through a setter that reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey is declared here and GUID is not generated, so it holds whatever value is
    /// loaded or assigned.
    /// </summary>
    [Serializable]
    [TableName("ConnectionGroupUnionSite")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionGroupUnionSite : CairsDBRecord<ConnectionGroupUnionSite>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Connection_Name;
        [Column("Connection_Name")]
        public string Connection_Name
        {
            get { return _Connection_Name; }
            set { _Connection_Name = value; MarkColumnModified("Connection_Name"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }
    }
}
