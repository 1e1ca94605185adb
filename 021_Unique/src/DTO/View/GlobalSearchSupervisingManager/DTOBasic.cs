/*
 * Maps one row of the GlobalSearchSupervisingManager view onto a serializable object. It ties a
 * subscriber key and an optional site key to a primary name search field and three secondary name
 * fields. Each column is named twice, once for the reflection utilities and once for the NPoco
 * layer, and Copy returns a shallow duplicate.
 */
using Unique.CoreBase.DTO;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.GlobalSearchSupervisingManager
{
    [Serializable]
    [TableOrView("GlobalSearchSupervisingManager")]
    [TableName("GlobalSearchSupervisingManager")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SolrCategory")]
        [Unique.Lib.NPoco.Column("SolrCategory")]
        public string SolrCategory { get; set; }

        /// <summary>
        /// Nullable here, unlike SiteGUID in the site and subscriber views, so a row can carry no
        /// site; check HasValue before reading Value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        /// <summary>
        /// Non-nullable, so an unset DTO holds Guid.Empty rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid SubscriberGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_Supervising_Manager_Name")]
        [Unique.Lib.NPoco.Column("PrimarySearchField_Supervising_Manager_Name")]
        public string PrimarySearchFieldSupervisingManagerName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Last_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Last_Name")]
        public string SecondarySearchFieldLastName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_First_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_First_Name")]
        public string SecondarySearchFieldFirstName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Middle_Name")]
        [Unique.Lib.NPoco.Column("SecondarySearchField_Middle_Name")]
        public string SecondarySearchFieldMiddleName { get; set; }


		/// <summary>
		/// MemberwiseClone copies field by field; with only Guid, nullable Guid and string members,
		/// the copy shares nothing that can be changed in place.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}

    }
}
