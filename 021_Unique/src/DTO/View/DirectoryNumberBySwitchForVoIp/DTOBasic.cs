namespace Unique.DTO.View.DirectoryNumberBySwitchForVoIp
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;

    /// <summary>
    /// Defines the <see cref="DTOBasic" />.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Gets or sets the Guid.
        /// </summary>
        [Column(SchemaDef.FdGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// Gets or sets the NumberPlanGUID.
        /// </summary>
        [Column(SchemaDef.FdNumberPlanGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNumberPlanGUID)]
        public Guid NumberPlanGUID { get; set; }

        /// <summary>
        /// Gets or sets the DirectoryNumber.
        /// </summary>
        [Column(SchemaDef.FdDirectoryNumber)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryNumber)]
        public string DirectoryNumber { get; set; }

        /// <summary>
        /// Gets or sets the NumberType.
        /// </summary>
        [Column(SchemaDef.FdNumberType)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNumberType)]
        public byte NumberType { get; set; }

        /// <summary>
        /// Gets or sets the PortNumber.
        /// </summary>
        [Column(SchemaDef.FdPortNumber)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPortNumber)]
        public string PortNumber { get; set; }

        /// <summary>
        /// Gets or sets the DirectoryLineGUID.
        /// </summary>
        [Column(SchemaDef.FdDirectoryLineGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryLineGUID)]
        public Guid? DirectoryLineGUID { get; set; }

        /// <summary>
        /// Gets or sets the OriginatingType.
        /// </summary>
        [Column(SchemaDef.FdOriginatingType)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOriginatingType)]
        public int? OriginatingType { get; set; }

        /// <summary>
        /// Gets or sets the AssignedSwitch.
        /// </summary>
        [Column(SchemaDef.FdAssignedSwitch)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAssignedSwitch)]
        public string AssignedSwitch { get; set; }

        /// <summary>
        /// Gets or sets the DateLastDeleted.
        /// </summary>
        [Column(SchemaDef.FdDateLastDeleted)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDateLastDeleted)]
        public DateTime? DateLastDeleted { get; set; }

        /// <summary>
        /// Gets or sets the MonthsBeforeReuse.
        /// </summary>
        [Column(SchemaDef.FdMonthsBeforeReuse)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMonthsBeforeReuse)]
        public int MonthsBeforeReuse { get; set; }

        /// <summary>
        /// Gets or sets the SwitchGUID.
        /// </summary>
        [Column(SchemaDef.FdSwitchGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
        public Guid? SwitchGUID { get; set; }

        /// <summary>
        /// Gets or sets the Status.
        /// </summary>
        [Column(SchemaDef.FdStatus)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStatus)]
        public string Status { get; set; }

        /// <summary>
        /// Copies this instance.
        /// </summary>
        /// <returns>The <see cref="DTOBasic"/>.</returns>
        public DTOBasic Copy()
        {
            // This is a shallow copy. All properties are value types or immutable strings, so
            // changing the copy leaves the original as it was. GUID and NumberPlanGUID carry over
            // unchanged. A mutable reference-type property added later would end up shared between
            // the two objects.
            return (DTOBasic)MemberwiseClone();
        }
    }
}
