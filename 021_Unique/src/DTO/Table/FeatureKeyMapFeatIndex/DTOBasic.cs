/*
 * Describes one row of the FeatureKeyMapFeatIndex table as a serializable DTO. Each column is
 * declared for both the Reflection attribute set and NPoco, so the two mappers agree on table, key
 * and column names. Its ten columns match, by name and SQL type, the GUID key plus the non-_CAIRS
 * columns of FeatureKeyMapDataSync from FkmGUID onward, and Compare.IsMatch in this namespace
 * checks all ten.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;


namespace Unique.DTO.Table.FeatureKeyMapFeatIndex
{
    /// <summary>
    ///  FeatureKeyMapFeatIndex table. Generated using CodeBuilder version 2.6.2.2.
    /// </summary>
    /// <example>
    ///  <code>
    ///    Field info    View only
    ///	   GUID	uniqueidentifier        NOT NULL        
    ///	   FkmGUID	uniqueidentifier        NULL        
    ///	   Button_Number	smallint        NULL        
    ///	   Button_Type	tinyint        NULL        
    ///	   FeatureGUID	uniqueidentifier        NULL        
    ///	   Activator	bit        NULL        
    ///	   Indicator	bit        NULL        
    ///	   Group_Number	tinyint        NULL        
    ///	   Ignore_On_Install	bit        NULL        
    ///	   Addon_Number	tinyint        NULL        
    ///  </code>
    /// </example>
    [Serializable()]
    [TableOrView("FeatureKeyMapFeatIndex")]
    [NPoco.TableName("FeatureKeyMapFeatIndex")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        /// <summary>
        /// This is the only NOT NULL column, so it is a plain Guid that reads as Guid.Empty until
        /// set.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
		[NPoco.Column("GUID")]
        public System.Guid GUID
        {
            get;
            set;
        }

        [Column("FkmGUID")]
		[NPoco.Column("FkmGUID")]
        public Nullable<System.Guid> FkmGUID
        {
            get;
            set;
        }

        /// <summary>
        /// smallint is held as short?, with values from -32768 to 32767, or null.
        /// </summary>
        [Column("Button_Number")]
		[NPoco.Column("Button_Number")]
        public Nullable<short> ButtonNumber
        {
            get;
            set;
        }

        [Column("Button_Type")]
		[NPoco.Column("Button_Type")]
        public Nullable<byte> ButtonType
        {
            get;
            set;
        }

        [Column("FeatureGUID")]
		[NPoco.Column("FeatureGUID")]
        public Nullable<System.Guid> FeatureGUID
        {
            get;
            set;
        }

        /// <summary>
        /// The bit NULL columns (Activator, Indicator, Ignore_On_Install) are bool?, holding true,
        /// false or null.
        /// </summary>
        [Column("Activator")]
		[NPoco.Column("Activator")]
        public Nullable<bool> Activator
        {
            get;
            set;
        }

        [Column("Indicator")]
		[NPoco.Column("Indicator")]
        public Nullable<bool> Indicator
        {
            get;
            set;
        }

        [Column("Group_Number")]
		[NPoco.Column("Group_Number")]
        public Nullable<byte> GroupNumber
        {
            get;
            set;
        }

        [Column("Ignore_On_Install")]
		[NPoco.Column("Ignore_On_Install")]
        public Nullable<bool> IgnoreOnInstall
        {
            get;
            set;
        }

        /// <summary>
        /// tinyint NULL is held as byte?, from 0 to 255 or null; because the class uses
        /// ExplicitColumns, a property needs NPoco.Column to be mapped.
        /// </summary>
        [Column("Addon_Number")]
		[NPoco.Column("Addon_Number")]
        public Nullable<byte> AddonNumber
        {
            get;
            set;
        }

	}

}
