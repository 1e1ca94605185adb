/*
 * Maps one CiscoCommonPhoneProfile row, keyed by GUID; the property CommonPhoneProfile reads and
 * writes the column Common_Phone_Profile, as named in both attribute sets.
 */
using System;

using Unique.CoreBase.DTO;


using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoCommonPhoneProfile
{
    [Serializable]
    [TableOrView(@"CiscoCommonPhoneProfile")]
    [Lib.NPoco.TableName(@"CiscoCommonPhoneProfile")]
    [Lib.NPoco.PrimaryKey("GUID")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(@"GUID")]
        [Lib.NPoco.Column(@"GUID")]
        public System.Guid GUID { get; set; }
        
        [Column(@"SwitchGUID")]
        [Lib.NPoco.Column(@"SwitchGUID")]
        public System.Guid SwitchGUID { get; set; }
        
        [Column(@"Common_Phone_Profile")]
        [Lib.NPoco.Column(@"Common_Phone_Profile")]
        public string CommonPhoneProfile { get; set; }

        /// <summary>
        /// Shallow copy through MemberwiseClone; with only Guid and string fields the copy shares
        /// nothing that can be changed in place.
        /// </summary>
        public DTOBasic Copy()
        {
            return ((DTOBasic)this.MemberwiseClone());
        }
    }
}
