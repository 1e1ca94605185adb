/*
 * Decides whether two BulkImportCALTETIX3CPhone DTOBasic records hold equal values in every column
 * that SchemaDef and SchemaName list for the table, including the GUID key and the import status
 * and notes. IsMatch is static and keeps no state. It walks the columns in the same region order
 * as SchemaDef and returns false at the first pair that differs. A column added to the table but
 * not to this method therefore never affects the result. Neither argument is checked for null, so
 * a null record throws NullReferenceException at the first property read.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Utilities.BaseClass;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.BulkImportCALTETIX3CPhone
{
	/// <summary>
	/// 
	/// Compare model for this model
	/// 
	/// </summary>
	// WARNING: Your modifications to this file may be overwritten at some point, especially if this file is generated via 
	// a script.  If this file is hand-modified, consider changing to a partial class and adding your code to a non-generated file.
	public class Compare 
    {
        #region static methods

        /// <summary>
        /// 
        /// Return true if objects are equal
        /// 
        /// </summary>
        /// <param name="first"></param>
        /// <param name="second"></param>
        /// <returns></returns>
        public static bool IsMatch( DTOBasic first, DTOBasic second )
		{
            // compare properties
			if ( first.GUID != second.GUID ) return false ;
			// Status and notes are compared too, so a record does not match a copy whose import
			// status or notes have since changed.
			if ( first.ImportStatus != second.ImportStatus ) return false ;
			if ( first.ImportProcessNotes != second.ImportProcessNotes ) return false ;

            #region Hardware

            if ( first.StandardSetTemplateGUID != second.StandardSetTemplateGUID ) return false ;
			if ( first.StandardDirectoryNumber != second.StandardDirectoryNumber ) return false ;
			if ( first.MACAddress != second.MACAddress ) return false ;
			// Casting both sides to a nullable type makes this a lifted comparison: two nulls are
			// equal, a null and any value differ, and two values compare as usual.
			if ( ( short? )first.ButtonNumber != ( short? )second.ButtonNumber ) return false ;
			if ( ( bool? )first.IsPrimary != ( bool? )second.IsPrimary ) return false ;
			#endregion 

			#region Site
			if ( first.SiteGUID != second.SiteGUID ) return false ;
			if ( first.OrganizationGUID != second.OrganizationGUID ) return false ;
			if ( first.SubscriberGUID != second.SubscriberGUID ) return false ;
			if ( first.CustomerCodeGUID != second.CustomerCodeGUID ) return false ;
			if ( first.AccountGUID != second.AccountGUID ) return false ;
			// DateTime equality compares only the tick count and ignores Kind, so the same clock
			// reading marked UTC on one side and Local on the other counts as equal.
			if ( ( System.DateTime? )first.BillingStartDate != ( System.DateTime? )second.BillingStartDate ) return false ;
			if ( ( System.DateTime? )first.BillingEndDate != ( System.DateTime? )second.BillingEndDate ) return false ;
            #endregion

            #region Building

            if ( first.BuildingGUID != second.BuildingGUID ) return false ;
			if ( first.Floor != second.Floor ) return false ;
			if ( first.Room != second.Room ) return false ;
			if ( first.Jack != second.Jack ) return false ;
            #endregion

            #region CALTETIX

            if ( first.CALTETIXAddressFirstName != second.CALTETIXAddressFirstName ) return false ;
			if ( first.CALTETIXAddressLastName != second.CALTETIXAddressLastName ) return false ;
			if ( first.CALTETIXUserDomainName != second.CALTETIXUserDomainName ) return false ;
			if ( first.CALTETIXAddressMailboxName != second.CALTETIXAddressMailboxName ) return false ;
			if ( ( long? )first.CALTETIXPort != ( long? )second.CALTETIXPort ) return false ;
			if ( first.CALTETIXStationName != second.CALTETIXStationName ) return false ;
			if ( first.CALTETIXDeviceName != second.CALTETIXDeviceName ) return false ;
            #endregion 

            #region Common
            if ( first.BulkImportProjectGUID != second.BulkImportProjectGUID ) return false ;
			if ( first.BulkImportFileGUID != second.BulkImportFileGUID ) return false ;
			if ( first.ImportedRecordGUID != second.ImportedRecordGUID ) return false ;
			if ( first.ConfiguredSetGUID != second.ConfiguredSetGUID ) return false ;
			if ( first.SystemDataChangeGUID != second.SystemDataChangeGUID ) return false ;
			#endregion 

			return true;
		}
	#endregion 
    }
}
