/*
 * Maps rows of MissingUnbilledAuthorizationCodes, each an authorization code with an optional site
 * GUID and a nullable total count. The class declares no primary key and no constructor, and each
 * setter marks its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("MissingUnbilledAuthorizationCodes")]
    [ExplicitColumns]
    [DisplayModel]
    public class MissingUnbilledAuthorizationCode : CairsDBRecord<MissingUnbilledAuthorizationCode>
    {
        /// <summary>
        /// Total_Count is nullable, so a row with no count yields null rather than zero.
        /// </summary>
        private int? _Total_Count;
        [Column("Total_Count")]
        public int? Total_Count
        {
            get { return _Total_Count; }
            set { _Total_Count = value; MarkColumnModified("Total_Count"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Authorization_Code;
        [Column("Authorization_Code")]
        public string Authorization_Code
        {
            get { return _Authorization_Code; }
            set { _Authorization_Code = value; MarkColumnModified("Authorization_Code"); }
        }
    }
}
