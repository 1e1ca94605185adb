/*
 * Maps BillingAccountCategory rows, which are keyed by the Category string rather than by GUID,
 * with AutoIncrement off.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountCategory")]
    [PrimaryKey("Category", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountCategory : CairsDBRecord<BillingAccountCategory>
    {
        /// <summary>
        /// No constructor sets GUID here, unlike the association types, so it keeps only whatever
        /// value is assigned or loaded.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Category;
        [Column("Category")]
        public string Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }
    }
}
