/*
 * Carries one row of the TdmToVoipProjectItemsAllData table: a GUID, a ProjectGuid and a
 * SetMainGuid, old and new numbers, a conversion status, port, set type, building and organization
 * text, and four boolean options. Every property setter stores the value and then calls
 * MarkColumnModified with the same string used in its Column attribute, so renaming a column means
 * changing both strings. Unlike most of its neighbours, the type declares no PrimaryKey attribute
 * and no constructor, so nothing is assigned until a caller or the mapper sets it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The class name is singular while the table name ends in Data; the TableName attribute, not
    /// the class name, decides the table. ExplicitColumns limits mapping to members that carry a
    /// Column attribute.
    /// </summary>
    [Serializable]
    [TableName("TdmToVoipProjectItemsAllData")]
    [ExplicitColumns]
    [DisplayModel]
    public class TdmToVoipProjectItemsAllDatum : CairsDBRecord<TdmToVoipProjectItemsAllDatum>
    {
        /// <summary>
        /// With no constructor, GUID reads Guid.Empty on a new instance until a value is assigned,
        /// and only assigning it marks the column as modified.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _ProjectGuid;
        [Column("ProjectGuid")]
        public System.Guid ProjectGuid
        {
            get { return _ProjectGuid; }
            set { _ProjectGuid = value; MarkColumnModified("ProjectGuid"); }
        }

        private System.Guid _SetMainGuid;
        [Column("SetMainGuid")]
        public System.Guid SetMainGuid
        {
            get { return _SetMainGuid; }
            set { _SetMainGuid = value; MarkColumnModified("SetMainGuid"); }
        }

        /// <summary>
        /// Selected is a plain bool, so a new instance reads false until set.
        /// </summary>
        private bool _Selected;
        [Column("Selected")]
        public bool Selected
        {
            get { return _Selected; }
            set { _Selected = value; MarkColumnModified("Selected"); }
        }

        /// <summary>
        /// Numbers and ports are held as strings, so leading zeros and non-digit characters are
        /// kept as given and no numeric range is checked here.
        /// </summary>
        private string _Old_Number;
        [Column("Old_Number")]
        public string Old_Number
        {
            get { return _Old_Number; }
            set { _Old_Number = value; MarkColumnModified("Old_Number"); }
        }

        private string _New_Number;
        [Column("New_Number")]
        public string New_Number
        {
            get { return _New_Number; }
            set { _New_Number = value; MarkColumnModified("New_Number"); }
        }

        /// <summary>
        /// Conversion_Status is free text to this class; the setter enforces no set of allowed
        /// values.
        /// </summary>
        private string _Conversion_Status;
        [Column("Conversion_Status")]
        public string Conversion_Status
        {
            get { return _Conversion_Status; }
            set { _Conversion_Status = value; MarkColumnModified("Conversion_Status"); }
        }

        private string _Old_Port;
        [Column("Old_Port")]
        public string Old_Port
        {
            get { return _Old_Port; }
            set { _Old_Port = value; MarkColumnModified("Old_Port"); }
        }

        private string _Old_Set_Type;
        [Column("Old_Set_Type")]
        public string Old_Set_Type
        {
            get { return _Old_Set_Type; }
            set { _Old_Set_Type = value; MarkColumnModified("Old_Set_Type"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// The four flags from here down are non-nullable bools, each false on a new instance;
        /// setting one to false explicitly still calls MarkColumnModified, whereas never touching
        /// it does not.
        /// </summary>
        private bool _Convert_To_Existing_VoIP_Number;
        [Column("Convert_To_Existing_VoIP_Number")]
        public bool Convert_To_Existing_VoIP_Number
        {
            get { return _Convert_To_Existing_VoIP_Number; }
            set { _Convert_To_Existing_VoIP_Number = value; MarkColumnModified("Convert_To_Existing_VoIP_Number"); }
        }

        private bool _Copy_Facilities;
        [Column("Copy_Facilities")]
        public bool Copy_Facilities
        {
            get { return _Copy_Facilities; }
            set { _Copy_Facilities = value; MarkColumnModified("Copy_Facilities"); }
        }

        private bool _Copy_Accounting;
        [Column("Copy_Accounting")]
        public bool Copy_Accounting
        {
            get { return _Copy_Accounting; }
            set { _Copy_Accounting = value; MarkColumnModified("Copy_Accounting"); }
        }

        private bool _Move_Equipment;
        [Column("Move_Equipment")]
        public bool Move_Equipment
        {
            get { return _Move_Equipment; }
            set { _Move_Equipment = value; MarkColumnModified("Move_Equipment"); }
        }
    }
}
