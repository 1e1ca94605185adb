/*
 * Maps a row of StandardSetTemplateCiscoPhone, a child of StandardSetTemplate, using the same
 * field-plus-setter pattern as the CTI phone record. Each setter reports its column name to
 * MarkColumnModified, and the constructor creates the GUID key. This record's GUID is the parent
 * key that the certification authority proxy, device information and do-not-disturb records refer
 * to.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
	[Serializable]
	[TableName("StandardSetTemplateCiscoPhone"), PrimaryKey("GUID", AutoIncrement = false), ExplicitColumns, DisplayModel]
	public class StandardSetTemplateCiscoPhone : CairsDBRecord<StandardSetTemplateCiscoPhone>
	{
		/// <summary>
		/// This property is not mapped and is not kept in step with StandardSetTemplateGUID; only
		/// that GUID column persists the link.
		/// </summary>
		[ForeignKey(SourceColumn = "StandardSetTemplateGUID", TargetTable = "StandardSetTemplate", TargetColumn = "GUID"), Ignore]
		public StandardSetTemplate StandardSetTemplateRecord { get; set; }


		public StandardSetTemplateCiscoPhone()
		{
			// The key comes from the object and not from the database, because AutoIncrement is
			// false. Child records copy this value into their StandardSetTemplateCiscoPhoneGUID.
			GUID = Guid.NewGuid();
		}


		private System.Guid _GUID;
		[Column] public System.Guid GUID { get { return _GUID; } set { _GUID = value; MarkColumnModified("GUID"); } }

		private System.Guid _StandardSetTemplateGUID;
		[Column] public System.Guid StandardSetTemplateGUID { get { return _StandardSetTemplateGUID; } set { _StandardSetTemplateGUID = value; MarkColumnModified("StandardSetTemplateGUID"); } }

		private string _Phone_Model_Name;
		[Column] public string Phone_Model_Name { get { return _Phone_Model_Name; } set { _Phone_Model_Name = value; MarkColumnModified("Phone_Model_Name"); } }

		private string _Phone_Template_Name;
		[Column] public string Phone_Template_Name { get { return _Phone_Template_Name; } set { _Phone_Template_Name = value; MarkColumnModified("Phone_Template_Name"); } }

		private string _Description;
		[Column] public string Description { get { return _Description; } set { _Description = value; MarkColumnModified("Description"); } }

		private string _Device_Pool;
		[Column] public string Device_Pool { get { return _Device_Pool; } set { _Device_Pool = value; MarkColumnModified("Device_Pool"); } }

		private byte? _Device_Class;
		/// <summary>
		/// Device_Class is a nullable byte code, and this class does not define its values.
		/// </summary>
		[Column] public byte? Device_Class { get { return _Device_Class; } set { _Device_Class = value; MarkColumnModified("Device_Class"); } }

		private string _CUCM_Miscellaneous_1;
		/// <summary>
		/// There are five free-form CUCM_Miscellaneous string columns, and MarkColumnModified
		/// tracks each one separately.
		/// </summary>
		[Column] public string CUCM_Miscellaneous_1 { get { return _CUCM_Miscellaneous_1; } set { _CUCM_Miscellaneous_1 = value; MarkColumnModified("CUCM_Miscellaneous_1"); } }

		private string _CUCM_Miscellaneous_2;
		[Column] public string CUCM_Miscellaneous_2 { get { return _CUCM_Miscellaneous_2; } set { _CUCM_Miscellaneous_2 = value; MarkColumnModified("CUCM_Miscellaneous_2"); } }

		private string _CUCM_Miscellaneous_3;
		[Column] public string CUCM_Miscellaneous_3 { get { return _CUCM_Miscellaneous_3; } set { _CUCM_Miscellaneous_3 = value; MarkColumnModified("CUCM_Miscellaneous_3"); } }

		private string _CUCM_Miscellaneous_4;
		[Column] public string CUCM_Miscellaneous_4 { get { return _CUCM_Miscellaneous_4; } set { _CUCM_Miscellaneous_4 = value; MarkColumnModified("CUCM_Miscellaneous_4"); } }

		private string _CUCM_Miscellaneous_5;
		[Column] public string CUCM_Miscellaneous_5 { get { return _CUCM_Miscellaneous_5; } set { _CUCM_Miscellaneous_5 = value; MarkColumnModified("CUCM_Miscellaneous_5"); } }

		private string _Protocol;
		/// <summary>
		/// Protocol is stored as text, and this class enforces no fixed set of values.
		/// </summary>
		[Column] public string Protocol { get { return _Protocol; } set { _Protocol = value; MarkColumnModified("Protocol"); } }
	}
}
