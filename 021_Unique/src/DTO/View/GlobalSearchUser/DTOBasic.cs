/*
 * Maps one row of the GlobalSearchUser view, each property bound to a column named by the
 * SchemaDef constants beside it. Besides the primary user-name field it carries secondary text
 * fields, one nullable date and three nullable GUID columns next to the required GUID. Query takes
 * it as its row type, and Copy returns a shallow duplicate.
 */
using System;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.GlobalSearchUser
{
    /// <summary>
    /// Serializable requires every property type to stay serializable if columns are added;
    /// ExplicitColumns makes the NPoco mapper consider only properties carrying its Column
    /// attribute.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName),ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        
        /// <summary>
        /// GUID is the only non-nullable Guid here; the other Guid properties can hold null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)] public System.Guid GUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSolrCategory), Unique.Lib.NPoco.Column(SchemaDef.FdSolrCategory)] public string SolrCategory { get; set; }
        
        /// <summary>
        /// Nullable so a NULL column value has a representation; callers must check HasValue before
        /// reading Value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdParentUserGUID), Unique.Lib.NPoco.Column(SchemaDef.FdParentUserGUID)] public System.Guid? ParentUserGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSubscriberManagerGUID), Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberManagerGUID)] public System.Guid? SubscriberManagerGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdResourceManagerGUID), Unique.Lib.NPoco.Column(SchemaDef.FdResourceManagerGUID)] public System.Guid? ResourceManagerGUID { get; set; }
        
        /// <summary>
        /// The PrimarySearchField and SecondarySearchField prefixes belong to the column names; the
        /// properties keep the prefix but drop the underscores.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPrimarySearchFieldUserName), Unique.Lib.NPoco.Column(SchemaDef.FdPrimarySearchFieldUserName)] public string PrimarySearchFieldUserName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldFirstName), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldFirstName)] public string SecondarySearchFieldFirstName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldLastName), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldLastName)] public string SecondarySearchFieldLastName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldEmailAddress), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldEmailAddress)] public string SecondarySearchFieldEmailAddress { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldPhoneNumber), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldPhoneNumber)] public string SecondarySearchFieldPhoneNumber { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldAltPhoneNumber), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldAltPhoneNumber)] public string SecondarySearchFieldAltPhoneNumber { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldFaxPhoneNumber), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldFaxPhoneNumber)] public string SecondarySearchFieldFaxPhoneNumber { get; set; }
        
        /// <summary>
        /// The only date column of this view; nullable, so formatting or comparing it must handle
        /// rows where it is null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDateSearchFieldLastLoginDate), Unique.Lib.NPoco.Column(SchemaDef.FdDateSearchFieldLastLoginDate)] public System.DateTime? DateSearchFieldLastLoginDate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldLastLoginLocation), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldLastLoginLocation)] public string SecondarySearchFieldLastLoginLocation { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldOperatorNumber), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldOperatorNumber)] public string SecondarySearchFieldOperatorNumber { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldUserJobTitle), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldUserJobTitle)] public string SecondarySearchFieldUserJobTitle { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldUCENotifications), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldUCENotifications)] public string SecondarySearchFieldUCENotifications { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldParentUserName), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldParentUserName)] public string SecondarySearchFieldParentUserName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldTelephoneControlOfficerGroup), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldTelephoneControlOfficerGroup)] public string SecondarySearchFieldTelephoneControlOfficerGroup { get; set; }
        
        /// <summary>
        /// A new column needs a SchemaDef constant and both attributes; Copy needs no change
        /// because MemberwiseClone copies every field.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSecondarySearchFieldResourceManager), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldResourceManager)] public string SecondarySearchFieldResourceManager { get; set; }
        

        public DTOBasic Copy()
        {
            // Shallow copy: Guid, Guid?, DateTime? and string values cannot be changed in place,
            // so copy and original stay independent for every property here.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
