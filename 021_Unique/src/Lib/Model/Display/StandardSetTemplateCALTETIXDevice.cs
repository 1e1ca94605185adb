/*
 * Maps one row of the StandardSetTemplateCALTETIXDevice table to an object whose properties read
 * and write private backing fields. Each column setter stores its value and then passes the
 * column's name to the inherited MarkColumnModified. The constructor assigns a fresh GUID before
 * anything else, so the object starts with its own key. VersionStamp is mapped as a row-version
 * column, and its setter does not report any change.
 */
namespace Unique.Lib.Model.Display
{
    using System;
    using Unique.Lib.NPoco;

    #region StandardSetTemplateCALTETIXDevice
    /// <summary>
    /// ExplicitColumns limits mapping to the [Column] properties and the version column, so the
    /// Ignore-marked parent reference stays out of the table. AutoIncrement = false means the key
    /// is not expected from the database, which is why the constructor generates it.
    /// </summary>
    [Serializable]
    [ExplicitColumns]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [DisplayModel]
    [TableName("StandardSetTemplateCALTETIXDevice")]
    public class StandardSetTemplateCALTETIXDevice : CairsDBRecord<StandardSetTemplateCALTETIXDevice>
    {
        /// <summary>
        /// Each backing field is read and written only through its property below, including _GUID
        /// during construction.
        /// </summary>
        private System.Guid _GUID;
        private string _CALTETIX_Set_Type_Name;
        private int _CALTETIX_Device_Type;
        private string _CALTETIX_LAN_ID;
        private bool _CALTETIX_Device_Configured;
        private string _CALTETIX_Device_Software_Version;
        private string _CALTETIX_Device_Description;
        private System.Guid _StandardSetTemplateGUID;
        private long _VersionStamp;

        

        /// <summary>
        /// Parent template reference, not stored as a column. Setting it leaves
        /// StandardSetTemplateGUID unchanged, and changing that GUID leaves this reference as it
        /// was.
        /// </summary>
        [ForeignKey(SourceColumn = "StandardSetTemplateGUID", TargetTable = "StandardSetTemplate", TargetColumn = "GUID")]
        [Ignore]
        public StandardSetTemplate StandardSetTemplateRecord { get; set; }

        /// <summary>
        /// The key is assigned through the GUID setter, so a brand-new instance already has "GUID"
        /// reported as modified.
        /// </summary>
        public StandardSetTemplateCALTETIXDevice()
        {
            GUID = Guid.NewGuid();
        }

        [Column]
        public System.Guid GUID
        {
            get
            {
                return this._GUID;
            }

            set
            {
                this._GUID = value;
                // The string passed must match the column name exactly. Every column setter in
                // this class follows the same pattern, so a renamed property with a stale string
                // would report the wrong column.
                MarkColumnModified("GUID");
            }
        }

        [Column]
        public string CALTETIX_Set_Type_Name
        {
            get { return _CALTETIX_Set_Type_Name; }
            set 
            { 
                _CALTETIX_Set_Type_Name = value;
                MarkColumnModified("CALTETIX_Set_Type_Name");
            }
        }
        [Column]
        public int CALTETIX_Device_Type
        {
            get { return _CALTETIX_Device_Type; }
            set 
            { 
                _CALTETIX_Device_Type = value;
                MarkColumnModified("CALTETIX_Device_Type");
            }
        }
        [Column]
        public string CALTETIX_LAN_ID
        {
            get { return _CALTETIX_LAN_ID; }
            set 
            { 
                _CALTETIX_LAN_ID = value;
                MarkColumnModified("CALTETIX_LAN_ID");
            }
        }
        [Column]
        public bool CALTETIX_Device_Configured
        {
            get { return _CALTETIX_Device_Configured; }
            set 
            { 
                _CALTETIX_Device_Configured = value;
                MarkColumnModified("CALTETIX_Device_Configured");
            }
        }
        [Column]
        public string CALTETIX_Device_Software_Version
        {
            get { return _CALTETIX_Device_Software_Version; }
            set 
            { 
                _CALTETIX_Device_Software_Version = value;
                MarkColumnModified("CALTETIX_Device_Software_Version");
            }
        }
        [Column]
        public string CALTETIX_Device_Description
        {
            get { return _CALTETIX_Device_Description; }
            set 
            { 
                _CALTETIX_Device_Description = value;
                MarkColumnModified("CALTETIX_Device_Description");
            }
        }
        /// <summary>
        /// The ForeignKey attribute above refers to this column by the same string, so the two
        /// spellings must stay identical.
        /// </summary>
        [Column]
        public System.Guid StandardSetTemplateGUID
        {
            get { return _StandardSetTemplateGUID; }
            set
            {
                _StandardSetTemplateGUID = value;
                MarkColumnModified("StandardSetTemplateGUID");

            }
        }
        /// <summary>
        /// Unlike every column setter above, this one skips MarkColumnModified, so assigning
        /// VersionStamp is never reported as a changed column.
        /// </summary>
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get
            {
                return _VersionStamp;
            }
            set
            {
                _VersionStamp = value;
            }
        }
    }
    #endregion

    
}
