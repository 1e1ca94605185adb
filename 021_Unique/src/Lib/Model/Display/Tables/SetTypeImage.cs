/*
 * Maps a SetTypeImage row that holds one image as a byte array, keyed by SetTypeGUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTypeImage")]
    [PrimaryKey("SetTypeGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTypeImage : CairsDBRecord<SetTypeImage>
    {
        /// <summary>
        /// Fills the key with a random GUID. To attach the image to a particular set type, a caller
        /// assigns that set type's GUID over it.
        /// </summary>
        public SetTypeImage()
        {
            SetTypeGUID = Guid.NewGuid();
        }

        private System.Guid _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        /// <summary>
        /// The setter stores the array reference as given, so edits to the array's contents
        /// afterwards never reach MarkColumnModified.
        /// </summary>
        private byte[] _Set_Image;
        [Column("Set_Image")]
        public byte[] Set_Image
        {
            get { return _Set_Image; }
            set { _Set_Image = value; MarkColumnModified("Set_Image"); }
        }
    }
}
