/*
 * Maps the TDMToVoipAssociationItems table, keyed on GUID, to a record that holds a parent Guid,
 * three string fields, an optional Guid, a default string and an overwrite flag. The constructor
 * assigns a fresh Guid key through the property, so that column is marked modified from the start.
 * Every setter then writes its field and calls MarkColumnModified with the matching Column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TDMToVoipAssociationItems")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipAssociationItem : CairsDBRecord<TDMToVoipAssociationItem>
    {
        /// <summary>
        /// The key is generated here because the PrimaryKey attribute sets AutoIncrement to false.
        /// A caller loading or copying an existing row must overwrite GUID afterwards.
        /// </summary>
        public TDMToVoipAssociationItem()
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

        private System.Guid _TDMToVoipAssociationMainGuid;
        /// <summary>
        /// This is a plain Guid column. Nothing in this class enforces that a
        /// TDMToVoipAssociationMain row with this GUID exists.
        /// </summary>
        [Column("TDMToVoipAssociationMainGuid")]
        public System.Guid TDMToVoipAssociationMainGuid
        {
            get { return _TDMToVoipAssociationMainGuid; }
            set { _TDMToVoipAssociationMainGuid = value; MarkColumnModified("TDMToVoipAssociationMainGuid"); }
        }

        private string _To_Switch_Field_Group;
        [Column("To_Switch_Field_Group")]
        public string To_Switch_Field_Group
        {
            get { return _To_Switch_Field_Group; }
            set { _To_Switch_Field_Group = value; MarkColumnModified("To_Switch_Field_Group"); }
        }

        private string _To_Switch_Field;
        [Column("To_Switch_Field")]
        public string To_Switch_Field
        {
            get { return _To_Switch_Field; }
            set { _To_Switch_Field = value; MarkColumnModified("To_Switch_Field"); }
        }

        private string _From_Switch_Field;
        [Column("From_Switch_Field")]
        public string From_Switch_Field
        {
            get { return _From_Switch_Field; }
            set { _From_Switch_Field = value; MarkColumnModified("From_Switch_Field"); }
        }

        private System.Guid? _Translation_Main_Guid;
        /// <summary>
        /// The nullable type lets this column hold no value at all, which is distinct from any
        /// Guid. Callers must check HasValue before using it.
        /// </summary>
        [Column("Translation_Main_Guid")]
        public System.Guid? Translation_Main_Guid
        {
            get { return _Translation_Main_Guid; }
            set { _Translation_Main_Guid = value; MarkColumnModified("Translation_Main_Guid"); }
        }

        private string _Default_Value;
        [Column("Default_Value")]
        public string Default_Value
        {
            get { return _Default_Value; }
            set { _Default_Value = value; MarkColumnModified("Default_Value"); }
        }

        private bool _Overwrite_Existing;
        /// <summary>
        /// This flag defaults to false on a new instance, so it stays false unless it is set or
        /// loaded.
        /// </summary>
        [Column("Overwrite_Existing")]
        public bool Overwrite_Existing
        {
            get { return _Overwrite_Existing; }
            set { _Overwrite_Existing = value; MarkColumnModified("Overwrite_Existing"); }
        }
    }
}
