/*
 * Maps one row of the BillingAccountFolderAssoc table to an object, tagging each property twice so
 * that the Utilities reflection layer and NPoco resolve the same column name.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Linq.Expressions;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Lib.NPoco;


namespace Unique.DTO.Table.BillingAccountFolderAssoc
{
    [Serializable]
    [TableOrView("BillingAccountFolderAssoc")]
    [TableName("BillingAccountFolderAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]

    public class DTOBasic: IDTOBase
   , GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// Nullable Guid, so a row whose account reference is NULL still loads.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID { get; set; }

        /// <summary>
        /// The property name differs from the column, so the attribute string decides which column
        /// is read.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Folder_Name")]
        [Unique.Lib.NPoco.Column("Folder_Name")]
        public String FolderName { get; set; }

        /// <summary>
        /// Shallow copy: every property is a value type or an immutable string, so edits to the
        /// copy never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }


        


       
            
    }
}
