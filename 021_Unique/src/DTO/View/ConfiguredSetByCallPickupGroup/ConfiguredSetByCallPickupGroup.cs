/*
 * Describes the ConfiguredSetByCallPickupGroup view in three linked forms: SchemaDef holds column
 * names as constants, SchemaName returns them on request, and DTOBasic maps each column to a
 * property. SchemaName methods read SchemaDef and prefix the view name only when asked. DTOBasic
 * puts the same strings in two Column attributes per property, one from the NPoco library
 * namespace and one from the reflection utilities. Query binds the shared CommonQuery base to
 * DTOBasic. Adding a column means touching all three classes with identical text.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConfiguredSetByCallPickupGroup
{
  /// <summary>
  /// The column text here must match the strings in DTOBasic's Column attributes, because both
  /// describe the same view columns.
  /// </summary>
  public class SchemaDef
  {
    /// <summary>
    /// TableOrViewName and FdGUID share this line. The view name is repeated as literals in
    /// SchemaName and on DTOBasic's attributes.
    /// </summary>
    public const string TableOrViewName = "ConfiguredSetByCallPickupGroup";    public const string FdGUID = "GUID";
    public const string FdDirectoryNumber = "Directory_Number";
    public const string FdButtonNumber = "Button_Number";
    public const string FdPortName = "Port_Name";
    public const string FdCallPickupName = "Call_Pickup_Name";
    public const string FdCallPickupDescription = "Call_Pickup_Description";
    public const string FdCPUOptions = "CPU_Options";
    public const string FdSite = "Site";
    public const string FdSwitchName = "Switch_Name";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdSwitchGUID = "SwitchGUID";  }

  /// <summary>
  /// Holds no fields, so any instance gives the same results. Every Fn method has the same shape:
  /// read one SchemaDef constant, then optionally qualify it.
  /// </summary>
  public class SchemaName
  {

    /// <summary>
    /// Returns its own literal instead of SchemaDef.TableOrViewName, so a rename of the view must
    /// change both.
    /// </summary>
    public string TableOrViewName()
    {
      return "ConfiguredSetByCallPickupGroup";
    }


    /// <summary>
    /// FnGUID() returns "GUID", and FnGUID(true) returns "ConfiguredSetByCallPickupGroup.GUID". No
    /// brackets or quotes are added around either part.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
        string result = SchemaDef.FdGUID;
        if (includeTableName == true)
        {
            result = "ConfiguredSetByCallPickupGroup." + result;
        }
        return result;      
    }

    public string FnDirectoryNumber(bool includeTableName = false)
    {
        string result = SchemaDef.FdDirectoryNumber;
        if (includeTableName == true)
        {
            result = "ConfiguredSetByCallPickupGroup." + result;
        }
        return result;      
    }

    public string FnButtonNumber(bool includeTableName = false)
    {
        string result = SchemaDef.FdButtonNumber;
        if (includeTableName == true)
        {
            result = "ConfiguredSetByCallPickupGroup." + result;
        }
        return result;      
    }

    public string FnPortName(bool includeTableName = false)
    {
        string result = SchemaDef.FdPortName;
        if (includeTableName == true)
        {
            result = "ConfiguredSetByCallPickupGroup." + result;
        }
        return result;      
    }

    public string FnCallPickupName(bool includeTableName = false)
    {
        string result = SchemaDef.FdCallPickupName;
        if (includeTableName == true)
        {
            result = "ConfiguredSetByCallPickupGroup." + result;
        }
        return result;      
    }

    public string FnCallPickupDescription(bool includeTableName = false)
    {
        string result = SchemaDef.FdCallPickupDescription;
        if (includeTableName == true)
        {
            result = "ConfiguredSetByCallPickupGroup." + result;
        }
        return result;      
    }

    /// <summary>
    /// FnCPUOptions(true) gives "ConfiguredSetByCallPickupGroup.CPU_Options", keeping the
    /// underscore form of the column.
    /// </summary>
    public string FnCPUOptions(bool includeTableName = false)
    {
        string result = SchemaDef.FdCPUOptions;
        if (includeTableName == true)
        {
            result = "ConfiguredSetByCallPickupGroup." + result;
        }
        return result;      
    }

    public string FnSite(bool includeTableName = false)
    {
        string result = SchemaDef.FdSite;
        if (includeTableName == true)
        {
            result = "ConfiguredSetByCallPickupGroup." + result;
        }
        return result;      
    }

    public string FnSwitchName(bool includeTableName = false)
    {
        string result = SchemaDef.FdSwitchName;
        if (includeTableName == true)
        {
            result = "ConfiguredSetByCallPickupGroup." + result;
        }
        return result;      
    }

    public string FnSiteGUID(bool includeTableName = false)
    {
        string result = SchemaDef.FdSiteGUID;
        if (includeTableName == true)
        {
            result = "ConfiguredSetByCallPickupGroup." + result;
        }
        return result;      
    }

    public string FnSwitchGUID(bool includeTableName = false)
    {
        string result = SchemaDef.FdSwitchGUID;
        if (includeTableName == true)
        {
            result = "ConfiguredSetByCallPickupGroup." + result;
        }
        return result;      
    }
  }

  /// <summary>
  /// The view name appears again in both table attributes, and ExplicitColumns sits with
  /// per-property Column attributes. Each property below carries matching NPoco and reflection
  /// Column names.
  /// </summary>
  [Serializable]
  [TableOrView("ConfiguredSetByCallPickupGroup")]
  [TableName("ConfiguredSetByCallPickupGroup")]

  [ExplicitColumns]
  public class DTOBasic : IDTOBase, GUIDField
  {
    /// <summary>
    /// The GUID property sits alongside the GUIDField interface this class implements.
    /// </summary>
    [Unique.Lib.NPoco.Column("GUID")]
    [Unique.Utilities.DTO.Reflection.Column("GUID")]

    public System.Guid GUID { get; set; }





    [Unique.Lib.NPoco.Column("Directory_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]

    public string DirectoryNumber { get; set; }





    /// <summary>
    /// Declared as byte, so a button number here holds only 0 to 255.
    /// </summary>
    [Unique.Lib.NPoco.Column("Button_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Button_Number")]

    public byte ButtonNumber { get; set; }





    [Unique.Lib.NPoco.Column("Port_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Port_Name")]

    public string PortName { get; set; }





    [Unique.Lib.NPoco.Column("Call_Pickup_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Pickup_Name")]

    public string CallPickupName { get; set; }





    [Unique.Lib.NPoco.Column("Call_Pickup_Description")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Pickup_Description")]

    public string CallPickupDescription { get; set; }





    [Unique.Lib.NPoco.Column("CPU_Options")]
    [Unique.Utilities.DTO.Reflection.Column("CPU_Options")]

    public string CPUOptions { get; set; }





    [Unique.Lib.NPoco.Column("Site")]
    [Unique.Utilities.DTO.Reflection.Column("Site")]

    public string Site { get; set; }





    [Unique.Lib.NPoco.Column("Switch_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Switch_Name")]

    public string SwitchName { get; set; }





    /// <summary>
    /// SiteGUID is a non-nullable Guid, while SwitchGUID below is Guid?. A row with no switch comes
    /// back as null there, but SiteGUID has no null state.
    /// </summary>
    [Unique.Lib.NPoco.Column("SiteGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]

    public System.Guid SiteGUID { get; set; }





    [Unique.Lib.NPoco.Column("SwitchGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]

    public System.Guid? SwitchGUID { get; set; }





      /// <summary>
      /// MemberwiseClone makes a shallow copy. Every property is a Guid, Guid?, byte or string, so
      /// changing the copy's properties does not affect the original.
      /// </summary>
      public DTOBasic Copy()
      {
          return (DTOBasic)this.MemberwiseClone();
      }
}

  /// <summary>
  /// Adds nothing to CommonQuery&lt;DTOBasic&gt;, so all query behaviour comes from that base,
  /// typed to this view's row class.
  /// </summary>
  public class Query : CommonQuery<DTOBasic>
  {    

    public Query()
    {
    }
  }


}
