/*
 * Resolves column names of the BulkImportCALTETIX3CPhone table at run time. Each Fn method returns
 * one column name, bare by default, or with the table name and a dot in front when
 * includeTableName is true. The literals repeat the values of the matching SchemaDef constants
 * rather than reading them, so a renamed column must be changed in both files. The class has no
 * fields, so every call with the same argument returns the same string. It implements the
 * standard-set, location, billable and base record interfaces, while the BulkImportHardware
 * SchemaName implements only the last two.
 */
using System;
using System.Xml.Serialization;
using Unique.Utilities.DTO.Reflection;
using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.BulkImportCALTETIX3CPhone
{
	// WARNING: Your modifications to this file may be overwritten at some point, especially if this file is generated via 
	// a script.  If this file is hand-modified, consider changing to a partial class and adding your code to a non-generated file.
	/// <summary>
	/// 
	/// This class has convenience methods to resolve column names at runtime/debug time
	/// Faster than string reflection and also helps reduce typos when syncing model objects 
	/// and dependent code.
	/// 
	/// </summary>
	[Serializable]
	public class SchemaName : IBulkImportRecordStandardSet, IBulkImportRecordLocation, IBulkImportRecordBillable, IBulkImportRecordBase
    {
        #region interface IDBTableSchemaName

        /// <summary>
        /// 
        /// Get the name of the timable and/or view in the database for this DTO
        /// 
        /// </summary>
        /// <returns></returns>
        public string TableOrViewName()
        {
            // The table name comes from SchemaDef, but every Fn method below writes the same name
            // again as its own literal prefix. Renaming the table means changing
            // SchemaDef.TableOrViewName and each "BulkImportCALTETIX3CPhone." prefix together.
            return SchemaDef.TableOrViewName;
        }
        #endregion
		#region methods

        #region Hardware

        /// <summary>
        /// Returns the primary key column, and SchemaDef.FdGUID holds the same bare value.
        /// </summary>
        public string FnGUID( bool includeTableName = false )
		{ 
			string ret = "GUID";
			// Only the prefix depends on includeTableName; the column part is the same in both
			// cases.
			if ( includeTableName )
			{
				// No brackets or quotes are added, so the qualified form works only while the
				// table and column names need no quoting. Example: FnGUID(true) returns
				// "BulkImportCALTETIX3CPhone.GUID".
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		/// <summary>
		/// Column names use underscores where property names do not: the ImportStatus property maps
		/// to "Import_Status", so SQL built from these names must use the Fn result, not the
		/// property name.
		/// </summary>
		public string FnImportStatus( bool includeTableName = false )
		{ 
			string ret = "Import_Status";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnImportProcessNotes( bool includeTableName = false )
		{ 
			string ret = "Import_Process_Notes";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}
        #endregion 

        #region Hardware

        /// <summary>
        /// No single rule turns a property name into its column. This one keeps the name as it is,
        /// while the next gives "Standard_Directory_Number", so each Fn method holds its own
        /// literal.
        /// </summary>
        public string FnStandardSetTemplateGUID( bool includeTableName = false )
		{ 
			string ret = "StandardSetTemplateGUID";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnStandardDirectoryNumber( bool includeTableName = false )
		{ 
			string ret = "Standard_Directory_Number";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnMACAddress( bool includeTableName = false )
		{ 
			string ret = "MAC_Address";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		/// <summary>
		/// Example: FnButtonNumber(false) returns "Button_Number". The default is false, so
		/// FnButtonNumber() gives the same string.
		/// </summary>
		public string FnButtonNumber( bool includeTableName = false )
		{ 
			string ret = "Button_Number";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnIsPrimary( bool includeTableName = false )
		{ 
			string ret = "Is_Primary";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

        #endregion 

        #region Site
        /// <summary>
        /// The Site methods return the same bare names as the BulkImportHardware SchemaName, so
        /// code that passes false gets one string for either table.
        /// </summary>
        public string FnSiteGUID( bool includeTableName = false )
		{ 
			string ret = "SiteGUID";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnOrganizationGUID( bool includeTableName = false )
		{ 
			string ret = "OrganizationGUID";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnSubscriberGUID( bool includeTableName = false )
		{ 
			string ret = "SubscriberGUID";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnCustomerCodeGUID( bool includeTableName = false )
		{ 
			string ret = "CustomerCodeGUID";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnAccountGUID( bool includeTableName = false )
		{ 
			string ret = "AccountGUID";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		/// <summary>
		/// Example: FnBillingStartDate() returns "Billing_Start_Date", and FnBillingStartDate(true)
		/// returns "BulkImportCALTETIX3CPhone.Billing_Start_Date".
		/// </summary>
		public string FnBillingStartDate( bool includeTableName = false )
		{ 
			string ret = "Billing_Start_Date";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnBillingEndDate( bool includeTableName = false )
		{ 
			string ret = "Billing_End_Date";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}
        #endregion

        #region Building

        /// <summary>
        /// The Building group (GUID plus floor, room and jack) exists in this table and not in
        /// BulkImportHardware, whose SchemaName has no such methods.
        /// </summary>
        public string FnBuildingGUID( bool includeTableName = false )
		{ 
			string ret = "BuildingGUID";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnFloor( bool includeTableName = false )
		{ 
			string ret = "Floor";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnRoom( bool includeTableName = false )
		{ 
			string ret = "Room";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnJack( bool includeTableName = false )
		{ 
			string ret = "Jack";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

        #endregion

        #region CALTETIX

        /// <summary>
        /// CALTETIX columns keep that prefix in both the property name and the column name, with
        /// underscores between words in the column.
        /// </summary>
        public string FnCALTETIXAddressFirstName( bool includeTableName = false )
		{ 
			string ret = "CALTETIX_Address_First_Name";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnCALTETIXAddressLastName( bool includeTableName = false )
		{ 
			string ret = "CALTETIX_Address_Last_Name";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnCALTETIXUserDomainName( bool includeTableName = false )
		{ 
			string ret = "CALTETIX_User_Domain_Name";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnCALTETIXAddressMailboxName( bool includeTableName = false )
		{ 
			string ret = "CALTETIX_Address_Mailbox_Name";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		/// <summary>
		/// Example: FnCALTETIXPort(true) returns "BulkImportCALTETIX3CPhone.CALTETIX_Port".
		/// </summary>
		public string FnCALTETIXPort( bool includeTableName = false )
		{ 
			string ret = "CALTETIX_Port";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnCALTETIXStationName( bool includeTableName = false )
		{ 
			string ret = "CALTETIX_Station_Name";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnCALTETIXDeviceName( bool includeTableName = false )
		{ 
			string ret = "CALTETIX_Device_Name";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}
        #endregion 

        #region Common

        /// <summary>
        /// The Common group here has five methods, two more than the BulkImportHardware SchemaName,
        /// matching the five Common fields that Compare.IsMatch checks.
        /// </summary>
        public string FnBulkImportProjectGUID( bool includeTableName = false )
		{ 
			string ret = "BulkImportProjectGUID";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnBulkImportFileGUID( bool includeTableName = false )
		{ 
			string ret = "BulkImportFileGUID";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		/// <summary>
		/// Columns whose name ends in GUID join their words without underscores, while multi-word
		/// columns of other kinds use them.
		/// </summary>
		public string FnImportedRecordGUID( bool includeTableName = false )
		{ 
			string ret = "ImportedRecordGUID";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnConfiguredSetGUID( bool includeTableName = false )
		{ 
			string ret = "ConfiguredSetGUID";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			return ret;
		}

		public string FnSystemDataChangeGUID( bool includeTableName = false )
		{ 
			string ret = "SystemDataChangeGUID";
			if ( includeTableName )
			{
				ret = "BulkImportCALTETIX3CPhone." + ret; 
			}

			// Every Fn method ends the same way: ret is either the bare literal or the prefixed
			// one, never null or empty.
			return ret;
		}

        #endregion 
		#endregion 
	}
}
