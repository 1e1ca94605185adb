/*
 * Maps one SetTemplate row keyed by GUID. Each property carries both the Unique.Utilities
 * reflection attributes and the NPoco Column attribute, which must name the same column. The three
 * string properties map to underscored columns such as "Template_Name".
 */
using System;
using Unique.Lib.NPoco;

using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.SetTemplate {


[Serializable]
[Unique.Utilities.DTO.Reflection.TableOrView( "SetTemplate" )]
[TableName("SetTemplate")]
[PrimaryKey( "GUID" )]
[ExplicitColumns]
public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
{
#region PublicVirtualProperties


#region GUID

[Unique.Utilities.DTO.Reflection.PrimaryKey]
[Unique.Utilities.DTO.Reflection.Column( "GUID" )]
[Column( "GUID" )]
public System.Guid GUID { get; set; }

#endregion
#region TemplateName

[Unique.Utilities.DTO.Reflection.Column( "Template_Name" )]
[Column( "Template_Name" )]
public System.String TemplateName { get; set; }

#endregion
#region SetTypeGUID

/// <summary>
/// SetTypeGUID is a non-nullable Guid, while SwitchGUID, FkmGUID and FeaturePackageGUID below are
/// Guid? and may be null.
/// </summary>
[Unique.Utilities.DTO.Reflection.Column( "SetTypeGUID" )]
[Column( "SetTypeGUID" )]
public System.Guid SetTypeGUID { get; set; }

#endregion

#region SetNameInSwitch

[Unique.Utilities.DTO.Reflection.Column( "Set_Name_In_Switch" )]
[Column( "Set_Name_In_Switch" )]
public System.String SetNameInSwitch { get; set; }

#endregion
#region SwitchGUID

[Unique.Utilities.DTO.Reflection.Column( "SwitchGUID" )]
[Column( "SwitchGUID" )]
public System.Guid? SwitchGUID { get; set; }

#endregion
#region FkmGUID

[Unique.Utilities.DTO.Reflection.Column( "FkmGUID" )]
[Column( "FkmGUID" )]
public System.Guid? FkmGUID { get; set; }

#endregion
#region FeaturePackageGUID

[Unique.Utilities.DTO.Reflection.Column( "FeaturePackageGUID" )]
[Column( "FeaturePackageGUID" )]
public System.Guid? FeaturePackageGUID { get; set; }

#endregion

#region AddonNameInSwitch

[Unique.Utilities.DTO.Reflection.Column( "Addon_Name_In_Switch" )]
[Column( "Addon_Name_In_Switch" )]
public System.String AddonNameInSwitch { get; set; }

#endregion

#endregion

    /// <summary>
    /// MemberwiseClone gives a shallow copy. Since every property is a Guid, Guid? or string,
    /// reassigning a property on the copy does not touch the original.
    /// </summary>
    public DTOBasic Copy()
    {
        return (DTOBasic)this.MemberwiseClone();
    }
}
}
