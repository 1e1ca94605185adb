/*
 * Writes one user activity log entry across four tables: a main log row, a primary record row
 * under it, a related-GUID row and a field detail row. All insert commands and the field
 * customization lookup share one connection manager, which is created in the constructor and
 * released in DoDispose. Log must insert the main row first, because its GUID becomes the LogGUID
 * of every child row. The action GUID and field customization GUID are looked up only when the
 * model leaves them empty. The looked-up values are written back into the models, so reusing a
 * model skips the lookups.
 */
using System;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.UserActivityLog;
using Unique.DTO.Table.UserActivityLogFieldDetail;
using Unique.DTO.Table.UserActivityLogPrimaryRecord;
using Unique.DTO.Table.UserActivityLogRelatedGUID;
using Unique.Framework.FieldCustomization.Data;
using Unique.Framework.Logging.Model;
using Unique.Utilities;
using Unique.Utilities.BaseClass;

namespace Unique.Framework.Logging.Data
{
    public class CustomHistoryLogger : DisposableBase
    {
        /// <summary>
        /// The connection manager shared by the commands. InitCommands creates it first and
        /// DisposeCommands destroys it last.
        /// </summary>
        IConnectionManager Cnx;
        StandardInsert<Unique.DTO.Table.UserActivityLog.DTOBasic> InsertMainLog;
        StandardInsert<Unique.DTO.Table.UserActivityLogPrimaryRecord.DTOBasic> InsertPrimaryRecord;
        StandardInsert<Unique.DTO.Table.UserActivityLogFieldDetail.DTOBasic> InsertFieldDetail;
        ResolveFieldCustomizationCommand ResolveFieldCustomization;
        DAOGetActionKey SelectActionGuid;
        StandardInsert<Unique.DTO.Table.UserActivityLogRelatedGUID.DTOBasic> InsertRelatedRecord;

        public CustomHistoryLogger()
        {
            InitCommands();
        }

        public void Log(CustomLogModel p_logData)
        {
            Unique.DTO.Table.UserActivityLog.DTOBasic dtoMain = LogMain(p_logData.MainLogModel);
            LogPrimaryRecord(dtoMain, p_logData.PrimaryRecord);
        }
        Unique.DTO.Table.UserActivityLog.DTOBasic LogMain(MainLogInfoModel p_logMain)
        {
            Unique.DTO.Table.UserActivityLog.DTOBasic dtoMain = InsertMainLog.NewDTO();
            // The GUID is assigned here rather than read back after the insert, so the child rows
            // can reference it straight away.
            dtoMain.GUID = Guid.NewGuid();
            dtoMain.ActionGUID = GetActionGuid(p_logMain);
            dtoMain.ActivityDate = DateTime.Now;
            dtoMain.Source = p_logMain.Privileges.Source;
            dtoMain.UserGUID = p_logMain.Privileges.UserGUID;
            InsertMainLog.Insert(dtoMain);
            return dtoMain;
        }

        Unique.DTO.Table.UserActivityLogPrimaryRecord.DTOBasic LogPrimaryRecord(Unique.DTO.Table.UserActivityLog.DTOBasic dtoMain,
                                                                                PrimaryRecordLogModel recordModel)
        {
            Unique.DTO.Table.UserActivityLogPrimaryRecord.DTOBasic dtoPrimaryRecord = InsertPrimaryRecord.NewDTO();
            dtoPrimaryRecord.GUID = Guid.NewGuid();
            // This links the primary record to the main log row created in LogMain.
            dtoPrimaryRecord.LogGUID = dtoMain.GUID;
            dtoPrimaryRecord.NameorNumber = recordModel.Value;
            InsertPrimaryRecord.Insert(dtoPrimaryRecord);

            // Both of these calls read the GUID and LogGUID that were just set, so they must run
            // after the primary record row is built.
            LogRelatedPrimaryRecord(dtoPrimaryRecord, recordModel);
            LogNewFieldDetail(dtoPrimaryRecord, recordModel);
            return dtoPrimaryRecord;
        }

        void LogRelatedPrimaryRecord(Unique.DTO.Table.UserActivityLogPrimaryRecord.DTOBasic dtoPrimary, PrimaryRecordLogModel recordModel)
        {
            Unique.DTO.Table.UserActivityLogRelatedGUID.DTOBasic dtoRelatedRecord = InsertRelatedRecord.NewDTO();
            // The related row is keyed to the main log GUID, not to the primary record's GUID, and
            // no GUID of its own is set here.
            dtoRelatedRecord.LogGUID = dtoPrimary.LogGUID;
            dtoRelatedRecord.RelatedGUID = recordModel.RecordGUID;
            InsertRelatedRecord.Insert(dtoRelatedRecord);
        }

        void LogNewFieldDetail(Unique.DTO.Table.UserActivityLogPrimaryRecord.DTOBasic dtoPrimary,
                                                                                PrimaryRecordLogModel recordModel)
        {
            Unique.DTO.Table.UserActivityLogFieldDetail.DTOBasic dtoDetail = InsertFieldDetail.NewDTO();
            dtoDetail.GUID = Guid.NewGuid();
            // The same Value that was stored as NameorNumber is recorded as the new value, and no
            // old value is set.
            dtoDetail.NewValue = recordModel.Value;
            dtoDetail.UserActivityLogGUID = dtoPrimary.LogGUID;
            // The detail row points at both the main log row and the primary record row.
            dtoDetail.UserActivityLogPrimaryRecordGUID = dtoPrimary.GUID;
            dtoDetail.RecordGUID = recordModel.RecordGUID;
            dtoDetail.FieldCustomizationGUID = GetFieldCustomizationGuid(recordModel);
            InsertFieldDetail.Insert(dtoDetail);
        }


        Guid GetActionGuid(MainLogInfoModel p_logMain)
        {
            // Guid.Empty means the caller supplied only an ActionKey. The resolved GUID is stored
            // back into the model, so later calls with the same model reuse it.
            if (p_logMain.ActionGUID == Guid.Empty)
            {
                p_logMain.ActionGUID = SelectActionGuid.GetActionGuid(p_logMain.ActionKey).GUID;
            }
            return p_logMain.ActionGUID;
        }

        Guid GetFieldCustomizationGuid(PrimaryRecordLogModel recordModel)
        {
            // An empty GUID triggers a lookup by table and field name. The result is cached on the
            // model in the same way as GetActionGuid.
            if (recordModel.FieldCustomizationGUID == Guid.Empty)
            {
                var dtoCustomization = ResolveFieldCustomization.Load(recordModel.LookupTableName, recordModel.LookupFieldName, true);
                recordModel.FieldCustomizationGUID = dtoCustomization.GUID;
            }
            return recordModel.FieldCustomizationGUID;
        }

        void InitCommands()
        {
            Cnx = DAOFactory.CreateGeneralConnectionManager();
            InsertMainLog = new StandardInsert<Unique.DTO.Table.UserActivityLog.DTOBasic>(Cnx);
            InsertPrimaryRecord = new StandardInsert<Unique.DTO.Table.UserActivityLogPrimaryRecord.DTOBasic>(Cnx);
            InsertFieldDetail = new StandardInsert<Unique.DTO.Table.UserActivityLogFieldDetail.DTOBasic>(Cnx);
            // This is the only command not built on Cnx.
            SelectActionGuid = new DAOGetActionKey();
            ResolveFieldCustomization = new ResolveFieldCustomizationCommand(Cnx);
            InsertRelatedRecord = new StandardInsert<Unique.DTO.Table.UserActivityLogRelatedGUID.DTOBasic>(Cnx);

        }
        void DisposeCommands()
        {
            // The commands are destroyed before Cnx because each one, apart from SelectActionGuid,
            // was created with it.
            ObjectHelper.DestroyObject(ref InsertMainLog);
            ObjectHelper.DestroyObject(ref InsertPrimaryRecord);
            ObjectHelper.DestroyObject(ref SelectActionGuid);
            ObjectHelper.DestroyObject(ref InsertFieldDetail);
            ObjectHelper.DestroyObject(ref InsertRelatedRecord);
            ObjectHelper.DestroyObject(ref ResolveFieldCustomization);

            ObjectHelper.DestroyObject(ref Cnx);
        }


        /// <summary>
        /// This disposal hook of DisposableBase releases the commands and then the connection.
        /// </summary>
        protected override void DoDispose()
        {
            DisposeCommands();
        }
    }
}
