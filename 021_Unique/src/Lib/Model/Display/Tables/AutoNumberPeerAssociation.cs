/*
 * Maps one row of the AutoNumberPeerAssociation table, keyed by From_Component and To_Component
 * together, and each setter reports its column to the base record through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AutoNumberPeerAssociation")]
    [PrimaryKey("From_Component,To_Component", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AutoNumberPeerAssociation : CairsDBRecord<AutoNumberPeerAssociation>
    {
        private int _From_Component;
        [Column("From_Component")]
        public int From_Component
        {
            get { return _From_Component; }
            set { _From_Component = value; MarkColumnModified("From_Component"); }
        }

        private int _To_Component;
        [Column("To_Component")]
        public int To_Component
        {
            get { return _To_Component; }
            set { _To_Component = value; MarkColumnModified("To_Component"); }
        }
    }
}
