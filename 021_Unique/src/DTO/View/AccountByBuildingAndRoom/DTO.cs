/*
 * Maps rows of the AccountByBuildingAndRoom view onto DTOBasic, whose nine properties are each
 * bound to one column by a pair of Column attributes, and gives the view a Query type closed over
 * DTOBasic. The view and column names appear here only as attribute arguments.
 */
namespace Unique.DTO.View.AccountByBuildingAndRoom
{
    using System;
    

    using Unique.CoreBase.DTO;

    /// <summary>
    /// ExplicitColumns maps only attributed properties. Every property here is nullable or String,
    /// so a new instance holds null throughout, with no zero defaults.
    /// </summary>
    [Serializable]//AccountByBuildingAndRoom
    [Unique.Utilities.DTO.Reflection.TableOrView("AccountByBuildingAndRoom")]//AccountByBuildingAndRoom
    [Unique.Lib.NPoco.TableName("AccountByBuildingAndRoom")]//AccountByBuildingAndRoom
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]//GUID
        [Unique.Lib.NPoco.Column("GUID")]//GUID
        public Guid? GUID {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]//Account_Number
        [Unique.Lib.NPoco.Column("Account_Number")]//Account_Number
        public String AccountNumber {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]//Account_Type
        [Unique.Lib.NPoco.Column("Account_Type")]//Account_Type
        public Byte? AccountType {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Primary_Number")]//Primary_Number
        [Unique.Lib.NPoco.Column("Primary_Number")]//Primary_Number
        public String PrimaryNumber {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]//BuildingGUID
        [Unique.Lib.NPoco.Column("BuildingGUID")]//BuildingGUID
        public Guid? BuildingGUID {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Building_Name")]//Building_Name
        [Unique.Lib.NPoco.Column("Building_Name")]//Building_Name
        public String BuildingName {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Room")]//Room
        [Unique.Lib.NPoco.Column("Room")]//Room
        public String Room {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]//Billing_Start_Date
        [Unique.Lib.NPoco.Column("Billing_Start_Date")]//Billing_Start_Date
        public DateTime? BillingStartDate {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]//Billing_End_Date
        [Unique.Lib.NPoco.Column("Billing_End_Date")]//Billing_End_Date
        public DateTime? BillingEndDate {get; set;}

        /// <summary>
        /// Shallow copy; since every property is a value type or String, changes to the copy never
        /// reach the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
