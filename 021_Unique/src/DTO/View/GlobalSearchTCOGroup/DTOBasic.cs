/*
 * Maps one row of the GlobalSearchTCOGroup view to an object, taking each column name from the
 * SchemaDef constants in this namespace. Query uses it as its row type, and Copy returns a
 * duplicate.
 */
using System;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.GlobalSearchTCOGroup
{
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName),ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        
        /// <summary>
        /// Both attributes take the same SchemaDef name, one for the reflection utilities and one
        /// for the NPoco mapper, so the two always name the same column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)] public System.Guid GUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSolrCategory), Unique.Lib.NPoco.Column(SchemaDef.FdSolrCategory)] public string SolrCategory { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPrimarySearchFieldTelephoneControlOfficerGroup), Unique.Lib.NPoco.Column(SchemaDef.FdPrimarySearchFieldTelephoneControlOfficerGroup)] public string PrimarySearchFieldTelephoneControlOfficerGroup { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldJobTitle), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldJobTitle)] public string SecondarySearchFieldJobTitle { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldConsolidatedSubscribers), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldConsolidatedSubscribers)] public string SecondarySearchFieldConsolidatedSubscribers { get; set; }
        

        public DTOBasic Copy()
        {
            // MemberwiseClone is shallow, but every property is a Guid or an immutable string, so
            // later edits to the copy never reach the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
