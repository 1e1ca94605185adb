/*
 * Maps one row of the CiscoGatewayUnitData table to an object whose properties each wrap a private
 * field. Every setter stores the value and then passes that property's column name to
 * MarkColumnModified, inherited from CairsDBRecord, so the base class is told of each assignment
 * even when the new value equals the old one. The key column GUID is not auto-incremented, so the
 * constructor fills it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoGatewayUnitData")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoGatewayUnitDatum : CairsDBRecord<CiscoGatewayUnitDatum>
    {
        public CiscoGatewayUnitDatum()
        {
            // Because GUID is set through its setter, a freshly built record has GUID marked
            // before any other property is touched.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The string passed here must match the Column attribute above. A rename that changes
            // only one of them makes the two disagree.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _CiscoGatewayGuid;
        [Column("CiscoGatewayGuid")]
        public System.Guid CiscoGatewayGuid
        {
            get { return _CiscoGatewayGuid; }
            set { _CiscoGatewayGuid = value; MarkColumnModified("CiscoGatewayGuid"); }
        }

        private byte _UnitIndex;
        [Column("UnitIndex")]
        public byte UnitIndex
        {
            get { return _UnitIndex; }
            set { _UnitIndex = value; MarkColumnModified("UnitIndex"); }
        }

        private string _Unit_Product_Name;
        [Column("Unit_Product_Name")]
        public string Unit_Product_Name
        {
            get { return _Unit_Product_Name; }
            set { _Unit_Product_Name = value; MarkColumnModified("Unit_Product_Name"); }
        }

        /// <summary>
        /// Nullable, so null stays distinct from sub-unit index 0. UnitIndex above is a plain byte
        /// and cannot be null.
        /// </summary>
        private byte? _SubUnitIndex;
        [Column("SubUnitIndex")]
        public byte? SubUnitIndex
        {
            get { return _SubUnitIndex; }
            set { _SubUnitIndex = value; MarkColumnModified("SubUnitIndex"); }
        }

        private string _Subunit_Product_Name;
        [Column("Subunit_Product_Name")]
        public string Subunit_Product_Name
        {
            get { return _Subunit_Product_Name; }
            set { _Subunit_Product_Name = value; MarkColumnModified("Subunit_Product_Name"); }
        }

        private byte _SubunitBeginningPort;
        [Column("SubunitBeginningPort")]
        public byte SubunitBeginningPort
        {
            get { return _SubunitBeginningPort; }
            set { _SubunitBeginningPort = value; MarkColumnModified("SubunitBeginningPort"); }
        }
    }
}
