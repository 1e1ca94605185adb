/*
 * Maps one row of the HardwareSimpleList view onto a flat object whose properties each carry a
 * column name. Each property has two Column attributes naming the same column: one for the NPoco
 * mapper and one for Unique.Utilities.DTO.Reflection. With ExplicitColumns, NPoco maps only
 * properties that carry its Column attribute. Copy returns a detached duplicate of a row.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.HardwareSimpleList {
    /// <summary>
    /// <para>This SQL describes the HardwareSimpleList View</para>
    /// </summary>
    /// 
    [System.Serializable]
    [TableOrViewAttribute("HardwareSimpleList")]
    [global::Unique.Lib.NPoco.TableName("HardwareSimpleList")]
    [global::Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase  ,GUIDField   {


        /// <summary>
        /// Property names drop the underscores of the view's columns, so the mapping rests on the
        /// attribute strings. Both attributes must name the same column, and under ExplicitColumns
        /// a property without the NPoco attribute is not mapped.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Type")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Type")]
        public string HardwareType {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
        [global::Unique.Lib.NPoco.Column(@"Vendor_Name")]
        public string VendorName {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [global::Unique.Lib.NPoco.Column(@"Organization_Name")]
        public string OrganizationName {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
        [global::Unique.Lib.NPoco.Column(@"Organization_Path")]
        public string OrganizationPath {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Site")]
        [global::Unique.Lib.NPoco.Column(@"Site")]
        public string Site {
            get;
            set;
        }

        /// <summary>
        /// This is the only non-nullable Guid here, so it has no null value. The id properties
        /// further down use Guid? and can hold null when an id is absent.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [global::Unique.Lib.NPoco.Column(@"GUID")]
        public Guid GUID {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_Identifier")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Identifier")]
        public string HardwareIdentifier {
            get;
            set;
        }

        /// <summary>
        /// Dates are DateTime?, so the property can hold null for a missing date instead of needing
        /// a placeholder value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Purchase_Date")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Purchase_Date")]
        public DateTime? HardwarePurchaseDate {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("HardwareTypeGUID")]
        [global::Unique.Lib.NPoco.Column(@"HardwareTypeGUID")]
        public Guid? HardwareTypeGUID {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("VendorGUID")]
        [global::Unique.Lib.NPoco.Column(@"VendorGUID")]
        public Guid? VendorGUID {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [global::Unique.Lib.NPoco.Column(@"OrganizationGUID")]
        public Guid? OrganizationGUID {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [global::Unique.Lib.NPoco.Column(@"SiteGUID")]
        public Guid? SiteGUID {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_Manufacturer")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Manufacturer")]
        public string HardwareManufacturer {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_Model_Number")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Model_Number")]
        public string HardwareModelNumber {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_Model_Description")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Model_Description")]
        public string HardwareModelDescription {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_User_Name")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_User_Name")]
        public string HardwareUserName {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_User_Phone")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_User_Phone")]
        public string HardwareUserPhone {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_User_Email")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_User_Email")]
        public string HardwareUserEmail {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_Memo")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Memo")]
        public string HardwareMemo {
            get;
            set;
        }

        /// <summary>
        /// Numbered columns keep their digit when the underscore is dropped. Hardware_Date_1 maps
        /// to HardwareDate1, and the Hardware_Misc_n columns map the same way.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Hardware_Date_1")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Date_1")]
        public DateTime? HardwareDate1 {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_Date_2")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Date_2")]
        public DateTime? HardwareDate2 {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_Date_3")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Date_3")]
        public DateTime? HardwareDate3 {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_Misc_1")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Misc_1")]
        public string HardwareMisc1 {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_Misc_2")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Misc_2")]
        public string HardwareMisc2 {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_Misc_3")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Misc_3")]
        public string HardwareMisc3 {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_Misc_4")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Misc_4")]
        public string HardwareMisc4 {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column("Hardware_Misc_5")]
        [global::Unique.Lib.NPoco.Column(@"Hardware_Misc_5")]
        public string HardwareMisc5 {
            get;
            set;
        }

        //strongly typed copy 
        public DTOBasic Copy() {
            // MemberwiseClone copies each field. Every property here is a string, Guid, Guid? or
            // DateTime?, and strings are immutable, so changing a property on the copy never
            // changes the original. The cast only restores the static type from object.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

}
