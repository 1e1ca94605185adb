/*
 * Maps one row of SetMainScriptHistoryAssoc, whose only columns are two Guids that together form
 * the primary key. Every property carries both the Unique.Utilities reflection attributes and the
 * NPoco Column attribute, and both name the same column.
 */
using System;
using Unique.Lib.NPoco;

using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.SetMainScriptHistoryAssoc {


[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView( "SetMainScriptHistoryAssoc" )]
[TableName("SetMainScriptHistoryAssoc")]
[PrimaryKey( "RequestGUID,SetMainGUID" )]
[ExplicitColumns]
public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
{
#region PublicVirtualProperties


#region SetMainGUID

[Unique.Utilities.DTO.Reflection.PrimaryKey]
[Unique.Utilities.DTO.Reflection.Column( "SetMainGUID" )]
[Column( "SetMainGUID" )]
public System.Guid SetMainGUID { get; set; }

#endregion
#region RequestGUID

[Unique.Utilities.DTO.Reflection.PrimaryKey]
[Unique.Utilities.DTO.Reflection.Column( "RequestGUID" )]
[Column( "RequestGUID" )]
public System.Guid RequestGUID { get; set; }

#endregion

#endregion

    public DTOBasic Copy()
    {
        return (DTOBasic)this.MemberwiseClone();
    }
}
}
