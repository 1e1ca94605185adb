/*
 * Holds one row of SubscriberAccountCurrentView for reading through the data layer, with one
 * property per column. Each property carries two Column attributes with the same name: one for the
 * project's reflection helpers and one for the NPoco mapper, so both resolve it to the same view
 * column. With ExplicitColumns, NPoco maps only the properties tagged that way. Copy gives a
 * duplicate row that can be edited on its own.
 */
using System;


using Unique.CoreBase.DTO;


using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.SubscriberAccountCurrentView
{
    /// <summary>
    /// Basic DTO for SubscriberAccountCurrentView
    /// </summary>
    [Serializable]
    [TableOrView("SubscriberAccountCurrentView")]
    [TableName("SubscriberAccountCurrentView")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Both attribute names must match each other and the view column; renaming only one makes
        /// the two mappings point at different columns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("First_Name")]
        [Unique.Lib.NPoco.Column("First_Name")]
        public String FirstName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
        [Unique.Lib.NPoco.Column("Last_Name")]
        public String LastName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Middle_Name")]
        [Unique.Lib.NPoco.Column("Middle_Name")]
        public String MiddleName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public String AccountNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Street")]
        [Unique.Lib.NPoco.Column("Street")]
        public String Street { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("City")]
        [Unique.Lib.NPoco.Column("City")]
        public String City { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("State_Province")]
        [Unique.Lib.NPoco.Column("State_Province")]
        public String StateProvince { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Zip_Postal")]
        [Unique.Lib.NPoco.Column("Zip_Postal")]
        public String ZipPostal { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Country_Region")]
        [Unique.Lib.NPoco.Column("Country_Region")]
        public String CountryRegion { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Address_Type")]
        [Unique.Lib.NPoco.Column("Address_Type")]
        public String AddressType { get; set; }

        /// <summary>
        /// AllowCallCharges is a plain Boolean, so a new instance starts as false until a value is
        /// assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Allow_Call_Charges")]
        [Unique.Lib.NPoco.Column("Allow_Call_Charges")]
        public Boolean AllowCallCharges { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public String DirectoryNumber { get; set; }

        /// <summary>
        /// OpenDate and CloseDate are DateTime?, so an instance can hold no open date or no close
        /// date at all.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Open_Date")]
        [Unique.Lib.NPoco.Column("Open_Date")]
        public DateTime? OpenDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Close_Date")]
        [Unique.Lib.NPoco.Column("Close_Date")]
        public DateTime? CloseDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Class_Of_Service")]
        [Unique.Lib.NPoco.Column("Class_Of_Service")]
        public String ClassOfService { get; set; }

        /// <summary>
        /// CurrentStatus is a Byte, so it holds 0 to 255; what each value means is decided outside
        /// this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Current_Status")]
        [Unique.Lib.NPoco.Column("Current_Status")]
        public Byte CurrentStatus { get; set; }

        /// <summary>
        /// Copy all fields of a DTOBasic to another
        /// </summary>
        /// <returns>a copy of DTOBasic</returns>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy, but every property here is a value type, a
            // nullable value type or an immutable string, so changing the copy leaves the original
            // unchanged.
            return (DTOBasic)MemberwiseClone();
        }
    }
}
