/*
 * Maps one row of the Standard_Set_Template_Cisco_CTI_Phone table, a child of StandardSetTemplate
 * through StandardSetTemplateGUID, with one property per column. Each property is a private field
 * plus a setter that stores the value and then passes the column's name to the inherited
 * MarkColumnModified. The constructor creates the key through that same setter, so a new instance
 * already has GUID reported as modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
	/// <summary>
	/// ExplicitColumns maps only members tagged [Column]. Because those tags give no name, each
	/// column takes the property name, which is also the literal in that property's
	/// MarkColumnModified call. AutoIncrement = false means the database does not generate GUID, so
	/// the object supplies its own key. The table name keeps its underscores, unlike the class
	/// name, and must match the database as written.
	/// </summary>
	[Serializable]
	[TableName("Standard_Set_Template_Cisco_CTI_Phone"), PrimaryKey("GUID", AutoIncrement = false), ExplicitColumns, DisplayModel]
	public class StandardSetTemplateCiscoCtiPhone : CairsDBRecord<StandardSetTemplateCiscoCtiPhone>
	{
		/// <summary>
		/// Holds the parent StandardSetTemplate when other code loads it. Ignore keeps it out of
		/// the column mapping. Assigning it neither changes StandardSetTemplateGUID nor calls
		/// MarkColumnModified.
		/// </summary>
		[ForeignKey(SourceColumn = "StandardSetTemplateGUID", TargetTable = "StandardSetTemplate", TargetColumn = "GUID"), Ignore]
		public StandardSetTemplate StandardSetTemplateRecord { get; set; }


		public StandardSetTemplateCiscoCtiPhone()
		{
			// A new Guid for each instance gives the row its key without a database round trip;
			// any later assignment to GUID replaces it.
			GUID = Guid.NewGuid();
		}


		private System.Guid _GUID;
		/// <summary>
		/// The setter does not compare with the old value, so assigning the same value again still
		/// reports the column.
		/// </summary>
		[Column] public System.Guid GUID { get { return _GUID; } set { _GUID = value; MarkColumnModified("GUID"); } }

		private System.Guid _StandardSetTemplateGUID;
		/// <summary>
		/// The constructor leaves this at its default. A caller assigns the parent's GUID here to
		/// link the row, as the ForeignKey attribute above describes.
		/// </summary>
		[Column] public System.Guid StandardSetTemplateGUID { get { return _StandardSetTemplateGUID; } set { _StandardSetTemplateGUID = value; MarkColumnModified("StandardSetTemplateGUID"); } }

		private string _Description;
		[Column] public string Description { get { return _Description; } set { _Description = value; MarkColumnModified("Description"); } }

		private string _Device_Pool;
		[Column] public string Device_Pool { get { return _Device_Pool; } set { _Device_Pool = value; MarkColumnModified("Device_Pool"); } }

		private string _Common_Device_Configuration;
		[Column] public string Common_Device_Configuration { get { return _Common_Device_Configuration; } set { _Common_Device_Configuration = value; MarkColumnModified("Common_Device_Configuration"); } }

		private string _Calling_Search_Space;
		[Column] public string Calling_Search_Space { get { return _Calling_Search_Space; } set { _Calling_Search_Space = value; MarkColumnModified("Calling_Search_Space"); } }

		private string _Location;
		[Column] public string Location { get { return _Location; } set { _Location = value; MarkColumnModified("Location"); } }

		private string _User_Locale;
		[Column] public string User_Locale { get { return _User_Locale; } set { _User_Locale = value; MarkColumnModified("User_Locale"); } }

		private string _Media_Resource_Group_List;
		[Column] public string Media_Resource_Group_List { get { return _Media_Resource_Group_List; } set { _Media_Resource_Group_List = value; MarkColumnModified("Media_Resource_Group_List"); } }

		private string _Network_Hold_MOH_Audio_Source;
		[Column] public string Network_Hold_MOH_Audio_Source { get { return _Network_Hold_MOH_Audio_Source; } set { _Network_Hold_MOH_Audio_Source = value; MarkColumnModified("Network_Hold_MOH_Audio_Source"); } }

		private string _User_Hold_MOH_Audio_Source;
		[Column] public string User_Hold_MOH_Audio_Source { get { return _User_Hold_MOH_Audio_Source; } set { _User_Hold_MOH_Audio_Source = value; MarkColumnModified("User_Hold_MOH_Audio_Source"); } }

		private byte? _Use_Trusted_Relay_Point;
		/// <summary>
		/// This is a nullable byte code rather than a flag; the setter accepts any value from 0 to
		/// 255, or null.
		/// </summary>
		[Column] public byte? Use_Trusted_Relay_Point { get { return _Use_Trusted_Relay_Point; } set { _Use_Trusted_Relay_Point = value; MarkColumnModified("Use_Trusted_Relay_Point"); } }

		private string _Calling_Party_Transformation_Calling_Search_Space;
		[Column] public string Calling_Party_Transformation_Calling_Search_Space { get { return _Calling_Party_Transformation_Calling_Search_Space; } set { _Calling_Party_Transformation_Calling_Search_Space = value; MarkColumnModified("Calling_Party_Transformation_Calling_Search_Space"); } }

		private string _GeoLocation;
		[Column] public string GeoLocation { get { return _GeoLocation; } set { _GeoLocation = value; MarkColumnModified("GeoLocation"); } }

		private bool? _Use_Device_Pool_Calling_Party_Transformation_CSS;
		[Column] public bool? Use_Device_Pool_Calling_Party_Transformation_CSS { get { return _Use_Device_Pool_Calling_Party_Transformation_CSS; } set { _Use_Device_Pool_Calling_Party_Transformation_CSS = value; MarkColumnModified("Use_Device_Pool_Calling_Party_Transformation_CSS"); } }

		private string _CTI_Miscellaneous_1;
		[Column] public string CTI_Miscellaneous_1 { get { return _CTI_Miscellaneous_1; } set { _CTI_Miscellaneous_1 = value; MarkColumnModified("CTI_Miscellaneous_1"); } }

		private string _CTI_Miscellaneous_2;
		[Column] public string CTI_Miscellaneous_2 { get { return _CTI_Miscellaneous_2; } set { _CTI_Miscellaneous_2 = value; MarkColumnModified("CTI_Miscellaneous_2"); } }

		private string _CTI_Miscellaneous_3;
		[Column] public string CTI_Miscellaneous_3 { get { return _CTI_Miscellaneous_3; } set { _CTI_Miscellaneous_3 = value; MarkColumnModified("CTI_Miscellaneous_3"); } }

		private string _CTI_Miscellaneous_4;
		[Column] public string CTI_Miscellaneous_4 { get { return _CTI_Miscellaneous_4; } set { _CTI_Miscellaneous_4 = value; MarkColumnModified("CTI_Miscellaneous_4"); } }

		private string _CTI_Miscellaneous_5;
		[Column] public string CTI_Miscellaneous_5 { get { return _CTI_Miscellaneous_5; } set { _CTI_Miscellaneous_5 = value; MarkColumnModified("CTI_Miscellaneous_5"); } }
	}
}
