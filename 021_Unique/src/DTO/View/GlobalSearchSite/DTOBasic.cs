/*
 * Maps one row of the GlobalSearchSite view onto a serializable object and can return a shallow
 * copy of it.
 */
using Unique.CoreBase.DTO;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.GlobalSearchSite
{
    /// <summary>
    /// Each property carries two Column attributes with the same string, one for the reflection
    /// utilities and one for the NPoco layer, so a new or renamed column needs both.
    /// </summary>
    [Serializable]
    [TableOrView("GlobalSearchSite")]
    [TableName("GlobalSearchSite")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SolrCategory")]
        [Unique.Lib.NPoco.Column("SolrCategory")]
        public string SolrCategory { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_Site")]
        [Unique.Lib.NPoco.Column("PrimarySearchField_Site")]
        public string PrimarySearchFieldSite { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Site_Description")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Site_Description")]
        public string SecondarySearchFieldSiteDescription { get; set; }


		/// <summary>
		/// MemberwiseClone copies field by field; with only Guid and string members, the copy
		/// shares nothing that can be changed in place.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}

    }
}
