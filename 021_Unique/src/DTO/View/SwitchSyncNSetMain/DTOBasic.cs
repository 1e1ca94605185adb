/*
 * Maps one row of the SwitchSyncNSetMain view to an object. Each property carries two column
 * attributes, one from the program's own reflection utilities and one from NPoco, and both take
 * the same SchemaDef constant. The class is marked ExplicitColumns, so NPoco maps only the
 * properties that carry its Column attribute; a new property without one is ignored. Copy gives a
 * detached duplicate for callers that want to change values without altering the loaded row.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;


namespace Unique.DTO.View.SwitchSyncNSetMain
{
    /// <summary>
    /// The TableOrView and TableName attributes both spell the view name as literals, and both must
    /// stay equal to SchemaDef.TableOrViewName.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchSyncNSetMain")]
    [TableName("SwitchSyncNSetMain")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Each property needs both attributes with the same name. Removing the NPoco one drops the
        /// property from NPoco mapping under ExplicitColumns, while the reflection attribute serves
        /// the program's own utilities separately.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDirectoryLineGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryLineGUID)]
        public Guid? DirectoryLineGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdNumberPlanListingGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdNumberPlanListingGUID)]
        public Guid? NumberPlanListingGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid? SwitchGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDirectoryNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryNumber)]
        public String DirectoryNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPrimaryDirectoryLineListingGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPrimaryDirectoryLineListingGUID)]
        public Guid? PrimaryDirectoryLineListingGUID { get; set; }

        /// <summary>
        /// SetGUID is a non-nullable Guid, unlike the Guid? columns around it, so it cannot
        /// represent a missing value and a newly constructed object holds Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSetGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetGUID)]
        public Guid SetGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSetTypeGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetTypeGUID)]
        public Guid? SetTypeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSetTemplateGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetTemplateGUID)]
        public Guid? SetTemplateGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSetNameInSwitch)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetNameInSwitch)]
        public String SetNameInSwitch { get; set; }

        /// <summary>
        /// Byte limits the button number to 0 to 255, and because it is non-nullable it defaults to
        /// 0. CallAppearanceNumber below is nullable instead.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdButtonNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdButtonNumber)]
        public Byte ButtonNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCallAppearanceNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCallAppearanceNumber)]
        public Byte? CallAppearanceNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdLineClassCodeGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdLineClassCodeGUID)]
        public Guid? LineClassCodeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdLCCAccess)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdLCCAccess)]
        public Guid? LCCAccess { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdLCCRestriction)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdLCCRestriction)]
        public Guid? LCCRestriction { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDataLineClassCodeGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDataLineClassCodeGUID)]
        public Guid? DataLineClassCodeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDataLCCAccess)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDataLCCAccess)]
        public Guid? DataLCCAccess { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDataLCCRestriction)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDataLCCRestriction)]
        public Guid? DataLCCRestriction { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFKMName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFKMName)]
        public String FKMName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCXGRP)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCXGRP)]
        public String CXGRP { get; set; }

        /// <summary>
        /// RAX is the only 32-bit integer column in this view, and it is null when absent.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdRAX)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRAX)]
        public Int32? RAX { get; set; }

        /// <summary>
        /// Mapped through "RingType", the spelling this view uses.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdRingType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRingType)]
        public String RingType { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPortGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPortGUID)]
        public Guid? PortGUID { get; set; }

        /// <summary>
        /// Non-nullable like SetGUID, so a new object holds Guid.Empty here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSetButtonGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetButtonGUID)]
        public Guid SetButtonGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPortName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPortName)]
        public String PortName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCardType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCardType)]
        public Byte? CardType { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSetCategory)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSetCategory)]
        public Byte? SetCategory { get; set; }

        /// <summary>
        /// MemberwiseClone copies every property value. All of them are value types or strings,
        /// which cannot be changed in place, so setting a property on the copy leaves the original
        /// unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
