/*
 * Maps a row of StandardSetTemplateCiscoPhoneDoNotDisturbGroup, a child of
 * StandardSetTemplateCiscoPhone, holding one do-not-disturb flag and two text options. It follows
 * the pattern of the other records: the constructor makes the GUID key, the parent navigation
 * property is ignored, and setters report each column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
	[Serializable]
	[TableName("StandardSetTemplateCiscoPhoneDoNotDisturbGroup"), PrimaryKey("GUID", AutoIncrement = false), ExplicitColumns, DisplayModel]
	public class StandardSetTemplateCiscoPhoneDoNotDisturbGroup : CairsDBRecord<StandardSetTemplateCiscoPhoneDoNotDisturbGroup>
	{
		[ForeignKey(SourceColumn = "StandardSetTemplateCiscoPhoneGUID", TargetTable = "StandardSetTemplateCiscoPhone", TargetColumn = "GUID"), Ignore]
		public StandardSetTemplateCiscoPhone StandardSetTemplateCiscoPhoneRecord { get; set; }


		public StandardSetTemplateCiscoPhoneDoNotDisturbGroup()
		{
			GUID = Guid.NewGuid();
		}


		private System.Guid _GUID;
		[Column] public System.Guid GUID { get { return _GUID; } set { _GUID = value; MarkColumnModified("GUID"); } }

		private System.Guid _StandardSetTemplateCiscoPhoneGUID;
		[Column] public System.Guid StandardSetTemplateCiscoPhoneGUID { get { return _StandardSetTemplateCiscoPhoneGUID; } set { _StandardSetTemplateCiscoPhoneGUID = value; MarkColumnModified("StandardSetTemplateCiscoPhoneGUID"); } }

		private bool? _Do_Not_Disturb;
		/// <summary>
		/// Null means no stored value, which is distinct from an explicit false.
		/// </summary>
		[Column] public bool? Do_Not_Disturb { get { return _Do_Not_Disturb; } set { _Do_Not_Disturb = value; MarkColumnModified("Do_Not_Disturb"); } }

		private string _DND_Option;
		/// <summary>
		/// DND_Option and DND_Incoming_Call_Alert are plain strings, and this class enforces no set
		/// of allowed values.
		/// </summary>
		[Column] public string DND_Option { get { return _DND_Option; } set { _DND_Option = value; MarkColumnModified("DND_Option"); } }

		private string _DND_Incoming_Call_Alert;
		[Column] public string DND_Incoming_Call_Alert { get { return _DND_Incoming_Call_Alert; } set { _DND_Incoming_Call_Alert = value; MarkColumnModified("DND_Incoming_Call_Alert"); } }
	}
}
