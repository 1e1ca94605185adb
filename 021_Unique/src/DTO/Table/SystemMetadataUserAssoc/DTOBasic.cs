/*
 * Maps one SystemMetadataUserAssoc row for NPoco and the DtoReflection layer, with a shallow Copy
 * and an IsMatch check. Its columns match the profile association type, with UserGUID in place of
 * ProfileGuid.
 */
namespace Unique.DTO.Table.SystemMetadataUserAssoc
{
    using System;
    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.DTO;
 
    using Unique.Lib.NPoco;
    using DtoReflection = Unique.Utilities.DTO.Reflection;
    using NPoco = Unique.Lib.NPoco;

    /************************************************
     *  SystemMetadataUserAssoc                               *
     ************************************************/

    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName("SystemMetadataUserAssoc"), NPoco.PrimaryKey("MetadataKey,UserGUID"), NPoco.ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// UserGUID and MetadataKey make up the composite key, listed as "MetadataKey,UserGUID" in
        /// the NPoco attribute on the class, so both places must agree.
        /// </summary>
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column(SchemaDef.FdUserGUID), NPoco.Column(SchemaDef.FdUserGUID)]
        public System.Guid UserGUID { get; set; }

        /// <summary>
        /// MetadataCategory is a byte, so it holds only 0 to 255.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdMetadataCategory), NPoco.Column(SchemaDef.FdMetadataCategory)]
        public byte MetadataCategory { get; set; }

        [DtoReflection.PrimaryKey]
        [DtoReflection.Column(SchemaDef.FdMetadataKey), NPoco.Column(SchemaDef.FdMetadataKey)]
        public string MetadataKey { get; set; }

        [DtoReflection.Column(SchemaDef.FdFullControl), NPoco.Column(SchemaDef.FdFullControl)]
        public bool FullControl { get; set; }





        /// <summary>
        /// Every property is a value type or an immutable string, so this shallow clone is fully
        /// independent of the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// All four columns must match. With MetadataKey "A" on one and "a" on the other the result
        /// is false, since string inequality is case-sensitive.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.UserGUID != second.UserGUID) { return false; }
            if (first.MetadataCategory != second.MetadataCategory) { return false; }
            if (first.MetadataKey != second.MetadataKey) { return false; }
            if (first.FullControl != second.FullControl) { return false; }
            return true;
        }
    }




}
