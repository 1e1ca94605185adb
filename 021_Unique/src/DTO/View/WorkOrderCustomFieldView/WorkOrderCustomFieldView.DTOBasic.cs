/*
 * Declares the row type and the query type for the WorkOrderCustomFieldView view. DTOBasic has one
 * auto-property per column, and each property carries a reflection Column attribute and an NPoco
 * Column attribute that both hold the column name as a literal; the class attributes hold the view
 * name the same way. Query closes CommonQuery over DTOBasic and adds no members. Nothing here
 * shares state or needs calls in any order. The two attributes on a property are kept in step only
 * by hand, so renaming a column means editing both.
 */
using System;
using System.ComponentModel;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.WorkOrderCustomFieldView
{
    /// <summary>
    /// Implements GUIDField as well as IDTOBase. Only GUID (a Guid) and CurrentStatus (a byte, 0 to
    /// 255) are non-nullable. IsTroubleTicket is bool?, the three dates are DateTime?, and the
    /// other 35 properties are strings. Under NPoco's ExplicitColumns, a property added without the
    /// NPoco Column attribute is not mapped. C# names drop the column's underscores, so
    /// AlternateOrderNumber maps to "Alternate_Order_Number", and the numbered trouble columns run
    /// from OrderTroubleMisc1 to OrderTroubleMisc30, twenty more than the WorkOrderComplete view
    /// has.
    /// </summary>
    [TableOrView("WorkOrderCustomFieldView")]
    [TableName("WorkOrderCustomFieldView")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
	{








////////////////  Field GUID : Guid - [Not Nullable]

        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }




////////////////  Field OrderNumber : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Number")]
        [Unique.Lib.NPoco.Column("Order_Number")]
        public string OrderNumber { get; set; }




////////////////  Field AlternateOrderNumber : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Alternate_Order_Number")]
        [Unique.Lib.NPoco.Column("Alternate_Order_Number")]
        public string AlternateOrderNumber { get; set; }




////////////////  Field CurrentStatus : Byte - [Not Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Current_Status")]
        [Unique.Lib.NPoco.Column("Current_Status")]
        public byte CurrentStatus { get; set; }




////////////////  Field IsTroubleTicket : Nullable<Boolean> - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("IsTroubleTicket")]
        [Unique.Lib.NPoco.Column("IsTroubleTicket")]
        public bool? IsTroubleTicket { get; set; }




////////////////  Field OpenDate : Nullable<DateTime> - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Open_Date")]
        [Unique.Lib.NPoco.Column("Open_Date")]
        public DateTime? OpenDate { get; set; }




////////////////  Field CloseDate : Nullable<DateTime> - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Close_Date")]
        [Unique.Lib.NPoco.Column("Close_Date")]
        public DateTime? CloseDate { get; set; }




////////////////  Field DueDate : Nullable<DateTime> - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Due_Date")]
        [Unique.Lib.NPoco.Column("Due_Date")]
        public DateTime? DueDate { get; set; }




////////////////  Field Description : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Description")]
        [Unique.Lib.NPoco.Column("Description")]
        public string Description { get; set; }




////////////////  Field CustomFieldName : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Custom_Field_Name")]
        [Unique.Lib.NPoco.Column("Custom_Field_Name")]
        public string CustomFieldName { get; set; }




////////////////  Field CustomFieldValue : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Custom_Field_Value")]
        [Unique.Lib.NPoco.Column("Custom_Field_Value")]
        public string CustomFieldValue { get; set; }




////////////////  Field OrderTroubleMisc1 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_1")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_1")]
        public string OrderTroubleMisc1 { get; set; }




////////////////  Field OrderTroubleMisc2 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_2")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_2")]
        public string OrderTroubleMisc2 { get; set; }




////////////////  Field OrderTroubleMisc3 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_3")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_3")]
        public string OrderTroubleMisc3 { get; set; }




////////////////  Field OrderTroubleMisc4 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_4")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_4")]
        public string OrderTroubleMisc4 { get; set; }




////////////////  Field OrderTroubleMisc5 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_5")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_5")]
        public string OrderTroubleMisc5 { get; set; }




////////////////  Field OrderTroubleMisc6 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_6")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_6")]
        public string OrderTroubleMisc6 { get; set; }




////////////////  Field OrderTroubleMisc7 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_7")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_7")]
        public string OrderTroubleMisc7 { get; set; }




////////////////  Field OrderTroubleMisc8 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_8")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_8")]
        public string OrderTroubleMisc8 { get; set; }




////////////////  Field OrderTroubleMisc9 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_9")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_9")]
        public string OrderTroubleMisc9 { get; set; }




////////////////  Field OrderTroubleMisc10 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_10")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_10")]
        public string OrderTroubleMisc10 { get; set; }




////////////////  Field OrderTroubleMisc11 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_11")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_11")]
        public string OrderTroubleMisc11 { get; set; }




////////////////  Field OrderTroubleMisc12 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_12")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_12")]
        public string OrderTroubleMisc12 { get; set; }




////////////////  Field OrderTroubleMisc13 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_13")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_13")]
        public string OrderTroubleMisc13 { get; set; }




////////////////  Field OrderTroubleMisc14 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_14")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_14")]
        public string OrderTroubleMisc14 { get; set; }




////////////////  Field OrderTroubleMisc15 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_15")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_15")]
        public string OrderTroubleMisc15 { get; set; }




////////////////  Field OrderTroubleMisc16 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_16")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_16")]
        public string OrderTroubleMisc16 { get; set; }




////////////////  Field OrderTroubleMisc17 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_17")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_17")]
        public string OrderTroubleMisc17 { get; set; }




////////////////  Field OrderTroubleMisc18 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_18")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_18")]
        public string OrderTroubleMisc18 { get; set; }




////////////////  Field OrderTroubleMisc19 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_19")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_19")]
        public string OrderTroubleMisc19 { get; set; }




////////////////  Field OrderTroubleMisc20 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_20")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_20")]
        public string OrderTroubleMisc20 { get; set; }




////////////////  Field OrderTroubleMisc21 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_21")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_21")]
        public string OrderTroubleMisc21 { get; set; }




////////////////  Field OrderTroubleMisc22 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_22")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_22")]
        public string OrderTroubleMisc22 { get; set; }




////////////////  Field OrderTroubleMisc23 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_23")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_23")]
        public string OrderTroubleMisc23 { get; set; }




////////////////  Field OrderTroubleMisc24 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_24")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_24")]
        public string OrderTroubleMisc24 { get; set; }




////////////////  Field OrderTroubleMisc25 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_25")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_25")]
        public string OrderTroubleMisc25 { get; set; }




////////////////  Field OrderTroubleMisc26 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_26")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_26")]
        public string OrderTroubleMisc26 { get; set; }




////////////////  Field OrderTroubleMisc27 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_27")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_27")]
        public string OrderTroubleMisc27 { get; set; }




////////////////  Field OrderTroubleMisc28 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_28")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_28")]
        public string OrderTroubleMisc28 { get; set; }




////////////////  Field OrderTroubleMisc29 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_29")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_29")]
        public string OrderTroubleMisc29 { get; set; }




////////////////  Field OrderTroubleMisc30 : String - [Nullable]

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_30")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_30")]
        public string OrderTroubleMisc30 { get; set; }




		/// <summary>
		/// Creates a shallow copy of this object.
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone copies each backing value into a new object. Every property here is
			// a value type, a nullable value type or a string, so assigning a property on the copy
			// never changes the original. The cast is needed because MemberwiseClone returns
			// object, and the result is this namespace's DTOBasic, not the WorkOrderComplete one.
			return (DTOBasic)MemberwiseClone( );
		}
		
	}




    /// <summary>
    /// Adds no members; it fixes CommonQuery's type argument to this namespace's DTOBasic. That
    /// class is a different type from the DTOBasic of the WorkOrderComplete view, even though both
    /// share the name, so the namespace decides which query a caller gets.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
	{

    }
}
