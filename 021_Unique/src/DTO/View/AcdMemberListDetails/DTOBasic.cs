/*
 * Maps a row of the AcdMemberListDetails view, a member entry that belongs to an ACD group, onto a
 * DTO and declares a Query type bound to it. Column names come from SchemaDef constants through
 * both the reflection-layer and NPoco Column attributes.
 */
using System;
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcdMemberListDetails
{
    /// <summary>
    /// With ExplicitColumns, any new property needs an NPoco Column attribute to be mapped.
    /// </summary>
    [Serializable, TableOrView (SchemaDef.TableOrViewName), TableName(SchemaDef.TableOrViewName), ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
        {
		// These are the DTO's properties
		

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]public Guid GUID {get; set;}
		/// <summary>
		/// AcdGroupGUID is a non-nullable Guid, so each instance names a group.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAcdGroupGUID), Unique.Lib.NPoco.Column(SchemaDef.FdAcdGroupGUID)]public Guid AcdGroupGUID {get; set;}
		/// <summary>
		/// Position is int? and can be null, unlike ButtonNumber and IsPrimary.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPosition), Unique.Lib.NPoco.Column(SchemaDef.FdPosition)]public int? Position {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryNumber), Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryNumber)]public string DirectoryNumber {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPortName), Unique.Lib.NPoco.Column(SchemaDef.FdPortName)]public string PortName {get; set;}
		/// <summary>
		/// ButtonNumber is a byte, so it can only hold values from 0 to 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdButtonNumber), Unique.Lib.NPoco.Column(SchemaDef.FdButtonNumber)]public byte ButtonNumber {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIsPrimary), Unique.Lib.NPoco.Column(SchemaDef.FdIsPrimary)]public bool IsPrimary {get; set;}


        public DTOBasic Copy()
        {
            // The shallow clone is independent, because every member is a struct, a nullable
            // struct or a string.
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares nothing itself; it only binds CommonQuery to this DTO.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}
