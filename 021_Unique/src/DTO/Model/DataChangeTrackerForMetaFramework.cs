using System;
using System.Collections.Generic;
using System.Data;
using System.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.DTO.Table.SystemDataChange;
using Unique.Framework.Security.Model;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;
using ReferenceDTO = Unique.DTO.Table.SystemRecordReference.DTOBasic;
using DetailDTO = Unique.DTO.Table.SystemDataChangeDetail.DTOBasic;

namespace Unique.DTO.Model
{
	/// <summary>
	/// Records the history of a record change: the record's SystemRecordReference (made on its first
	/// change), one SystemDataChange row for the change, and one SystemDataChangeDetail row for each
	/// field that was added or changed.
	/// </summary>
	public class DataChangeTrackerForMetaFrameworkBase
	{
		/// <summary>
		/// Loads the record reference of the record, or inserts it when the record has none yet. The
		/// reference takes the record's GUID, its table as SchemaKey and the GUID text as LookupKey.
		/// </summary>
		public static ReferenceDTO LoadOrCreateRecordReference(Guid recordGuid, string schemaKey, DataRowState rowState, ChangeSource changeSource, IConnectionManager cnx = null, Guid? userGuid = null)
		{
			ReferenceDTO reference;
			if (cnx == null)
			{
				reference = DAODataCommand.CommonQuery<ReferenceDTO>.TrySingle(recordGuid);
			}
			else
			{
				using (var cmd = new DAODataCommand.StandardLoadSingle<ReferenceDTO>(cnx, DAODataCommand.ArgsBaseQueryInfo.NewWithLists()))
				{
					reference = cmd.TryLoadDataByGuid(recordGuid);
				}
			}
			if (reference != null) return reference;

			reference = new ReferenceDTO
			{
				GUID = recordGuid,
				UserGUID = userGuid,
				SchemaKey = schemaKey,
				LookupKey = recordGuid.ToString(),
				AddSource = (byte)changeSource,
				CreateDateTime = DateTime.Now
			};
			Insert(reference, cnx);
			return reference;
		}

		protected static void Insert<T>(T dto, IConnectionManager cnx) where T : class, IDTOBase, new()
		{
			if (cnx == null)
			{
				DAODataCommand.CommonTableQuery<T>.Insert(dto);
			}
			else
			{
				using (var cmd = new DAODataCommand.StandardInsert<T>(cnx))
				{
					cmd.Insert(dto);
				}
			}
		}
	}

	public class DataChangeTrackerForMetaFramework : DataChangeTrackerForMetaFrameworkBase
	{
		/// <summary>
		/// Logs the wrapper's change. A wrapper with no change logs nothing and returns null, unless
		/// it keeps no history snapshot and alwaysSaveIfNoHistory is set: then an update is logged
		/// without field details, as its changes can't be told.
		/// </summary>
		public static DTOBasic LogChanges<DTOTYPE>(UserPrivileges privileges, DTOStateWrapper<DTOTYPE> wrapper, IConnectionManager cnx = null, bool alwaysSaveIfNoHistory = false)
			where DTOTYPE : class, IDTOBase, GUIDField, new()
		{
			var noHistory = !wrapper.TrackHistory || wrapper.OriginalDTO == null;
			if (!wrapper.HasAnyChanges && !(alwaysSaveIfNoHistory && noHistory)) return null;

			var userGuid = privileges == null ? (Guid?)null : privileges.UserGUID;
			var reference = LoadOrCreateRecordReference(wrapper.GetRecordGuid(), wrapper.GetTableName(), wrapper.GetRowState(), wrapper.ChangeSource, cnx, userGuid);

			var change = new DTOBasic
			{
				GUID = Guid.NewGuid(),
				SystemRecordReferenceGUID = reference.GUID,
				UserGUID = userGuid ?? Guid.Empty,
				ActivityDateTime = DateTime.Now,
				ChangeType = (byte)wrapper.GetChangeType(),
				ChangeSource = (byte)wrapper.ChangeSource,
				ChangeStatus = (byte)wrapper.ChangeStatus
			};
			Insert(change, cnx);

			foreach (var detail in GetDetails(wrapper, change.GUID))
				Insert(detail, cnx);

			return change;
		}

		/// <summary>
		/// A new record gives every field that has a value; an update gives the fields whose value
		/// differs from the history snapshot; a delete gives none.
		/// </summary>
		private static List<DetailDTO> GetDetails<DTOTYPE>(DTOStateWrapper<DTOTYPE> wrapper, Guid changeGuid)
			where DTOTYPE : class, IDTOBase, GUIDField, new()
		{
			var details = new List<DetailDTO>();
			if (wrapper.IsDeleted && !wrapper.IsNew) return details;
			var original = wrapper.IsNew ? null : wrapper.OriginalDTO;
			if (!wrapper.IsNew && original == null) return details;

			foreach (PropertyInfo prop in typeof(DTOTYPE).GetProperties(BindingFlags.Public | BindingFlags.Instance))
			{
				var column = prop.GetCustomAttribute<Unique.Utilities.DTO.Reflection.ColumnAttribute>();
				if (column == null || !prop.CanRead || prop.GetIndexParameters().Length > 0) continue;

				var newValue = prop.GetValue(wrapper.DTO);
				var oldValue = original == null ? null : prop.GetValue(original);
				if (Equals(newValue, oldValue)) continue;

				details.Add(new DetailDTO
				{
					GUID = Guid.NewGuid(),
					SystemDataChangeGUID = changeGuid,
					FieldName = column.ColumnName,
					Caption = prop.Name,
					Value = newValue?.ToString(),
					RawValue = newValue?.ToString(),
					OriginalValueBeforeUpdate = oldValue?.ToString(),
					OriginalRawValueBeforeUpdate = oldValue?.ToString(),
					OldGUID = oldValue as Guid?,
					NewGUID = newValue as Guid?
				});
			}
			return details;
		}
	}
}
