/*
 * Maps the ProfileAdministrator table as a pair of profile GUIDs, with no separate key column and
 * no PrimaryKey attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ProfileAdministrator")]
    [ExplicitColumns]
    [DisplayModel]
    public class ProfileAdministrator : CairsDBRecord<ProfileAdministrator>
    {
        /// <summary>
        /// Both columns are plain Guid values, so either one left unset is stored as Guid.Empty
        /// rather than null.
        /// </summary>
        private System.Guid _AdministratorProfileGUID;
        [Column("AdministratorProfileGUID")]
        public System.Guid AdministratorProfileGUID
        {
            get { return _AdministratorProfileGUID; }
            set { _AdministratorProfileGUID = value; MarkColumnModified("AdministratorProfileGUID"); }
        }

        private System.Guid _ProfileGUID;
        [Column("ProfileGUID")]
        public System.Guid ProfileGUID
        {
            get { return _ProfileGUID; }
            set { _ProfileGUID = value; MarkColumnModified("ProfileGUID"); }
        }
    }
}
