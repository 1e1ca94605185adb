/*
 * Maps an Interface911_DialPlans row that pairs an Interface911GUID value with a
 * NumberPlanMainGUID value under its own GUID key, which the constructor creates. Setters report
 * each column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Interface911_DialPlans")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Template911_DialPlan : CairsDBRecord<Template911_DialPlan>
    {
        public Template911_DialPlan()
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
        /// Both link columns are non-nullable Guids, reading Guid.Empty until assigned.
        /// </summary>
        private System.Guid _Interface911GUID;
        [Column("Interface911GUID")]
        public System.Guid Interface911GUID
        {
            get { return _Interface911GUID; }
            set { _Interface911GUID = value; MarkColumnModified("Interface911GUID"); }
        }

        private System.Guid _NumberPlanMainGUID;
        [Column("NumberPlanMainGUID")]
        public System.Guid NumberPlanMainGUID
        {
            get { return _NumberPlanMainGUID; }
            set { _NumberPlanMainGUID = value; MarkColumnModified("NumberPlanMainGUID"); }
        }
    }
}
