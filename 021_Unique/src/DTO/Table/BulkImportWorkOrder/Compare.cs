/*
 * Decides whether two DTOBasic records of the BulkImportWorkOrder table hold equal values, one
 * property at a time. IsMatch reads 58 properties whose names match the Fd constants in SchemaDef,
 * in the same order. It compares each pair with the != operator of that property's type. The first
 * unequal pair ends the method with false, so later properties are never read. It returns true
 * only when all 58 pairs are equal, and the class keeps no state, so calls need no particular
 * order.
 */
using System;

namespace Unique.DTO.Table.BulkImportWorkOrder
{
    /// <summary>
    /// Compares DTOs of the table source named BulkImportWorkOrder.
    /// </summary>    
    public class Compare
    {
		/// <summary>
        /// Compare the values of the two input DTO objects.
        /// </summary>
        /// <param name="first">The first DTO.</param>
        /// <param name="second">The second DTO.</param>
        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {

            // GUID is checked first. If either argument is a null reference, reading this property
            // throws NullReferenceException before any comparison, so callers must pass two
            // non-null objects.
            if (first.GUID != second.GUID)
                return false;
            // Each check uses the property type's own != operator. For a reference type without an
            // overloaded operator this is a reference test, while string compares its characters.
            if (first.ImportStatus != second.ImportStatus)
                return false;
            if (first.ImportProcessNotes != second.ImportProcessNotes)
                return false;
            if (first.OrderNumber != second.OrderNumber)
                return false;
            if (first.GeneralOrderNumber != second.GeneralOrderNumber)
                return false;
            if (first.SiteGUID != second.SiteGUID)
                return false;
            if (first.WorkFlowGUID != second.WorkFlowGUID)
                return false;
            if (first.Description != second.Description)
                return false;
            // OpenDate, CloseDate and later DueDate are compared with no tolerance or rounding
            // applied here, so any difference the operator detects ends the method with false.
            if (first.OpenDate != second.OpenDate)
                return false;
            if (first.CloseDate != second.CloseDate)
                return false;
            if (first.BuildingGUID != second.BuildingGUID)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            if (first.OrganizationGUID != second.OrganizationGUID)
                return false;
            if (first.SubscriberGUID != second.SubscriberGUID)
                return false;
            if (first.CustomerCodeGUID != second.CustomerCodeGUID)
                return false;
            if (first.AccountGUID != second.AccountGUID)
                return false;
            if (first.AlternateOrderNumber != second.AlternateOrderNumber)
                return false;
            if (first.ContactName != second.ContactName)
                return false;
            if (first.ContactPhone != second.ContactPhone)
                return false;
            if (first.TCOGuid != second.TCOGuid)
                return false;
            if (first.DueDate != second.DueDate)
                return false;
            if (first.WorkOrderCategoryGUID != second.WorkOrderCategoryGUID)
                return false;
            if (first.NoteSubject != second.NoteSubject)
                return false;
            if (first.NoteText != second.NoteText)
                return false;
            if (first.NoteCategory != second.NoteCategory)
                return false;
            // The thirty OrderTroubleMisc properties are checked one by one in numeric order.
            // Example: two records that differ only in OrderTroubleMisc30 pass the first 54 checks
            // and fail at the 55th.
            if (first.OrderTroubleMisc1 != second.OrderTroubleMisc1)
                return false;
            if (first.OrderTroubleMisc2 != second.OrderTroubleMisc2)
                return false;
            if (first.OrderTroubleMisc3 != second.OrderTroubleMisc3)
                return false;
            if (first.OrderTroubleMisc4 != second.OrderTroubleMisc4)
                return false;
            if (first.OrderTroubleMisc5 != second.OrderTroubleMisc5)
                return false;
            if (first.OrderTroubleMisc6 != second.OrderTroubleMisc6)
                return false;
            if (first.OrderTroubleMisc7 != second.OrderTroubleMisc7)
                return false;
            if (first.OrderTroubleMisc8 != second.OrderTroubleMisc8)
                return false;
            if (first.OrderTroubleMisc9 != second.OrderTroubleMisc9)
                return false;
            if (first.OrderTroubleMisc10 != second.OrderTroubleMisc10)
                return false;
            if (first.OrderTroubleMisc11 != second.OrderTroubleMisc11)
                return false;
            if (first.OrderTroubleMisc12 != second.OrderTroubleMisc12)
                return false;
            if (first.OrderTroubleMisc13 != second.OrderTroubleMisc13)
                return false;
            if (first.OrderTroubleMisc14 != second.OrderTroubleMisc14)
                return false;
            if (first.OrderTroubleMisc15 != second.OrderTroubleMisc15)
                return false;
            if (first.OrderTroubleMisc16 != second.OrderTroubleMisc16)
                return false;
            if (first.OrderTroubleMisc17 != second.OrderTroubleMisc17)
                return false;
            if (first.OrderTroubleMisc18 != second.OrderTroubleMisc18)
                return false;
            if (first.OrderTroubleMisc19 != second.OrderTroubleMisc19)
                return false;
            if (first.OrderTroubleMisc20 != second.OrderTroubleMisc20)
                return false;
            if (first.OrderTroubleMisc21 != second.OrderTroubleMisc21)
                return false;
            if (first.OrderTroubleMisc22 != second.OrderTroubleMisc22)
                return false;
            if (first.OrderTroubleMisc23 != second.OrderTroubleMisc23)
                return false;
            if (first.OrderTroubleMisc24 != second.OrderTroubleMisc24)
                return false;
            if (first.OrderTroubleMisc25 != second.OrderTroubleMisc25)
                return false;
            if (first.OrderTroubleMisc26 != second.OrderTroubleMisc26)
                return false;
            if (first.OrderTroubleMisc27 != second.OrderTroubleMisc27)
                return false;
            if (first.OrderTroubleMisc28 != second.OrderTroubleMisc28)
                return false;
            if (first.OrderTroubleMisc29 != second.OrderTroubleMisc29)
                return false;
            if (first.OrderTroubleMisc30 != second.OrderTroubleMisc30)
                return false;
            // BulkImportProjectGUID, BulkImportFileGUID and ImportedRecordGUID are compared like
            // any other value, so two records with identical work-order data still fail to match
            // when any of these three differ.
            if (first.BulkImportProjectGUID != second.BulkImportProjectGUID)
                return false;
            if (first.BulkImportFileGUID != second.BulkImportFileGUID)
                return false;
            if (first.ImportedRecordGUID != second.ImportedRecordGUID)
                return false;

            // Reached only after every one of the 58 checks found equal values. A property that
            // has no check above plays no part in the result.
            return true;           
        }
    }
}
