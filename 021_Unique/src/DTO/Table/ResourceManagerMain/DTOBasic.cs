/*
 * Maps one ResourceManagerMain row to a serializable object of a Guid key and two strings, named
 * via SchemaDef, whose column names use underscores; Copy returns a shallow duplicate.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ResourceManagerMain
{
    /// <summary>
    /// ExplicitColumns maps only properties with NPoco.Column.
    /// </summary>
    [TableOrView(SchemaDef.TableOrViewName)]
	[NPoco.TableName(SchemaDef.TableOrViewName)]
	[NPoco.PrimaryKey(SchemaDef.FdGUID)]
	[NPoco.ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField

    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(SchemaDef.FdResourceManager)]
        [NPoco.Column(SchemaDef.FdResourceManager)]
        public string ResourceManager { get; set; }

        [Column(SchemaDef.FdJobTitle)]
        [NPoco.Column(SchemaDef.FdJobTitle)]
        public string JobTitle { get; set; }

        /// <summary>
        /// A Guid and strings cannot be changed in place, so the copy is independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
