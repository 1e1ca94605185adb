/*
 * Maps one row of the UserSettingsFavoritesItem table to an object whose properties match its
 * columns one for one. Each setter stores the value in its backing field and then passes the
 * column name to MarkColumnModified from CairsDBRecord, so the base class is told which columns
 * were written.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserSettingsFavoritesItem")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserSettingsFavoritesItem : CairsDBRecord<UserSettingsFavoritesItem>
    {
        /// <summary>
        /// The key is declared with AutoIncrement = false, so the database does not generate it.
        /// The constructor therefore assigns a new Guid. Because it goes through the GUID setter, a
        /// freshly built item already has the GUID column marked as modified.
        /// </summary>
        public UserSettingsFavoritesItem()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The string passed here must match the Column attribute above. The setter does not
            // compare old and new values, so assigning the same value again still marks the
            // column.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid? _UserGUID;
        [Column("UserGUID")]
        public System.Guid? UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// A byte, so only values from 0 to 255 fit.
        /// </summary>
        private byte _Shortcut_Type;
        [Column("Shortcut_Type")]
        public byte Shortcut_Type
        {
            get { return _Shortcut_Type; }
            set { _Shortcut_Type = value; MarkColumnModified("Shortcut_Type"); }
        }

        private string _Caption;
        [Column("Caption")]
        public string Caption
        {
            get { return _Caption; }
            set { _Caption = value; MarkColumnModified("Caption"); }
        }

        private int _Left_Position;
        [Column("Left_Position")]
        public int Left_Position
        {
            get { return _Left_Position; }
            set { _Left_Position = value; MarkColumnModified("Left_Position"); }
        }

        private int _Top_Position;
        [Column("Top_Position")]
        public int Top_Position
        {
            get { return _Top_Position; }
            set { _Top_Position = value; MarkColumnModified("Top_Position"); }
        }

        private string _Target;
        [Column("Target")]
        public string Target
        {
            get { return _Target; }
            set { _Target = value; MarkColumnModified("Target"); }
        }

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
