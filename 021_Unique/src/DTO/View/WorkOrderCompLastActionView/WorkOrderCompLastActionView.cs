/*
 * Describes the WorkOrderCompLastActionView view to the data layer. SchemaName builds its column
 * names, optionally prefixed with the view name, and DTOBasic maps one row through Column
 * attributes for both the reflection helpers and the Unique.Lib.NPoco mapper; Query reads rows as
 * DTOBasic through CommonQuery. There is no SchemaDef class here, so each column name exists only
 * as a literal inside SchemaName and in the attributes, and the two must be edited together.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.WorkOrderCompLastActionView
{
    /// <summary>
    /// Same pattern as the other views: FnActionKey() returns "Action_Key", and FnActionKey(true)
    /// returns "WorkOrderCompLastActionView.Action_Key".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "WorkOrderCompLastActionView";
        }

        public string FnOrderGUID(bool includeTableName = false)
        {
            var result = "OrderGUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnRecordGUID(bool includeTableName = false)
        {
            var result = "RecordGUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnComponentType(bool includeTableName = false)
        {
            var result = "ComponentType";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnActivityDate(bool includeTableName = false)
        {
            var result = "Activity_Date";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnActionName(bool includeTableName = false)
        {
            var result = "Action_Name";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnActionKey(bool includeTableName = false)
        {
            var result = "Action_Key";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// The returned name keeps its underscore ("ModelState_Hash") while the method name drops
        /// it.
        /// </summary>
        public string FnModelStateHash(bool includeTableName = false)
        {
            var result = "ModelState_Hash";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnModelStateSize(bool includeTableName = false)
        {
            var result = "ModelState_Size";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        /// <summary>
        /// GUID and AltGUID are columns separate from OrderGUID and RecordGUID; FnGUID(true) gives
        /// "WorkOrderCompLastActionView.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var result = "GUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }

        public string FnAltGUID(bool includeTableName = false)
        {
            var result = "AltGUID";
            if (includeTableName)
            {
                result = this.TableOrViewName() + "." + result;
            }
            return result;
        }
    }

    /// <summary>
    /// Implements GUIDField alongside IDTOBase and carries its own GUID property, separate from
    /// OrderGUID and RecordGUID.
    /// </summary>
    [Serializable()]
    [TableOrView("WorkOrderCompLastActionView"), TableName("WorkOrderCompLastActionView"), ExplicitColumns]
    public class DTOBasic : IDTOBase
        , GUIDField
    {
        /// <summary>
        /// OrderGUID, RecordGUID and GUID are non-nullable, so a new instance holds Guid.Empty in
        /// each until it is set; AltGUID is the only nullable Guid here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OrderGUID"), Unique.Lib.NPoco.Column("OrderGUID")]
        public System.Guid OrderGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("RecordGUID"), Unique.Lib.NPoco.Column("RecordGUID")]
        public System.Guid RecordGUID { get; set; }
        /// <summary>
        /// ComponentType is a byte, so it can hold only values from 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ComponentType"), Unique.Lib.NPoco.Column("ComponentType")]
        public byte ComponentType { get; set; }
        /// <summary>
        /// ActivityDate and ModelStateSize are nullable, so a row may lack a date or a size.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Activity_Date"), Unique.Lib.NPoco.Column("Activity_Date")]
        public DateTime? ActivityDate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Action_Name"), Unique.Lib.NPoco.Column("Action_Name")]
        public string ActionName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Action_Key"), Unique.Lib.NPoco.Column("Action_Key")]
        public string ActionKey { get; set; }
        /// <summary>
        /// ModelStateHash is a byte array and therefore a reference; see Copy for what that means
        /// when cloning.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ModelState_Hash"), Unique.Lib.NPoco.Column("ModelState_Hash")]
        public byte[] ModelStateHash { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("ModelState_Size"), Unique.Lib.NPoco.Column("ModelState_Size")]
        public int? ModelStateSize { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("AltGUID"), Unique.Lib.NPoco.Column("AltGUID")]
        public System.Guid? AltGUID { get; set; }

        /// <summary>
        /// MemberwiseClone copies the ModelStateHash reference, not the array, so writing a byte
        /// into the copy's ModelStateHash also changes the original's array. Assign a new array to
        /// the copy to keep them apart. The other properties are value types or strings.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds no members; its behaviour comes from CommonQuery closed over this namespace's DTOBasic.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery <DTOBasic>
    {
    }

}
