/*
 * Represents SwitchSyncSetDeviceButtonList rows, pairing a set and a directory line with a button
 * number, an optional call appearance number, a pickup group name and a ring type. Unlike the
 * keyed tables in this folder, it has no PrimaryKey attribute and no constructor, so no GUID is
 * generated and every field keeps its type's default until assigned. Setters still store each
 * value and call MarkColumnModified with the column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Because of ExplicitColumns, only properties with a Column attribute are mapped; a property
    /// added without one is ignored by the mapper.
    /// </summary>
    [Serializable]
    [TableName("SwitchSyncSetDeviceButtonList")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncSetDeviceButtonList : CairsDBRecord<SwitchSyncSetDeviceButtonList>
    {
        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        private System.Guid _NumberPlanListingGUID;
        [Column("NumberPlanListingGUID")]
        public System.Guid NumberPlanListingGUID
        {
            get { return _NumberPlanListingGUID; }
            set { _NumberPlanListingGUID = value; MarkColumnModified("NumberPlanListingGUID"); }
        }

        /// <summary>
        /// The matching column in SwitchSyncSetDeviceList is named PrimaryDirectoryLineListingGUID,
        /// so values cannot be copied between the two classes by column name alone.
        /// </summary>
        private System.Guid? _PrimaryDirectoryLineListing;
        [Column("PrimaryDirectoryLineListing")]
        public System.Guid? PrimaryDirectoryLineListing
        {
            get { return _PrimaryDirectoryLineListing; }
            set { _PrimaryDirectoryLineListing = value; MarkColumnModified("PrimaryDirectoryLineListing"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private System.Guid _SetGUID;
        [Column("SetGUID")]
        public System.Guid SetGUID
        {
            get { return _SetGUID; }
            set { _SetGUID = value; MarkColumnModified("SetGUID"); }
        }

        /// <summary>
        /// Call_Appearance_Number is nullable while Button_Number is not, so a row can lack an
        /// appearance number but always stores a button number, which is 0 when unset.
        /// </summary>
        private byte? _Call_Appearance_Number;
        [Column("Call_Appearance_Number")]
        public byte? Call_Appearance_Number
        {
            get { return _Call_Appearance_Number; }
            set { _Call_Appearance_Number = value; MarkColumnModified("Call_Appearance_Number"); }
        }

        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private string _CallPickUp_GroupName;
        [Column("CallPickUp_GroupName")]
        public string CallPickUp_GroupName
        {
            get { return _CallPickUp_GroupName; }
            set { _CallPickUp_GroupName = value; MarkColumnModified("CallPickUp_GroupName"); }
        }

        private string _Ring_Type;
        [Column("Ring_Type")]
        public string Ring_Type
        {
            get { return _Ring_Type; }
            set { _Ring_Type = value; MarkColumnModified("Ring_Type"); }
        }
    }
}
