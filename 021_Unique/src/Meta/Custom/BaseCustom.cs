/*
 * Turns a DTO into field-level metadata changes and passes them through RecordLibrary to create,
 * edit or delete a record of one table. Property metadata is read once by reflection from Type,
 * and each property that isn't skipped becomes one change. CreateRecord and EditRecord set
 * _MetadataKey first, because every change built afterwards carries that key. New records go
 * through a new-record reference row, while edits go through pending changes plus a save request.
 * When the save step fails, the pending rows keyed by the reference or record GUID are removed
 * before the error is rethrown. Subclasses hook in through FillNewRecordDefaults and
 * SetDetailValues.
 */
namespace Unique.Meta.Custom
{
    using Unique.Framework.Security.Model;
    using Unique.Framework.Security;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Reflection;
    using Unique.DataAccess;
    using Unique.Lib.Connections;
    using System.Data;
    using Unique.spResultSet;
    using Unique.DTO;
    using Unique.DTO.Table;
    using Unique.RecordServices;
    using Unique.Utilities;
    using Unique.SPInvoker;

    using Newtonsoft.Json;
    using System.Reflection.Emit;
    using System.Web.UI.WebControls;
    using Unique.Meta.SystemLibrary;
    using Unique.Lib.Model.Display;
    using Unique.Meta.RecordSystem;
    using System.Security.Principal;
    using Unique.Meta.Def;

    /// <summary>
    /// Type supplies the property list, and the change builders call PropertyInfo.GetValue and
    /// SetValue on the record objects with it. So records passed in as DTO must be instances of
    /// Type, or those calls throw.
    /// </summary>
    public abstract class BaseCustom<Type, DTO>
    {
        protected UserPrivileges _UserPrivs { get; set; }
        /// <summary>
        /// Set at the start of CreateRecord and EditRecord and read by every MetaChange and
        /// reference built afterwards, so it holds the key of the latest such call on this
        /// instance.
        /// </summary>
        protected string _MetadataKey { get; set; }
        protected string _TableName { get; set; }
        /// <summary>
        /// Read once in the constructor. Every public property of Type is visited, so any property
        /// whose value isn't skipped must carry a ColumnAttribute.
        /// </summary>
        protected PropertyInfo[] _Props { get; set; }

        public BaseCustom(string tableName, UserPrivileges userPrivs)
        {
            _UserPrivs = userPrivs;
            _TableName = tableName;
            _Props = typeof(Type).GetProperties();
        }

        /// <summary>
        /// Takes privileges from AuthorizationManager.AuthorizeWeb instead of from the caller.
        /// </summary>
        public BaseCustom(string tableName)
        {
            _UserPrivs = Unique.Meta.Security.AuthorizationManager.AuthorizeWeb().Privileges;
            _TableName = tableName;
            _Props = typeof(Type).GetProperties();
        }

        /// <summary>
        /// The key is the table name followed by a new GUID in its default hyphenated form, so
        /// table Orders gives "Orders" plus 36 characters. The reference row is inserted before the
        /// try. If building changes or saving fails, the pending-new rows and the reference row are
        /// deleted, and callers get a plain Exception carrying only the original message.
        /// </summary>
        public virtual void CreateRecord(DTO record)
        {
            _MetadataKey = $"{_TableName}{Guid.NewGuid()}";
            
            FillNewRecordDefaults();
            Guid newRecordReferenceGuid = InsertNewRecordReference();

            try
            {
                CreateChangesForNewRecord(record, newRecordReferenceGuid);
                RecordLibrary.SaveNewRecord(newRecordReferenceGuid.ToString(), _UserPrivs);
            } 
            catch(Exception ex)
            {
                CairsSqlServerDB.Record<SystemPendingNew>.Delete(" WHERE SystemNewRecordReferenceGUID = @0 ", newRecordReferenceGuid);
                CairsSqlServerDB.Record<SystemNewRecordReference>.Delete(" WHERE GUID = @0 ", newRecordReferenceGuid);
                throw new Exception(ex.Message);
            }
        }

        /// <summary>
        /// Empty hook called by CreateRecord before the reference row is inserted. It receives no
        /// record, so an override can only work through instance state.
        /// </summary>
        public virtual void FillNewRecordDefaults()
        {
            
        }

        public virtual void EditRecord()
        {

        }

        /// <summary>
        /// The key uses the existing record GUID. Pending changes are written property by property
        /// before the try, and then one save request is submitted for the record. If that save
        /// throws, every SystemPendingEdit row whose SystemRecordReferenceGUID equals recordGuid is
        /// deleted.
        /// </summary>
        public void EditRecord(DTO record, DTO currentRecord, Guid recordGuid)
        {
            _MetadataKey = $"{_TableName}{recordGuid}";

            CreateChangesForRecordUpdate(record, currentRecord, recordGuid);
            List<MetaChange> saveRequest = CreateSaveRequest(recordGuid.ToString(), _TableName);

            try
            {
                Unique.Meta.SystemLibrary.RecordLibrary.SaveRecord(saveRequest, _UserPrivs);
            }
            catch (Exception ex)
            {
                CairsSqlServerDB.Record<SystemPendingEdit>.Delete(" WHERE SystemRecordReferenceGUID = @0 ", recordGuid);
                throw new Exception(ex.Message);
            }
        }

        /// <summary>
        /// Needs no instance. It looks up move details for the record and deletes by the returned
        /// DeleteRefGuid rather than by the record GUID itself.
        /// </summary>
        public static void DeleteRecord(string tablename, Guid recordGuid, UserPrivileges userPrivs)
        {
            DeleteInfo deleteInfo = Unique.Meta.RecordSystem.RecordMoveDetails.GetRecordMoveDetails(recordGuid, tablename, userPrivs);
            Unique.Meta.SystemLibrary.RecordLibrary.DeleteRecord(deleteInfo.DeleteRefGuid.ToString(), userPrivs: userPrivs);
        }

        /// <summary>
        /// Creates a reference under the current _MetadataKey and user, inserts it, and returns its
        /// GUID. CreateRecord uses that GUID as the new record's GUID and for cleanup.
        /// </summary>
        protected Guid InsertNewRecordReference()
        {
            Unique.DTO.Table.SystemNewRecordReference.DTOBasic newRecordReference = NewRecordReference.CreateNewRecordReference(_MetadataKey, _UserPrivs.UserGUID);
            NewRecordReference.InsertNewRecordReference(newRecordReference);
            return newRecordReference.GUID;
        }

        /// <summary>
        /// One MetaChange is created and then mutated for each property, and ManageNewRecordChange
        /// is called right after each mutation, so each change is handed off before the next
        /// property overwrites it. The GUID property is set to the reference GUID before its change
        /// is built, so the GUID column is recorded with that value instead of being skipped as
        /// empty.
        /// </summary>
        protected void CreateChangesForNewRecord<type>(type recordInfo, Guid recordGuid)
        {
            MetaChange metaChange = MetaChange.CreateBasicMetaChange(_TableName, _MetadataKey, recordGuid, _UserPrivs.UserGUID, true);

            foreach (PropertyInfo prop in _Props)
            {
                if(prop.Name == "GUID")
                {
                    prop.SetValue(recordInfo, recordGuid);
                }

                if (CreateChange(recordInfo, metaChange, prop))
                {
                    RecordLibrary.ManageNewRecordChange(metaChange, _UserPrivs);
                }
            }
        }

        protected bool CreateChange<type>(type recordInfo, MetaChange change, PropertyInfo property)
        {
            string propValue = property.GetValue(recordInfo).ObjectToString();

            if (SkipPropertyOnNew(propValue))
                return false;

            ChangeDetailInfo changeDetailInfo = SetDetailValues(property, propValue);
            // The column name is the first constructor argument of the attribute whose type name
            // is ColumnAttribute, matched by name only. First throws InvalidOperationException
            // when the property has no such attribute.
            string colName = property.CustomAttributes.First(f => f.AttributeType.Name == "ColumnAttribute").ConstructorArguments[0].Value.ToString();
            change.UpdateNewMetaChange(changeDetailInfo.NewValue, changeDetailInfo.NewKey, colName);
            return true;
        }

        /// <summary>
        /// Unlike the new-record path, the GUID property is never written here. The shared
        /// MetaChange is saved as a pending change after each property that differs.
        /// </summary>
        protected void CreateChangesForRecordUpdate<type>(type recordInfo, type currentRecordInfo, Guid recordGuid)
        {
            MetaChange metaChange = MetaChange.CreateBasicMetaChange(_TableName, _MetadataKey, recordGuid, _UserPrivs.UserGUID, false);

            foreach (PropertyInfo prop in _Props)
            {
                if (CreateUpdateChange(recordInfo, currentRecordInfo, metaChange, prop))
                {
                    RecordLibrary.SavePendingChange(metaChange, _UserPrivs);
                }
            }
        }

        protected bool CreateUpdateChange<type>(type newRecordInfo, type oldRecordInfo, MetaChange change, PropertyInfo property)
        {
            string newPropVal = property.GetValue(newRecordInfo).ObjectToString();
            string oldPropVal = property.GetValue(oldRecordInfo).ObjectToString();

            if (SkipPropertyOnUpdate(property, oldPropVal, newPropVal))
                return false;

            ChangeDetailInfo changeDetailInfo = SetDetailValues(property, newPropVal, oldPropVal);
            string colName = property.CustomAttributes.First(f => f.AttributeType.Name == "ColumnAttribute").ConstructorArguments[0].Value.ToString();
            change.UpdateMetaChange(changeDetailInfo, colName);
            return true;
        }

        /// <summary>
        /// The default keeps key and value identical on both sides. An override can return a
        /// ChangeDetailInfo whose key differs from its value. On the new-record path only NewValue
        /// and NewKey are used.
        /// </summary>
        public virtual ChangeDetailInfo SetDetailValues(PropertyInfo property, string propValue, string previousPropValue = null)
        {
            return new ChangeDetailInfo(propValue, previousPropValue);
        }

        /// <summary>
        /// Skips a property when its value is unchanged, when the new value equals default DateTime
        /// formatted in the current culture (for example "1/1/0001 12:00:00 AM" under en-US), when
        /// it equals the Guid.Empty text, or when it is the GUID property. So an edit can't set
        /// either of those two values, but an empty new value is still recorded.
        /// </summary>
        protected bool SkipPropertyOnUpdate(PropertyInfo property, string oldPropVal, string newPropVal)
        {
            string DEFUALT_DATETIME = new DateTime().ToString();

            if (oldPropVal == newPropVal
            || newPropVal == DEFUALT_DATETIME
            || newPropVal == Guid.Empty.ToString()
            || property.Name == "GUID")
            {
                return true;
            }
            else
                return false;
        }

        /// <summary>
        /// New records skip null or empty strings and the Guid.Empty text, so only populated
        /// properties produce a change.
        /// </summary>
        protected bool SkipPropertyOnNew(string propValue)
        {
            if (String.IsNullOrEmpty(propValue) || propValue == Guid.Empty.ToString())
                return true;
            else
                return false;
        }

        /// <summary>
        /// Wraps the single save request for the record and table in a list, the form that
        /// RecordLibrary.SaveRecord takes.
        /// </summary>
        protected List<MetaChange> CreateSaveRequest(string recordGuid, string tableName)
        {
            MetaChange saveRequest = MetaChange.CreateSaveRequest(recordGuid, tableName);
            var saveChangesRequest = new List<MetaChange>() { saveRequest };

            return saveChangesRequest;
        }
    }
}
