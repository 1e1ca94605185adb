/*
 * Maps SubscriberColumnDefs rows, each tying one subscriber GUID and one DynamicViewsGUID to a
 * string of column definitions. GUID is the primary key with AutoIncrement off, so the database
 * does not generate it and the code must supply it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SubscriberColumnDefs")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SubscriberColumnDef : CairsDBRecord<SubscriberColumnDef>
    {
        /// <summary>
        /// Gives every new instance its own key. Because this goes through the setter, GUID is
        /// marked modified from the start.
        /// </summary>
        public SubscriberColumnDef()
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

        private System.Guid _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid _DynamicViewsGUID;
        [Column("DynamicViewsGUID")]
        public System.Guid DynamicViewsGUID
        {
            get { return _DynamicViewsGUID; }
            set { _DynamicViewsGUID = value; MarkColumnModified("DynamicViewsGUID"); }
        }

        /// <summary>
        /// Stored and returned as raw text; no JSON parsing or validation happens in this class.
        /// </summary>
        private string _JsonColumnDefs;
        [Column("JsonColumnDefs")]
        public string JsonColumnDefs
        {
            get { return _JsonColumnDefs; }
            set { _JsonColumnDefs = value; MarkColumnModified("JsonColumnDefs"); }
        }
    }
}
