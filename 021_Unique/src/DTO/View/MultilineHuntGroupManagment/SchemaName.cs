using System;

namespace Unique.DTO.View.MultilineHuntGroupManagment
{
	/// <summary>
	/// This is a helper class that defines the name of each field that's in the table or view corresponding to
	/// this DTO object.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Define the name of the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string TableOrViewName = "MultilineHuntGroupManagment";

		/// <summary>
		/// Define the name of the GUID field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdGUID = "GUID";

		/// <summary>
		/// Define the name of the Hunt_Group_Name field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdHuntGroupName = "Hunt_Group_Name";

		/// <summary>
		/// Define the name of the Position field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdPosition = "Position";

		/// <summary>
		/// Define the name of the Number field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdNumber = "Number";

		/// <summary>
		/// Define the name of the Port_Number field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdPortNumber = "Port_Number";

		/// <summary>
		/// Define the name of the Button_Number field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdButtonNumber = "Button_Number";

		/// <summary>
		/// Define the name of the Set_Device field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdSetDevice = "Set_Device";

		/// <summary>
		/// Define the name of the SiteGUID field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdSiteGUID = "SiteGUID";

		/// <summary>
		/// Define the name of the Site field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdSite = "Site";

		/// <summary>
		/// Define the name of the SwitchGUID field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdSwitchGUID = "SwitchGUID";

		/// <summary>
		/// Define the name of the Switch field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdSwitch = "Switch";

		/// <summary>
		/// Define the name of the Manufacturer field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdManufacturer = "Manufacturer";

		/// <summary>
		/// Define the name of the Device_Type field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdDeviceType = "Device_Type";

		/// <summary>
		/// Define the name of the SwitchType field in the MultilineHuntGroupManagment view in the database.
		/// </summary>
		public const string FdSwitchType = "SwitchType";
	}

	/// <summary>
	/// Object to define all the fields in the MultilineHuntGroupManagment view
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Gets the table or view name.
		/// </summary>
		/// <returns>Name of the table or view</returns>
		public string TableOrViewName()
		{
			// This must return the same text as SchemaDef.TableOrViewName, written exactly as the
			// view is named. The two are separate literals, and the const is compiled into the
			// assemblies that use it.
			return "MultilineHuntGroupManagment";
		}
		/// <summary>
		/// Gets the name of the GUID field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnGUID(bool includeTableName = false )
		{
			// FnGUID(true) gives "MultilineHuntGroupManagment.GUID" and FnGUID() gives "GUID".
			string res = "GUID";
			// Only a true argument adds the view name and a dot. The result carries no SQL
			// delimiters.
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the Hunt_Group_Name field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnHuntGroupName(bool includeTableName = false )
		{
			// This must stay equal to SchemaDef.FdHuntGroupName. The two are written separately.
			string res = "Hunt_Group_Name";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the Position field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnPosition(bool includeTableName = false )
		{
			// FnPosition(true) gives "MultilineHuntGroupManagment.Position".
			string res = "Position";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the Number field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnNumber(bool includeTableName = false )
		{
			// This must stay equal to SchemaDef.FdNumber. Use the qualified form wherever another
			// table in the query has a Number column.
			string res = "Number";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the Port_Number field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnPortNumber(bool includeTableName = false )
		{
			// FnPortNumber(true) gives "MultilineHuntGroupManagment.Port_Number".
			string res = "Port_Number";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the Button_Number field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnButtonNumber(bool includeTableName = false )
		{
			// Button_Number also exists in CALTETIXPhoneImportView and MultipleAppearanceListings, so
			// qualify it in joins.
			string res = "Button_Number";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the Set_Device field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnSetDevice(bool includeTableName = false )
		{
			// This must stay equal to SchemaDef.FdSetDevice.
			string res = "Set_Device";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the SiteGUID field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnSiteGUID(bool includeTableName = false )
		{
			// SiteGUID also exists in MultipleAppearanceListings. FnSiteGUID(true) gives
			// "MultilineHuntGroupManagment.SiteGUID".
			string res = "SiteGUID";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the Site field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnSite(bool includeTableName = false )
		{
			// This must stay equal to SchemaDef.FdSite.
			string res = "Site";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the SwitchGUID field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnSwitchGUID(bool includeTableName = false )
		{
			// SwitchGUID is shared with several other views here, so an unqualified reference in a
			// join is ambiguous.
			string res = "SwitchGUID";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the Switch field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnSwitch(bool includeTableName = false )
		{
			// This must stay equal to SchemaDef.FdSwitch, which is distinct from FdSwitchType.
			string res = "Switch";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the Manufacturer field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnManufacturer(bool includeTableName = false )
		{
			// FnManufacturer(true) gives "MultilineHuntGroupManagment.Manufacturer".
			string res = "Manufacturer";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the Device_Type field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnDeviceType(bool includeTableName = false )
		{
			// This must stay equal to SchemaDef.FdDeviceType.
			string res = "Device_Type";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}

		/// <summary>
		/// Gets the name of the SwitchType field.
		/// </summary>
		/// <param name="includeTableName">if set to <c>true</c> then [include name of table or view].</param>
		/// <returns>Name of the field</returns>
		public string FnSwitchType(bool includeTableName = false )
		{
			// This must stay equal to SchemaDef.FdSwitchType. Note that this name has no
			// underscore, unlike Device_Type.
			string res = "SwitchType";
			if ( includeTableName )
				res = "MultilineHuntGroupManagment." + res;
			return res;
		}
	}


}
