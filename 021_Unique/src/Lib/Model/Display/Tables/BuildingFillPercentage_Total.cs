/*
 * Holds one row of BuildingFillPercentage_Total: the connection key, optional building and
 * terminal keys, and the nullable Combined_Total. Unlike BuildingFillPercentage_Group it has no
 * Status column. Its setters follow the same pattern of storing the value and then calling
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BuildingFillPercentage_Total")]
    [ExplicitColumns]
    [DisplayModel]
    public class BuildingFillPercentage_Total : CairsDBRecord<BuildingFillPercentage_Total>
    {
        private System.Guid _ConnectionGUID;
        [Column("ConnectionGUID")]
        public System.Guid ConnectionGUID
        {
            get { return _ConnectionGUID; }
            set { _ConnectionGUID = value; MarkColumnModified("ConnectionGUID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid? _TerminalGUID;
        [Column("TerminalGUID")]
        public System.Guid? TerminalGUID
        {
            get { return _TerminalGUID; }
            set { _TerminalGUID = value; MarkColumnModified("TerminalGUID"); }
        }

        /// <summary>
        /// Nullable, so a missing total is null rather than 0.
        /// </summary>
        private int? _Combined_Total;
        [Column("Combined_Total")]
        public int? Combined_Total
        {
            get { return _Combined_Total; }
            set { _Combined_Total = value; MarkColumnModified("Combined_Total"); }
        }
    }
}
