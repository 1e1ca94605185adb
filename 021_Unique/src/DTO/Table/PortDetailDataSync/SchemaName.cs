/*
 * Builds the PortDetailDataSync table name and each column name as strings; Query.GetHelper pairs
 * this class with DTOBasic through InstanceTableQuery. Each Fn method starts from a fixed column
 * literal and prefixes it with SchemaDef.TableOrViewName and a dot only when includeTableName is
 * true; the default false leaves it bare. The methods share no state, so any call order gives the
 * same results. The column literals match SchemaDef's constants but are written out again, so a
 * rename must be made in both files.
 */
#pragma warning disable 1591     // Missing XML Comment
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.PortDetailDataSync
{
    public class SchemaName
    {
		/// <summary>
		/// Returns a literal equal to SchemaDef.TableOrViewName rather than reading the constant.
		/// </summary>
		public string TableOrViewName()
		{
			return "PortDetailDataSync";
		}

		/// <summary>
		/// FnGUID(true) gives "PortDetailDataSync.GUID", while FnGUID() gives "GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string columnName = "GUID";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// The qualifier is added by plain string concatenation, with no quoting or bracketing of
		/// either part.
		/// </summary>
		public string FnSyncProjectGUID(bool includeTableName = false)
		{
			string columnName = "SyncProjectGUID";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// FnProcessingState(true) yields "PortDetailDataSync.Processing_State"; the underscore
		/// form is the column name, not the property name ProcessingState.
		/// </summary>
		public string FnProcessingState(bool includeTableName = false)
		{
			string columnName = "Processing_State";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// FnRecordState() gives "Record_State", and the qualified form is
		/// "PortDetailDataSync.Record_State".
		/// </summary>
		public string FnRecordState(bool includeTableName = false)
		{
			string columnName = "Record_State";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// Status needs no underscore form: the property and the column share the name, so
		/// FnStatus() returns "Status".
		/// </summary>
		public string FnStatus(bool includeTableName = false)
		{
			string columnName = "Status";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnPortDetailGUID(bool includeTableName = false)
		{
			string columnName = "PortDetailGUID";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// Each CAIRS method returns its partner's column name with _CAIRS appended, here
		/// PortDetailGUID_CAIRS next to PortDetailGUID.
		/// </summary>
		public string FnPortDetailGUIDCAIRS(bool includeTableName = false)
		{
			string columnName = "PortDetailGUID_CAIRS";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnPortGroupGUID(bool includeTableName = false)
		{
			string columnName = "PortGroupGUID";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnPortGroupGUIDCAIRS(bool includeTableName = false)
		{
			string columnName = "PortGroupGUID_CAIRS";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// FnPortName(true) gives "PortDetailDataSync.Port_Name", while FnPortNameCAIRS(true) gives
		/// "PortDetailDataSync.Port_Name_CAIRS".
		/// </summary>
		public string FnPortName(bool includeTableName = false)
		{
			string columnName = "Port_Name";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnPortNameCAIRS(bool includeTableName = false)
		{
			string columnName = "Port_Name_CAIRS";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// Card_Type backs the byte? CardType property; the returned name is the same whatever the
		/// property's type.
		/// </summary>
		public string FnCardType(bool includeTableName = false)
		{
			string columnName = "Card_Type";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnCardTypeCAIRS(bool includeTableName = false)
		{
			string columnName = "Card_Type_CAIRS";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnCardName(bool includeTableName = false)
		{
			string columnName = "Card_Name";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnCardNameCAIRS(bool includeTableName = false)
		{
			string columnName = "Card_Name_CAIRS";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// Start_Option and its CAIRS partner back byte? properties, and only their names, never
		/// their values, are produced here.
		/// </summary>
		public string FnStartOption(bool includeTableName = false)
		{
			string columnName = "Start_Option";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnStartOptionCAIRS(bool includeTableName = false)
		{
			string columnName = "Start_Option_CAIRS";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// FnBad() returns "Bad", the same text as SchemaDef.FdBad.
		/// </summary>
		public string FnBad(bool includeTableName = false)
		{
			string columnName = "Bad";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnBadCAIRS(bool includeTableName = false)
		{
			string columnName = "Bad_CAIRS";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// This is the longest base name here; qualified, it becomes
		/// "PortDetailDataSync.Multi_Mode_Service_Type".
		/// </summary>
		public string FnMultiModeServiceType(bool includeTableName = false)
		{
			string columnName = "Multi_Mode_Service_Type";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnMultiModeServiceTypeCAIRS(bool includeTableName = false)
		{
			string columnName = "Multi_Mode_Service_Type_CAIRS";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// FnReusable(true) returns "PortDetailDataSync.Reusable", since the property and the
		/// column share the name Reusable.
		/// </summary>
		public string FnReusable(bool includeTableName = false)
		{
			string columnName = "Reusable";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnReusableCAIRS(bool includeTableName = false)
		{
			string columnName = "Reusable_CAIRS";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// Do_Not_Sync is the column behind DoNotSync, and FnDoNotSync(true) returns
		/// "PortDetailDataSync.Do_Not_Sync".
		/// </summary>
		public string FnDoNotSync(bool includeTableName = false)
		{
			string columnName = "Do_Not_Sync";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnDoNotSyncCAIRS(bool includeTableName = false)
		{
			string columnName = "Do_Not_Sync_CAIRS";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// Channel, like Status, Bad, Reusable and Notes, has identical property and column names.
		/// </summary>
		public string FnChannel(bool includeTableName = false)
		{
			string columnName = "Channel";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		public string FnChannelCAIRS(bool includeTableName = false)
		{
			string columnName = "Channel_CAIRS";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// The columns in this class follow the same order as in SchemaDef and DTOBasic, and
		/// FnNotes and FnNotesCAIRS close the list.
		/// </summary>
		public string FnNotes(bool includeTableName = false)
		{
			string columnName = "Notes";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}

		/// <summary>
		/// FnNotesCAIRS(true) gives "PortDetailDataSync.Notes_CAIRS".
		/// </summary>
		public string FnNotesCAIRS(bool includeTableName = false)
		{
			string columnName = "Notes_CAIRS";

			if (includeTableName)
				columnName = SchemaDef.TableOrViewName + "." + columnName;

			return columnName;
		}
    }
}
