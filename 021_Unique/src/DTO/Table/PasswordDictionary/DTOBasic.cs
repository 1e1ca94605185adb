/*
 * Maps one PasswordDictionary row whose only column, Forbidden_Word, is also its key. With no GUID
 * column, the class implements IDTOBase alone.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.PasswordDictionary
{
    //DTO pojo code for basic DTO
    [Serializable]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdForbiddenWord)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {

        /// <summary>
        /// The property name differs from the column name, so the Column attributes carry the
        /// mapping.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdForbiddenWord)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdForbiddenWord)]
        public String ForbiddenWord { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
