/*
 * Maps a row of StandardSetTemplateCiscoPhoneCertificationAuthorityProxy, a child of the
 * StandardSetTemplateCiscoPhone record through StandardSetTemplateCiscoPhoneGUID. Every column
 * apart from the keys is a string, including the key sizes and the completion value, so any
 * parsing or validation happens outside this class. Setters report each assigned column through
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
	[Serializable]
	[TableName("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy"), PrimaryKey("GUID", AutoIncrement = false), ExplicitColumns, DisplayModel]
	public class StandardSetTemplateCiscoPhoneCertificationAuthorityProxy : CairsDBRecord<StandardSetTemplateCiscoPhoneCertificationAuthorityProxy>
	{
		/// <summary>
		/// The parent here is StandardSetTemplateCiscoPhone, not StandardSetTemplate. The mapper
		/// ignores this property, and this class neither fills it nor checks it.
		/// </summary>
		[ForeignKey(SourceColumn = "StandardSetTemplateCiscoPhoneGUID", TargetTable = "StandardSetTemplateCiscoPhone", TargetColumn = "GUID"), Ignore]
		public StandardSetTemplateCiscoPhone StandardSetTemplateCiscoPhoneRecord { get; set; }


		public StandardSetTemplateCiscoPhoneCertificationAuthorityProxy()
		{
			// This creates the client-side key, and because it goes through the setter, GUID is
			// marked as modified.
			GUID = Guid.NewGuid();
		}


		private System.Guid _GUID;
		[Column] public System.Guid GUID { get { return _GUID; } set { _GUID = value; MarkColumnModified("GUID"); } }

		private System.Guid _StandardSetTemplateCiscoPhoneGUID;
		/// <summary>
		/// This holds the parent phone record's GUID; the constructor leaves it at its default.
		/// </summary>
		[Column] public System.Guid StandardSetTemplateCiscoPhoneGUID { get { return _StandardSetTemplateCiscoPhoneGUID; } set { _StandardSetTemplateCiscoPhoneGUID = value; MarkColumnModified("StandardSetTemplateCiscoPhoneGUID"); } }

		private string _Certificate_Operation;
		[Column] public string Certificate_Operation { get { return _Certificate_Operation; } set { _Certificate_Operation = value; MarkColumnModified("Certificate_Operation"); } }

		private string _Authentication_Mode;
		[Column] public string Authentication_Mode { get { return _Authentication_Mode; } set { _Authentication_Mode = value; MarkColumnModified("Authentication_Mode"); } }

		private string _Authentication_String;
		[Column] public string Authentication_String { get { return _Authentication_String; } set { _Authentication_String = value; MarkColumnModified("Authentication_String"); } }

		private string _Key_Order;
		[Column] public string Key_Order { get { return _Key_Order; } set { _Key_Order = value; MarkColumnModified("Key_Order"); } }

		private string _RSA_Key_Size;
		/// <summary>
		/// RSA_Key_Size and EC_Key_Size are strings, so a size such as 2048 is held as text, and
		/// this class does not range-check it.
		/// </summary>
		[Column] public string RSA_Key_Size { get { return _RSA_Key_Size; } set { _RSA_Key_Size = value; MarkColumnModified("RSA_Key_Size"); } }

		private string _EC_Key_Size;
		[Column] public string EC_Key_Size { get { return _EC_Key_Size; } set { _EC_Key_Size = value; MarkColumnModified("EC_Key_Size"); } }

		private string _Operation_Completes_By;
		/// <summary>
		/// Operation_Completes_By is a string rather than a date type, so this class imposes no
		/// date format.
		/// </summary>
		[Column] public string Operation_Completes_By { get { return _Operation_Completes_By; } set { _Operation_Completes_By = value; MarkColumnModified("Operation_Completes_By"); } }

		private string _Certificate_Operation_Status;
		[Column] public string Certificate_Operation_Status { get { return _Certificate_Operation_Status; } set { _Certificate_Operation_Status = value; MarkColumnModified("Certificate_Operation_Status"); } }

		private string _Note;
		[Column] public string Note { get { return _Note; } set { _Note = value; MarkColumnModified("Note"); } }
	}
}
