using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;


namespace Unique.DTO.Table.FeatureKeyMap
{
    /// <summary>
    ///  FeatureKeyMap table. Generated using CodeBuilder version 2.6.2.0.
    /// </summary>
    /// <example>
    ///  <code>
    ///    Field info    View only
    ///	   GUID	uniqueidentifier        NOT NULL        
    ///	   RelatedSwitchGUID	uniqueidentifier        NULL        
    ///	   Feature_Key_Map	varchar(max)        NULL        
    ///	   Switch_Type	tinyint        NULL        
    ///  </code>
    /// </example>
    [Serializable()]
    [TableOrView("FeatureKeyMap")]
    [NPoco.TableName("FeatureKeyMap")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        /// <summary>
        /// Because of ExplicitColumns, NPoco maps only properties marked with NPoco.Column. GUID is
        /// the non-nullable key.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
		[NPoco.Column("GUID")]
        public System.Guid GUID
        {
            get;
            set;
        }

        [Column("RelatedSwitchGUID")]
		[NPoco.Column("RelatedSwitchGUID")]
        public Nullable<System.Guid> RelatedSwitchGUID
        {
            get;
            set;
        }

        /// <summary>
        /// varchar(max) NULL places no length limit on the text, and null is a valid value.
        /// </summary>
        [Column("Feature_Key_Map")]
		[NPoco.Column("Feature_Key_Map")]
        public string FeatureKeyMap
        {
            get;
            set;
        }

        [Column("Switch_Type")]
		[NPoco.Column("Switch_Type")]
        public Nullable<byte> SwitchType
        {
            get;
            set;
        }


        /// <summary>
        /// Returns a copy of this object.
        /// </summary>
        /// <returns>Copy of this object</returns>
        public DTOBasic Copy()
        {
            // Shallow copy. All fields are value types or strings, which cannot change in place,
            // so the copy does not share editable state with the original.
            return (DTOBasic)this.MemberwiseClone();
        }

	}

}
