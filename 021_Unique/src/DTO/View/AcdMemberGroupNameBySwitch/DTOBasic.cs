/*
 * Maps a row of the AcdMemberGroupNameBySwitch view onto a DTO; it has the same columns as
 * AcdMemberGroupName plus a switch Guid. It also declares a member-less Query type bound to it.
 */
using System;
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcdMemberGroupNameBySwitch
{
    /// <summary>
    /// Only the three properties with NPoco Column attributes are mapped, because of
    /// ExplicitColumns.
    /// </summary>
    [Serializable, TableOrView (SchemaDef.TableOrViewName), TableName(SchemaDef.TableOrViewName), ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
        {
		// These are the DTO's properties
		

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]public Guid GUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdACDGroupName), Unique.Lib.NPoco.Column(SchemaDef.FdACDGroupName)]public string ACDGroupName {get; set;}
		/// <summary>
		/// SwitchGUID is a non-nullable Guid, so every instance holds a value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID), Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]public Guid SwitchGUID {get; set;}


        public DTOBasic Copy()
        {
            // The shallow clone is independent, since the members are structs and a string.
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}
