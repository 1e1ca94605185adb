/*
 * Resolves column names of the BulkImportHardware table at run time. There is one Fn method for
 * each column that this namespace's DTOBasic maps, in the same order and with the same literals as
 * its Column attributes. Each method returns the bare name or, when includeTableName is true,
 * "BulkImportHardware." followed by it. The class keeps no state and implements only the billable
 * and base record interfaces. Adding or renaming a column in DTOBasic needs a matching change
 * here, since nothing ties the two together at compile time.
 */
using System;
using System.Xml.Serialization;
using Unique.Utilities.DTO.Reflection;
using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.BulkImportHardware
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
	public class SchemaName : IBulkImportRecordBillable, IBulkImportRecordBase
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
            // The table name is a literal here and is written again as the prefix in every Fn
            // method, so a rename must touch all of them.
            return "BulkImportHardware";
        }
        #endregion
		#region methods

        #region Hardware

        /// <summary>
        /// Example: FnGUID() returns "GUID", and FnGUID(true) returns "BulkImportHardware.GUID".
        /// </summary>
        public string FnGUID( bool includeTableName = false )
		{ 
			string ret = "GUID";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		/// <summary>
		/// Import_Status maps to DTOBasic.ImportStatus, a byte property.
		/// </summary>
		public string FnImportStatus( bool includeTableName = false )
		{ 
			string ret = "Import_Status";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnImportProcessNotes( bool includeTableName = false )
		{ 
			string ret = "Import_Process_Notes";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}
        #endregion

        #region Hardware
        /// <summary>
        /// This matches the Hardware_Identifier column attribute on DTOBasic.HardwareIdentifier:
        /// the property name has no underscores, but the column name does.
        /// </summary>
        public string FnHardwareIdentifier( bool includeTableName = false )
		{ 
			string ret = "Hardware_Identifier";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnHardwarePurchaseDate( bool includeTableName = false )
		{ 
			string ret = "Hardware_Purchase_Date";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		/// <summary>
		/// GUID-valued columns here, like HardwareTypeGUID and VendorGUID, join words without
		/// underscores, unlike the other multi-word columns.
		/// </summary>
		public string FnHardwareTypeGUID( bool includeTableName = false )
		{ 
			string ret = "HardwareTypeGUID";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnVendorGUID( bool includeTableName = false )
		{ 
			string ret = "VendorGUID";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}
        #endregion 

        #region Site
        /// <summary>
        /// The Site region repeats names from the BulkImportCALTETIX3CPhone SchemaName, but the prefix
        /// here is this table's. The two classes therefore give different qualified names for the
        /// same column.
        /// </summary>
        public string FnSiteGUID( bool includeTableName = false )
		{ 
			string ret = "SiteGUID";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnOrganizationGUID( bool includeTableName = false )
		{ 
			string ret = "OrganizationGUID";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnSubscriberGUID( bool includeTableName = false )
		{ 
			string ret = "SubscriberGUID";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnCustomerCodeGUID( bool includeTableName = false )
		{ 
			string ret = "CustomerCodeGUID";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnAccountGUID( bool includeTableName = false )
		{ 
			string ret = "AccountGUID";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		/// <summary>
		/// This column backs IDateRange.StartDate on DTOBasic, where a null value reads as
		/// DateTime.MinValue. A query on this column sees the stored null, not that substitute.
		/// </summary>
		public string FnBillingStartDate( bool includeTableName = false )
		{ 
			string ret = "Billing_Start_Date";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		/// <summary>
		/// This column backs IDateRange.EndDate on DTOBasic, which passes the value through
		/// unchanged.
		/// </summary>
		public string FnBillingEndDate( bool includeTableName = false )
		{ 
			string ret = "Billing_End_Date";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}
        #endregion 

        #region Shipping

        /// <summary>
        /// These Shipping methods cover the Hardware_ columns of DTOBasic's Shipping region, in the
        /// same order as their properties.
        /// </summary>
        public string FnHardwareManufacturer( bool includeTableName = false )
		{ 
			string ret = "Hardware_Manufacturer";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnHardwareModelNumber( bool includeTableName = false )
		{ 
			string ret = "Hardware_Model_Number";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnHardwareModelDescription( bool includeTableName = false )
		{ 
			string ret = "Hardware_Model_Description";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnHardwareUserName( bool includeTableName = false )
		{ 
			string ret = "Hardware_User_Name";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnHardwareUserPhone( bool includeTableName = false )
		{ 
			string ret = "Hardware_User_Phone";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnHardwareUserEmail( bool includeTableName = false )
		{ 
			string ret = "Hardware_User_Email";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnHardwareMemo( bool includeTableName = false )
		{ 
			string ret = "Hardware_Memo";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		/// <summary>
		/// Example: FnHardwareDate2(true) returns "BulkImportHardware.Hardware_Date_2". The
		/// numbered columns differ only in their final digit.
		/// </summary>
		public string FnHardwareDate1( bool includeTableName = false )
		{ 
			string ret = "Hardware_Date_1";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnHardwareDate2( bool includeTableName = false )
		{ 
			string ret = "Hardware_Date_2";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnHardwareDate3( bool includeTableName = false )
		{ 
			string ret = "Hardware_Date_3";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		/// <summary>
		/// The five Misc columns are numbered 1 to 5, each with its own method; no method takes the
		/// number as an argument.
		/// </summary>
		public string FnHardwareMisc1( bool includeTableName = false )
		{ 
			string ret = "Hardware_Misc_1";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnHardwareMisc2( bool includeTableName = false )
		{ 
			string ret = "Hardware_Misc_2";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnHardwareMisc3( bool includeTableName = false )
		{ 
			string ret = "Hardware_Misc_3";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnHardwareMisc4( bool includeTableName = false )
		{ 
			string ret = "Hardware_Misc_4";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		/// <summary>
		/// Hardware_Misc_5 is the last numbered column, so a sixth would need both a new DTOBasic
		/// property and a new method here.
		/// </summary>
		public string FnHardwareMisc5( bool includeTableName = false )
		{ 
			string ret = "Hardware_Misc_5";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}
        #endregion

        #region Common

        /// <summary>
        /// Unlike BulkImportCALTETIX3CPhone, this table has no ConfiguredSetGUID or SystemDataChangeGUID
        /// column. This class offers only these three Common names.
        /// </summary>
        public string FnBulkImportProjectGUID( bool includeTableName = false )
		{ 
			string ret = "BulkImportProjectGUID";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnBulkImportFileGUID( bool includeTableName = false )
		{ 
			string ret = "BulkImportFileGUID";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			return ret;
		}

		public string FnImportedRecordGUID( bool includeTableName = false )
		{ 
			string ret = "ImportedRecordGUID";
			if ( includeTableName )
			{
				ret = "BulkImportHardware." + ret; 
			}

			// As with every Fn method, the result is the bare or prefixed literal and never
			// depends on any instance state.
			return ret;
		}

        #endregion 
		#endregion 
	}
}
