/*
 * Maps a row of the AcdMemberGroupName view, a GUID and a group name, onto a DTO and declares a
 * Query type bound to it.
 */
using System;
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcdMemberGroupName
{
    /// <summary>
    /// Implements GUIDField alongside IDTOBase; with ExplicitColumns only the attributed properties
    /// are mapped.
    /// </summary>
    [Serializable, TableOrView (SchemaDef.TableOrViewName), TableName(SchemaDef.TableOrViewName), ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
        {
		// These are the DTO's properties
		

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]public Guid GUID {get; set;}
		/// <summary>
		/// The property ACDGroupName reads the column ACD_Group_Name, as spelled in SchemaDef.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdACDGroupName), Unique.Lib.NPoco.Column(SchemaDef.FdACDGroupName)]public string ACDGroupName {get; set;}


        public DTOBasic Copy()
        {
            // Shallow clone; a Guid and an immutable string leave nothing shared that can change.
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}
