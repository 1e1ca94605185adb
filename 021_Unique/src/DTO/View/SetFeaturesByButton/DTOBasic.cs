/*
 * Describes the SetFeaturesByButton view in three ways. SchemaDef holds its column names as
 * compile-time constants. SchemaName returns the same names from instance methods, optionally
 * prefixed with the view name. DTOBasic carries one row, each property bound to its column by two
 * Column attributes. The text in all three must agree, because a condition built from SchemaDef or
 * SchemaName refers to a column that DTOBasic maps only if the spelling matches. Query ties
 * CommonQuery to DTOBasic.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.SetFeaturesByButton
{
    /// <summary>
    /// A class to make the schema information of a view fields avaliable to conditions
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// These are const, so their values are copied into each calling assembly when it compiles.
        /// A renamed column therefore reaches other assemblies only after they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "SetFeaturesByButton";

        public const string FdGUID = "GUID";
        public const string FdSetGUID = "SetGUID";
        public const string FdButtonNumber = "Button_Number";
        public const string FdButtonType = "Button_Type";
        public const string FdButtonChannel = "Button_Channel";
        public const string FdSwitchFeatureGUID = "SwitchFeatureGUID";
    }

    /// <summary>
    /// A class to make the schema information of a view fields avaliable to conditions
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SetFeaturesByButton";
        }

        /// <summary>
        /// Each Fn method returns the bare column name by default, or the view name, a dot and the
        /// column name when includeTableName is true. For example, FnGUID(true) yields
        /// "SetFeaturesByButton.GUID", which stays unambiguous when another source in the same
        /// statement also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            if (!includeTableName)
                return "GUID";
            else
                return "SetFeaturesByButton.GUID";
        }



        public string FnSetGUID(bool includeTableName = false)
        {
            if (!includeTableName)
                return "SetGUID";
            else
                return "SetFeaturesByButton.SetGUID";
        }



        /// <summary>
        /// Returns "Button_Number", with the underscore of the database column, not the
        /// ButtonNumber property name, so SQL text built from it refers to the real column.
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Button_Number";
            else
                return "SetFeaturesByButton.Button_Number";
        }



        public string FnButtonType(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Button_Type";
            else
                return "SetFeaturesByButton.Button_Type";
        }



        public string FnButtonChannel(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Button_Channel";
            else
                return "SetFeaturesByButton.Button_Channel";
        }



        public string FnSwitchFeatureGUID(bool includeTableName = false)
        {
            if (!includeTableName)
                return "SwitchFeatureGUID";
            else
                return "SetFeaturesByButton.SwitchFeatureGUID";
        }



    }

    /// <summary>
    /// The DTOBasic object is DTO(data transfer object) it just carrier data only
    /// Nobody goes into the object body, it only carrier data not containing any business logic
    /// </summary>
    [Serializable]

    [Unique.Utilities.DTO.Reflection.TableOrView("SetFeaturesByButton")]
    [Unique.Lib.NPoco.TableName("SetFeaturesByButton")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField
    {



        #region Table property "GUID" -guid- AllowNull = False

        /// <summary>
        /// The reflection Column and the NPoco Column must carry the same text. Under
        /// ExplicitColumns, NPoco maps only properties that have its Column attribute, so removing
        /// it leaves the property neither read nor written.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public System.Guid GUID { get; set; }

        #endregion

        #region Table property "SetGUID" -guid- AllowNull = False

        [Unique.Utilities.DTO.Reflection.Column("SetGUID")]
        [Column("SetGUID")]
        public System.Guid SetGUID { get; set; }


        #endregion

        #region Table property "Button_Number" -tinyint- AllowNull = False

        /// <summary>
        /// Button_Number is tinyint and is held as a byte, so values run from 0 to 255. A wider
        /// integer needs an explicit cast, which would wrap an out-of-range number unless checked.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        [Column("Button_Number")]
        public byte ButtonNumber { get; set; }


        #endregion

        #region Table property "Button_Type" -tinyint- AllowNull = False

        [Unique.Utilities.DTO.Reflection.Column("Button_Type")]
        [Column("Button_Type")]
        public byte ButtonType { get; set; }


        #endregion

        #region Table property "Button_Channel" -tinyint- AllowNull = False

        [Unique.Utilities.DTO.Reflection.Column("Button_Channel")]
        [Column("Button_Channel")]
        public byte ButtonChannel { get; set; }


        #endregion

        #region Table property "SwitchFeatureGUID" -guid- AllowNull = False

        [Unique.Utilities.DTO.Reflection.Column("SwitchFeatureGUID")]
        [Column("SwitchFeatureGUID")]
        public System.Guid SwitchFeatureGUID { get; set; }


        #endregion


        #region IDTOBase Members

        /// <summary>
        /// MemberwiseClone makes a shallow copy. All six properties are Guid or byte values, so the
        /// copy can be changed freely without touching the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    /// <summary>
    /// Query for the SetFeaturesByButton view
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }
}
