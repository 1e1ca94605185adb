/*
 * Maps one GlobalSearchSet table row: a GUID key, a SolrCategory string, a group of GUID
 * references and a long run of search text columns headed by a single primary field. Every
 * property works the same way: the getter returns the private field, and the setter writes the
 * field and then calls the inherited MarkColumnModified with the literal column name from its
 * Column attribute. No setter checks or converts its value, and none touches another property.
 * Related id and name columns must therefore be assigned separately. The class adds no methods of
 * its own; reading and writing rows is left to CairsDBRecord and the attributes.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable captures the private fields declared below. Each mapped property has its own
    /// backing field, so serialized state and mapped columns cover the same values.
    /// </summary>
    [Serializable]
    [TableName("GlobalSearchSet")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchSet : CairsDBRecord<GlobalSearchSet>
    {
        /// <summary>
        /// GUID and SolrCategory open all four global search table classes in the same order, so
        /// code handling several of these types can rely on both names being present.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            // Getters do no lazy work or conversion, so a read returns exactly what was last
            // stored in the backing field.
            get { return _GUID; }
            // Every setter here calls MarkColumnModified even when the new value equals the old
            // one; no setter has an equality check.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _SolrCategory;
        [Column("SolrCategory")]
        public string SolrCategory
        {
            get { return _SolrCategory; }
            set { _SolrCategory = value; MarkColumnModified("SolrCategory"); }
        }

        /// <summary>
        /// SiteGUID is the only non-nullable reference in this class. It holds default(Guid) until
        /// assigned, while the nullable GUID columns below start as null and can be set back to
        /// null.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Nullable Guid setters accept null, and writing null still reports the column. For
        /// example, SwitchGUID = null stores null in _SwitchGUID and passes "SwitchGUID" to
        /// MarkColumnModified.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            // SubscriberGUID is nullable like its neighbours, so the type allows a row without it;
            // the class never requires any of the optional ids to be filled.
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// This column keeps the exact casing TCOGuid, unlike the GUID suffix on the neighbouring
        /// columns. Field, property and attribute all spell it the same way, and any copy of the
        /// name elsewhere must match it.
        /// </summary>
        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        /// <summary>
        /// SetTemplateGUID and SetTypeGUID sit beside the Template_Name and Set_Type_Name text
        /// columns further down, but nothing here keeps an id and its text in step.
        /// </summary>
        private System.Guid? _SetTemplateGUID;
        [Column("SetTemplateGUID")]
        public System.Guid? SetTemplateGUID
        {
            get { return _SetTemplateGUID; }
            set { _SetTemplateGUID = value; MarkColumnModified("SetTemplateGUID"); }
        }

        private System.Guid? _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid? SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        /// <summary>
        /// FeatureKeyMapGUID and the Feature_Key_Map text column are set independently. Changing
        /// one neither clears nor updates the other.
        /// </summary>
        private System.Guid? _FeatureKeyMapGUID;
        [Column("FeatureKeyMapGUID")]
        public System.Guid? FeatureKeyMapGUID
        {
            get { return _FeatureKeyMapGUID; }
            set { _FeatureKeyMapGUID = value; MarkColumnModified("FeatureKeyMapGUID"); }
        }

        /// <summary>
        /// PrimarySearchField_Directory_Number is the only column with the Primary prefix in this
        /// class; every other text column uses the SecondarySearchField_ prefix.
        /// </summary>
        private string _PrimarySearchField_Directory_Number;
        [Column("PrimarySearchField_Directory_Number")]
        public string PrimarySearchField_Directory_Number
        {
            get { return _PrimarySearchField_Directory_Number; }
            // Like every string setter here, this stores null and empty values as given, with no
            // trimming, length limit or format check.
            set { _PrimarySearchField_Directory_Number = value; MarkColumnModified("PrimarySearchField_Directory_Number"); }
        }

        /// <summary>
        /// The secondary column names follow no single spelling rule: Port_Name is underscored but
        /// PortDescription below is not. Copy names exactly rather than building them from a
        /// pattern.
        /// </summary>
        private string _SecondarySearchField_Port_Name;
        [Column("SecondarySearchField_Port_Name")]
        public string SecondarySearchField_Port_Name
        {
            get { return _SecondarySearchField_Port_Name; }
            set { _SecondarySearchField_Port_Name = value; MarkColumnModified("SecondarySearchField_Port_Name"); }
        }

        /// <summary>
        /// Set_Name_In_Switch is a plain string column; nothing ties it to SwitchGUID or
        /// SecondarySearchField_Switch_Name.
        /// </summary>
        private string _SecondarySearchField_Set_Name_In_Switch;
        [Column("SecondarySearchField_Set_Name_In_Switch")]
        public string SecondarySearchField_Set_Name_In_Switch
        {
            get { return _SecondarySearchField_Set_Name_In_Switch; }
            set { _SecondarySearchField_Set_Name_In_Switch = value; MarkColumnModified("SecondarySearchField_Set_Name_In_Switch"); }
        }

        private string _SecondarySearchField_PortDescription;
        [Column("SecondarySearchField_PortDescription")]
        public string SecondarySearchField_PortDescription
        {
            get { return _SecondarySearchField_PortDescription; }
            set { _SecondarySearchField_PortDescription = value; MarkColumnModified("SecondarySearchField_PortDescription"); }
        }

        private string _SecondarySearchField_Job_Description;
        [Column("SecondarySearchField_Job_Description")]
        public string SecondarySearchField_Job_Description
        {
            get { return _SecondarySearchField_Job_Description; }
            set { _SecondarySearchField_Job_Description = value; MarkColumnModified("SecondarySearchField_Job_Description"); }
        }

        /// <summary>
        /// Contact_Phone_Number is text, so digits, separators and leading zeros are kept exactly
        /// as assigned; the same holds for Alt_Number below.
        /// </summary>
        private string _SecondarySearchField_Contact_Phone_Number;
        [Column("SecondarySearchField_Contact_Phone_Number")]
        public string SecondarySearchField_Contact_Phone_Number
        {
            get { return _SecondarySearchField_Contact_Phone_Number; }
            set { _SecondarySearchField_Contact_Phone_Number = value; MarkColumnModified("SecondarySearchField_Contact_Phone_Number"); }
        }

        private string _SecondarySearchField_Key_Word;
        [Column("SecondarySearchField_Key_Word")]
        public string SecondarySearchField_Key_Word
        {
            get { return _SecondarySearchField_Key_Word; }
            set { _SecondarySearchField_Key_Word = value; MarkColumnModified("SecondarySearchField_Key_Word"); }
        }

        /// <summary>
        /// The public, private and long display names are three independent columns. Setting one
        /// leaves the other two alone, and only its own name goes to MarkColumnModified.
        /// </summary>
        private string _SecondarySearchField_Public_Display_Name;
        [Column("SecondarySearchField_Public_Display_Name")]
        public string SecondarySearchField_Public_Display_Name
        {
            get { return _SecondarySearchField_Public_Display_Name; }
            set { _SecondarySearchField_Public_Display_Name = value; MarkColumnModified("SecondarySearchField_Public_Display_Name"); }
        }

        private string _SecondarySearchField_Alt_Number;
        [Column("SecondarySearchField_Alt_Number")]
        public string SecondarySearchField_Alt_Number
        {
            get { return _SecondarySearchField_Alt_Number; }
            set { _SecondarySearchField_Alt_Number = value; MarkColumnModified("SecondarySearchField_Alt_Number"); }
        }

        private string _SecondarySearchField_Office_Symbol;
        [Column("SecondarySearchField_Office_Symbol")]
        public string SecondarySearchField_Office_Symbol
        {
            get { return _SecondarySearchField_Office_Symbol; }
            set { _SecondarySearchField_Office_Symbol = value; MarkColumnModified("SecondarySearchField_Office_Symbol"); }
        }

        private string _SecondarySearchField_Private_Display_Name;
        [Column("SecondarySearchField_Private_Display_Name")]
        public string SecondarySearchField_Private_Display_Name
        {
            get { return _SecondarySearchField_Private_Display_Name; }
            set { _SecondarySearchField_Private_Display_Name = value; MarkColumnModified("SecondarySearchField_Private_Display_Name"); }
        }

        private string _SecondarySearchField_Long_Display_Name;
        [Column("SecondarySearchField_Long_Display_Name")]
        public string SecondarySearchField_Long_Display_Name
        {
            get { return _SecondarySearchField_Long_Display_Name; }
            set { _SecondarySearchField_Long_Display_Name = value; MarkColumnModified("SecondarySearchField_Long_Display_Name"); }
        }

        private string _SecondarySearchField_Personnel;
        [Column("SecondarySearchField_Personnel")]
        public string SecondarySearchField_Personnel
        {
            get { return _SecondarySearchField_Personnel; }
            set { _SecondarySearchField_Personnel = value; MarkColumnModified("SecondarySearchField_Personnel"); }
        }

        /// <summary>
        /// Trouble_Restoration_Priority is stored as a string, so its values compare as text rather
        /// than as numbers; for example, "10" comes before "9" in an ordinal comparison.
        /// </summary>
        private string _SecondarySearchField_Trouble_Restoration_Priority;
        [Column("SecondarySearchField_Trouble_Restoration_Priority")]
        public string SecondarySearchField_Trouble_Restoration_Priority
        {
            get { return _SecondarySearchField_Trouble_Restoration_Priority; }
            set { _SecondarySearchField_Trouble_Restoration_Priority = value; MarkColumnModified("SecondarySearchField_Trouble_Restoration_Priority"); }
        }

        /// <summary>
        /// Set_Misc_1 to Set_Misc_20 form a numbered run, each with one field, one property and one
        /// column. Adding or renaming one means editing the field name, property name, Column
        /// string and MarkColumnModified string together.
        /// </summary>
        private string _SecondarySearchField_Set_Misc_1;
        [Column("SecondarySearchField_Set_Misc_1")]
        public string SecondarySearchField_Set_Misc_1
        {
            get { return _SecondarySearchField_Set_Misc_1; }
            set { _SecondarySearchField_Set_Misc_1 = value; MarkColumnModified("SecondarySearchField_Set_Misc_1"); }
        }

        private string _SecondarySearchField_Set_Misc_2;
        [Column("SecondarySearchField_Set_Misc_2")]
        public string SecondarySearchField_Set_Misc_2
        {
            get { return _SecondarySearchField_Set_Misc_2; }
            set { _SecondarySearchField_Set_Misc_2 = value; MarkColumnModified("SecondarySearchField_Set_Misc_2"); }
        }

        private string _SecondarySearchField_Set_Misc_3;
        [Column("SecondarySearchField_Set_Misc_3")]
        public string SecondarySearchField_Set_Misc_3
        {
            get { return _SecondarySearchField_Set_Misc_3; }
            set { _SecondarySearchField_Set_Misc_3 = value; MarkColumnModified("SecondarySearchField_Set_Misc_3"); }
        }

        private string _SecondarySearchField_Set_Misc_4;
        [Column("SecondarySearchField_Set_Misc_4")]
        public string SecondarySearchField_Set_Misc_4
        {
            get { return _SecondarySearchField_Set_Misc_4; }
            set { _SecondarySearchField_Set_Misc_4 = value; MarkColumnModified("SecondarySearchField_Set_Misc_4"); }
        }

        private string _SecondarySearchField_Set_Misc_5;
        [Column("SecondarySearchField_Set_Misc_5")]
        public string SecondarySearchField_Set_Misc_5
        {
            get { return _SecondarySearchField_Set_Misc_5; }
            set { _SecondarySearchField_Set_Misc_5 = value; MarkColumnModified("SecondarySearchField_Set_Misc_5"); }
        }

        private string _SecondarySearchField_Set_Misc_6;
        [Column("SecondarySearchField_Set_Misc_6")]
        public string SecondarySearchField_Set_Misc_6
        {
            get { return _SecondarySearchField_Set_Misc_6; }
            set { _SecondarySearchField_Set_Misc_6 = value; MarkColumnModified("SecondarySearchField_Set_Misc_6"); }
        }

        private string _SecondarySearchField_Set_Misc_7;
        [Column("SecondarySearchField_Set_Misc_7")]
        public string SecondarySearchField_Set_Misc_7
        {
            get { return _SecondarySearchField_Set_Misc_7; }
            set { _SecondarySearchField_Set_Misc_7 = value; MarkColumnModified("SecondarySearchField_Set_Misc_7"); }
        }

        private string _SecondarySearchField_Set_Misc_8;
        [Column("SecondarySearchField_Set_Misc_8")]
        public string SecondarySearchField_Set_Misc_8
        {
            get { return _SecondarySearchField_Set_Misc_8; }
            set { _SecondarySearchField_Set_Misc_8 = value; MarkColumnModified("SecondarySearchField_Set_Misc_8"); }
        }

        private string _SecondarySearchField_Set_Misc_9;
        [Column("SecondarySearchField_Set_Misc_9")]
        public string SecondarySearchField_Set_Misc_9
        {
            get { return _SecondarySearchField_Set_Misc_9; }
            set { _SecondarySearchField_Set_Misc_9 = value; MarkColumnModified("SecondarySearchField_Set_Misc_9"); }
        }

        /// <summary>
        /// The numbers carry no padding, so the names run Set_Misc_9 then Set_Misc_10. Code that
        /// builds these names from an index must not pad it to "09".
        /// </summary>
        private string _SecondarySearchField_Set_Misc_10;
        [Column("SecondarySearchField_Set_Misc_10")]
        public string SecondarySearchField_Set_Misc_10
        {
            get { return _SecondarySearchField_Set_Misc_10; }
            set { _SecondarySearchField_Set_Misc_10 = value; MarkColumnModified("SecondarySearchField_Set_Misc_10"); }
        }

        private string _SecondarySearchField_Set_Misc_11;
        [Column("SecondarySearchField_Set_Misc_11")]
        public string SecondarySearchField_Set_Misc_11
        {
            get { return _SecondarySearchField_Set_Misc_11; }
            set { _SecondarySearchField_Set_Misc_11 = value; MarkColumnModified("SecondarySearchField_Set_Misc_11"); }
        }

        private string _SecondarySearchField_Set_Misc_12;
        [Column("SecondarySearchField_Set_Misc_12")]
        public string SecondarySearchField_Set_Misc_12
        {
            get { return _SecondarySearchField_Set_Misc_12; }
            set { _SecondarySearchField_Set_Misc_12 = value; MarkColumnModified("SecondarySearchField_Set_Misc_12"); }
        }

        private string _SecondarySearchField_Set_Misc_13;
        [Column("SecondarySearchField_Set_Misc_13")]
        public string SecondarySearchField_Set_Misc_13
        {
            get { return _SecondarySearchField_Set_Misc_13; }
            set { _SecondarySearchField_Set_Misc_13 = value; MarkColumnModified("SecondarySearchField_Set_Misc_13"); }
        }

        private string _SecondarySearchField_Set_Misc_14;
        [Column("SecondarySearchField_Set_Misc_14")]
        public string SecondarySearchField_Set_Misc_14
        {
            get { return _SecondarySearchField_Set_Misc_14; }
            set { _SecondarySearchField_Set_Misc_14 = value; MarkColumnModified("SecondarySearchField_Set_Misc_14"); }
        }

        private string _SecondarySearchField_Set_Misc_15;
        [Column("SecondarySearchField_Set_Misc_15")]
        public string SecondarySearchField_Set_Misc_15
        {
            get { return _SecondarySearchField_Set_Misc_15; }
            set { _SecondarySearchField_Set_Misc_15 = value; MarkColumnModified("SecondarySearchField_Set_Misc_15"); }
        }

        private string _SecondarySearchField_Set_Misc_16;
        [Column("SecondarySearchField_Set_Misc_16")]
        public string SecondarySearchField_Set_Misc_16
        {
            get { return _SecondarySearchField_Set_Misc_16; }
            set { _SecondarySearchField_Set_Misc_16 = value; MarkColumnModified("SecondarySearchField_Set_Misc_16"); }
        }

        private string _SecondarySearchField_Set_Misc_17;
        [Column("SecondarySearchField_Set_Misc_17")]
        public string SecondarySearchField_Set_Misc_17
        {
            get { return _SecondarySearchField_Set_Misc_17; }
            set { _SecondarySearchField_Set_Misc_17 = value; MarkColumnModified("SecondarySearchField_Set_Misc_17"); }
        }

        private string _SecondarySearchField_Set_Misc_18;
        [Column("SecondarySearchField_Set_Misc_18")]
        public string SecondarySearchField_Set_Misc_18
        {
            get { return _SecondarySearchField_Set_Misc_18; }
            set { _SecondarySearchField_Set_Misc_18 = value; MarkColumnModified("SecondarySearchField_Set_Misc_18"); }
        }

        private string _SecondarySearchField_Set_Misc_19;
        [Column("SecondarySearchField_Set_Misc_19")]
        public string SecondarySearchField_Set_Misc_19
        {
            get { return _SecondarySearchField_Set_Misc_19; }
            set { _SecondarySearchField_Set_Misc_19 = value; MarkColumnModified("SecondarySearchField_Set_Misc_19"); }
        }

        /// <summary>
        /// Set_Misc_20 ends the Set run; the Directory_Misc run that follows restarts at 1 and
        /// stops at 10.
        /// </summary>
        private string _SecondarySearchField_Set_Misc_20;
        [Column("SecondarySearchField_Set_Misc_20")]
        public string SecondarySearchField_Set_Misc_20
        {
            get { return _SecondarySearchField_Set_Misc_20; }
            set { _SecondarySearchField_Set_Misc_20 = value; MarkColumnModified("SecondarySearchField_Set_Misc_20"); }
        }

        /// <summary>
        /// The Directory_Misc columns are separate from the Set_Misc ones despite sharing numbers.
        /// For example, Set_Misc_1 and Directory_Misc_1 are different fields and different columns.
        /// </summary>
        private string _SecondarySearchField_Directory_Misc_1;
        [Column("SecondarySearchField_Directory_Misc_1")]
        public string SecondarySearchField_Directory_Misc_1
        {
            get { return _SecondarySearchField_Directory_Misc_1; }
            set { _SecondarySearchField_Directory_Misc_1 = value; MarkColumnModified("SecondarySearchField_Directory_Misc_1"); }
        }

        private string _SecondarySearchField_Directory_Misc_2;
        [Column("SecondarySearchField_Directory_Misc_2")]
        public string SecondarySearchField_Directory_Misc_2
        {
            get { return _SecondarySearchField_Directory_Misc_2; }
            set { _SecondarySearchField_Directory_Misc_2 = value; MarkColumnModified("SecondarySearchField_Directory_Misc_2"); }
        }

        private string _SecondarySearchField_Directory_Misc_3;
        [Column("SecondarySearchField_Directory_Misc_3")]
        public string SecondarySearchField_Directory_Misc_3
        {
            get { return _SecondarySearchField_Directory_Misc_3; }
            set { _SecondarySearchField_Directory_Misc_3 = value; MarkColumnModified("SecondarySearchField_Directory_Misc_3"); }
        }

        private string _SecondarySearchField_Directory_Misc_4;
        [Column("SecondarySearchField_Directory_Misc_4")]
        public string SecondarySearchField_Directory_Misc_4
        {
            get { return _SecondarySearchField_Directory_Misc_4; }
            set { _SecondarySearchField_Directory_Misc_4 = value; MarkColumnModified("SecondarySearchField_Directory_Misc_4"); }
        }

        private string _SecondarySearchField_Directory_Misc_5;
        [Column("SecondarySearchField_Directory_Misc_5")]
        public string SecondarySearchField_Directory_Misc_5
        {
            get { return _SecondarySearchField_Directory_Misc_5; }
            set { _SecondarySearchField_Directory_Misc_5 = value; MarkColumnModified("SecondarySearchField_Directory_Misc_5"); }
        }

        private string _SecondarySearchField_Directory_Misc_6;
        [Column("SecondarySearchField_Directory_Misc_6")]
        public string SecondarySearchField_Directory_Misc_6
        {
            get { return _SecondarySearchField_Directory_Misc_6; }
            set { _SecondarySearchField_Directory_Misc_6 = value; MarkColumnModified("SecondarySearchField_Directory_Misc_6"); }
        }

        private string _SecondarySearchField_Directory_Misc_7;
        [Column("SecondarySearchField_Directory_Misc_7")]
        public string SecondarySearchField_Directory_Misc_7
        {
            get { return _SecondarySearchField_Directory_Misc_7; }
            set { _SecondarySearchField_Directory_Misc_7 = value; MarkColumnModified("SecondarySearchField_Directory_Misc_7"); }
        }

        private string _SecondarySearchField_Directory_Misc_8;
        [Column("SecondarySearchField_Directory_Misc_8")]
        public string SecondarySearchField_Directory_Misc_8
        {
            get { return _SecondarySearchField_Directory_Misc_8; }
            set { _SecondarySearchField_Directory_Misc_8 = value; MarkColumnModified("SecondarySearchField_Directory_Misc_8"); }
        }

        private string _SecondarySearchField_Directory_Misc_9;
        [Column("SecondarySearchField_Directory_Misc_9")]
        public string SecondarySearchField_Directory_Misc_9
        {
            get { return _SecondarySearchField_Directory_Misc_9; }
            set { _SecondarySearchField_Directory_Misc_9 = value; MarkColumnModified("SecondarySearchField_Directory_Misc_9"); }
        }

        /// <summary>
        /// Directory_Misc_10 is the last of its run and, like Set_Misc_10, its two-digit suffix has
        /// no leading zero.
        /// </summary>
        private string _SecondarySearchField_Directory_Misc_10;
        [Column("SecondarySearchField_Directory_Misc_10")]
        public string SecondarySearchField_Directory_Misc_10
        {
            get { return _SecondarySearchField_Directory_Misc_10; }
            set { _SecondarySearchField_Directory_Misc_10 = value; MarkColumnModified("SecondarySearchField_Directory_Misc_10"); }
        }

        /// <summary>
        /// SecondarySearchField_Site is text only, while SiteGUID above holds the site reference;
        /// no code here derives one from the other.
        /// </summary>
        private string _SecondarySearchField_Site;
        [Column("SecondarySearchField_Site")]
        public string SecondarySearchField_Site
        {
            get { return _SecondarySearchField_Site; }
            set { _SecondarySearchField_Site = value; MarkColumnModified("SecondarySearchField_Site"); }
        }

        /// <summary>
        /// Switch_Name and Organization_Name below are free text, independent of the nullable
        /// SwitchGUID and OrganizationGUID columns. Clearing an id to null leaves the matching name
        /// as it was.
        /// </summary>
        private string _SecondarySearchField_Switch_Name;
        [Column("SecondarySearchField_Switch_Name")]
        public string SecondarySearchField_Switch_Name
        {
            get { return _SecondarySearchField_Switch_Name; }
            set { _SecondarySearchField_Switch_Name = value; MarkColumnModified("SecondarySearchField_Switch_Name"); }
        }

        private string _SecondarySearchField_Organization_Name;
        [Column("SecondarySearchField_Organization_Name")]
        public string SecondarySearchField_Organization_Name
        {
            get { return _SecondarySearchField_Organization_Name; }
            set { _SecondarySearchField_Organization_Name = value; MarkColumnModified("SecondarySearchField_Organization_Name"); }
        }

        /// <summary>
        /// First and last names are two columns with no combined form in this class. Any full name
        /// is assembled outside it.
        /// </summary>
        private string _SecondarySearchField_First_Name;
        [Column("SecondarySearchField_First_Name")]
        public string SecondarySearchField_First_Name
        {
            get { return _SecondarySearchField_First_Name; }
            set { _SecondarySearchField_First_Name = value; MarkColumnModified("SecondarySearchField_First_Name"); }
        }

        private string _SecondarySearchField_Last_Name;
        [Column("SecondarySearchField_Last_Name")]
        public string SecondarySearchField_Last_Name
        {
            get { return _SecondarySearchField_Last_Name; }
            set { _SecondarySearchField_Last_Name = value; MarkColumnModified("SecondarySearchField_Last_Name"); }
        }

        private string _SecondarySearchField_Telephone_Control_Officer_Group;
        [Column("SecondarySearchField_Telephone_Control_Officer_Group")]
        public string SecondarySearchField_Telephone_Control_Officer_Group
        {
            get { return _SecondarySearchField_Telephone_Control_Officer_Group; }
            set { _SecondarySearchField_Telephone_Control_Officer_Group = value; MarkColumnModified("SecondarySearchField_Telephone_Control_Officer_Group"); }
        }

        private string _SecondarySearchField_Template_Name;
        [Column("SecondarySearchField_Template_Name")]
        public string SecondarySearchField_Template_Name
        {
            get { return _SecondarySearchField_Template_Name; }
            set { _SecondarySearchField_Template_Name = value; MarkColumnModified("SecondarySearchField_Template_Name"); }
        }

        private string _SecondarySearchField_Set_Type_Name;
        [Column("SecondarySearchField_Set_Type_Name")]
        public string SecondarySearchField_Set_Type_Name
        {
            get { return _SecondarySearchField_Set_Type_Name; }
            set { _SecondarySearchField_Set_Type_Name = value; MarkColumnModified("SecondarySearchField_Set_Type_Name"); }
        }

        private string _SecondarySearchField_Feature_Key_Map;
        [Column("SecondarySearchField_Feature_Key_Map")]
        public string SecondarySearchField_Feature_Key_Map
        {
            get { return _SecondarySearchField_Feature_Key_Map; }
            set { _SecondarySearchField_Feature_Key_Map = value; MarkColumnModified("SecondarySearchField_Feature_Key_Map"); }
        }

        /// <summary>
        /// Multiple_Appearance_Directory_Numbers is a single string column, so several numbers
        /// share one value. The setter does no splitting or joining, so any separator is whatever
        /// the caller supplied.
        /// </summary>
        private string _SecondarySearchField_Multiple_Appearance_Directory_Numbers;
        [Column("SecondarySearchField_Multiple_Appearance_Directory_Numbers")]
        public string SecondarySearchField_Multiple_Appearance_Directory_Numbers
        {
            get { return _SecondarySearchField_Multiple_Appearance_Directory_Numbers; }
            set { _SecondarySearchField_Multiple_Appearance_Directory_Numbers = value; MarkColumnModified("SecondarySearchField_Multiple_Appearance_Directory_Numbers"); }
        }

        /// <summary>
        /// Button_Features is the last mapped column. A column added after it needs the same field,
        /// Column attribute and MarkColumnModified trio, with all three name strings in agreement.
        /// </summary>
        private string _SecondarySearchField_Button_Features;
        [Column("SecondarySearchField_Button_Features")]
        public string SecondarySearchField_Button_Features
        {
            get { return _SecondarySearchField_Button_Features; }
            set { _SecondarySearchField_Button_Features = value; MarkColumnModified("SecondarySearchField_Button_Features"); }
        }
    }
}
