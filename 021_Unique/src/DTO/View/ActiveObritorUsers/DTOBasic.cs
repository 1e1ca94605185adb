/*
 * Maps one row of the ActiveObritorUsers view onto a serializable object. A row holds a user name,
 * first and last names, email and phone strings, keyed by a GUID. Each property's column name
 * comes from SchemaDef, for both the NPoco and the reflection Column attributes.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ActiveObritorUsers
{
    /// <summary>
    /// ExplicitColumns restricts NPoco to properties carrying its Column attribute.
    /// </summary>
    [Serializable()]
    [TableName(ActiveObritorUsers.SchemaDef.TableOrViewName)]
    [TableOrView(ActiveObritorUsers.SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID backs GUIDField and is the only non-string column.
        /// </summary>
        [Unique.Lib.NPoco.Column(ActiveObritorUsers.SchemaDef.FdGUID)]
        [Unique.Utilities.DTO.Reflection.Column(ActiveObritorUsers.SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column(ActiveObritorUsers.SchemaDef.FdUserName)]
        [Unique.Utilities.DTO.Reflection.Column(ActiveObritorUsers.SchemaDef.FdUserName)]
        public string UserName { get; set; }

        [Unique.Lib.NPoco.Column(ActiveObritorUsers.SchemaDef.FdFirstName)]
        [Unique.Utilities.DTO.Reflection.Column(ActiveObritorUsers.SchemaDef.FdFirstName)]
        public string FirstName { get; set; }

        [Unique.Lib.NPoco.Column(ActiveObritorUsers.SchemaDef.FdLastName)]
        [Unique.Utilities.DTO.Reflection.Column(ActiveObritorUsers.SchemaDef.FdLastName)]
        public string LastName { get; set; }

        [Unique.Lib.NPoco.Column(ActiveObritorUsers.SchemaDef.FdEmailAddress)]
        [Unique.Utilities.DTO.Reflection.Column(ActiveObritorUsers.SchemaDef.FdEmailAddress)]
        public string EmailAddress { get; set; }

        [Unique.Lib.NPoco.Column(ActiveObritorUsers.SchemaDef.FdPhoneNumber)]
        [Unique.Utilities.DTO.Reflection.Column(ActiveObritorUsers.SchemaDef.FdPhoneNumber)]
        public string PhoneNumber { get; set; }

        /// <summary>
        /// MemberwiseClone gives a shallow copy; with only strings and a Guid as fields, the copy
        /// is independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
