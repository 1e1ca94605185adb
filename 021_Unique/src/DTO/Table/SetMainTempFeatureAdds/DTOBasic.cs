/*
 * Maps one SetMainTempFeatureAdds row: a SetMainGUID and a SwitchFeatureCodeGUID, which are the
 * only columns and together make up the composite primary key.
 */
using System;
using Unique.Lib.NPoco;

using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.SetMainTempFeatureAdds {


[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView( "SetMainTempFeatureAdds" )]
[TableName("SetMainTempFeatureAdds")]
[PrimaryKey( "SetMainGUID,SwitchFeatureCodeGUID" )]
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
#region SwitchFeatureCodeGUID

[Unique.Utilities.DTO.Reflection.PrimaryKey]
[Unique.Utilities.DTO.Reflection.Column( "SwitchFeatureCodeGUID" )]
[Column( "SwitchFeatureCodeGUID" )]
public System.Guid SwitchFeatureCodeGUID { get; set; }

#endregion

#endregion

    public DTOBasic Copy()
    {
        return (DTOBasic)this.MemberwiseClone();
    }
}
}
