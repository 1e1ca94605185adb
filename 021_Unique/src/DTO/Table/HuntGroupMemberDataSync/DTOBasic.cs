/*
 * Maps the HuntGroupMemberDataSync table, keyed by GUID, to DTOBasic. Each row carries a
 * SyncProjectGUID, two byte-sized state values, a status string, and four nullable values that
 * each appear twice: once plain and once in a _CAIRS column. Compare matches two rows over every
 * mapped field, and Query returns a helper typed by DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.HuntGroupMemberDataSync
{
    /// <summary>
    /// Table and column names are written as literals in the attributes. Renaming a column means
    /// editing both the Column and NPoco.Column arguments on its property.
    /// </summary>
    [Serializable]
    [TableOrView("HuntGroupMemberDataSync")]
    [NPoco.TableName("HuntGroupMemberDataSync")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region FdGUID
        [PrimaryKey()]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        #endregion

        #region FdSyncProjectGUID
        [Column("SyncProjectGUID")]
        [NPoco.Column("SyncProjectGUID")]
        public Guid SyncProjectGUID { get; set; }
        #endregion

        #region FdProcessingState
        /// <summary>
        /// This state is held in a single byte, so it ranges from 0 to 255. RecordState below uses
        /// the same type.
        /// </summary>
        [Column("Processing_State")]
        [NPoco.Column("Processing_State")]
        public byte ProcessingState { get; set; }
        #endregion

        #region FdRecordState
        [Column("Record_State")]
        [NPoco.Column("Record_State")]
        public byte RecordState { get; set; }
        #endregion

        #region FdStatus
        [Column("Status")]
        [NPoco.Column("Status")]
        public string Status { get; set; }
        #endregion

        #region FdSwitchHuntGroupMemberGUID
        /// <summary>
        /// This and the next seven properties come in pairs, a plain column followed by its _CAIRS
        /// column. All of them are nullable, so a missing value reads as null.
        /// </summary>
        [Column("SwitchHuntGroupMemberGUID")]
        [NPoco.Column("SwitchHuntGroupMemberGUID")]
        public Guid? SwitchHuntGroupMemberGUID { get; set; }
        #endregion

        #region FdSwitchHuntGroupMemberGUIDCAIRS
        [Column("SwitchHuntGroupMemberGUID_CAIRS")]
        [NPoco.Column("SwitchHuntGroupMemberGUID_CAIRS")]
        public Guid? SwitchHuntGroupMemberGUIDCAIRS { get; set; }
        #endregion

        #region FdDirectoryHuntGroupGUID
        [Column("DirectoryHuntGroupGUID")]
        [NPoco.Column("DirectoryHuntGroupGUID")]
        public Guid? DirectoryHuntGroupGUID { get; set; }
        #endregion

        #region FdDirectoryHuntGroupGUIDCAIRS
        [Column("DirectoryHuntGroupGUID_CAIRS")]
        [NPoco.Column("DirectoryHuntGroupGUID_CAIRS")]
        public Guid? DirectoryHuntGroupGUIDCAIRS { get; set; }
        #endregion

        #region FdMember
        [Column("Member")]
        [NPoco.Column("Member")]
        public Guid? Member { get; set; }
        #endregion

        #region FdMemberCAIRS
        [Column("Member_CAIRS")]
        [NPoco.Column("Member_CAIRS")]
        public Guid? MemberCAIRS { get; set; }
        #endregion

        #region FdPosition
        [Column("Position")]
        [NPoco.Column("Position")]
        public int? Position { get; set; }
        #endregion

        #region FdPositionCAIRS
        [Column("Position_CAIRS")]
        [NPoco.Column("Position_CAIRS")]
        public int? PositionCAIRS { get; set; }
        #endregion


        /// <summary>
        /// Makes a shallow copy. Every field is a value type, a nullable value type or an immutable
        /// string, so the copy can be changed on its own.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Checks all thirteen fields in declaration order and returns false at the first
        /// difference. A nullable pair where one side is null and the other holds a value counts as
        /// different, while two nulls pass. Status is compared ordinally, and both arguments must
        /// be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
            {
                return false;
            }
            else if (first.SyncProjectGUID != second.SyncProjectGUID)
            {
                return false;
            }
            else if (first.ProcessingState != second.ProcessingState)
            {
                return false;
            }
            else if (first.RecordState != second.RecordState)
            {
                return false;
            }
            else if (first.Status != second.Status)
            {
                return false;
            }
            else if (first.SwitchHuntGroupMemberGUID != second.SwitchHuntGroupMemberGUID)
            {
                return false;
            }
            else if (first.SwitchHuntGroupMemberGUIDCAIRS != second.SwitchHuntGroupMemberGUIDCAIRS)
            {
                return false;
            }
            else if (first.DirectoryHuntGroupGUID != second.DirectoryHuntGroupGUID)
            {
                return false;
            }
            else if (first.DirectoryHuntGroupGUIDCAIRS != second.DirectoryHuntGroupGUIDCAIRS)
            {
                return false;
            }
            else if (first.Member != second.Member)
            {
                return false;
            }
            else if (first.MemberCAIRS != second.MemberCAIRS)
            {
                return false;
            }
            else if (first.Position != second.Position)
            {
                return false;
            }
            else if (first.PositionCAIRS != second.PositionCAIRS)
            {
                return false;
            }
            else
            {
                return true;
            }
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on every call, typed by DTOBasic and this namespace's SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
