using System;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// Enum to indicate whether our translated value is a Name or Guid.  
    /// We should be dealing with GUIDs now, while being nice to the front end.
    /// This indicates whether we want to get the main GUID or the main Name.
    /// 
    /// The default is to return GetMainGuid
    /// </summary>

    #region enum TranslatedType

    public enum TranslatedType { GetMainGuid, GetMainName }

    #endregion // enum TranslatedType
}
