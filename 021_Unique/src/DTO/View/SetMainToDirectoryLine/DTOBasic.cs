using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.SetMainToDirectoryLine
{
    /// <summary>
    /// A class to make the schema information of a view fields avaliable to conditions
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// These const strings are compiled into every assembly that reads them. Callers must be
        /// rebuilt after a change, and each value must match the Column attributes on DTOBasic.
        /// </summary>
        public const string TableOrViewName = "SetMainToDirectoryLine";

        /// <summary>
        /// Fd constants hold the bare column name. For a table-qualified name, use SchemaName.
        /// </summary>
        public const string FdSetMainGUID = "SetMainGUID";
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";
        public const string FdSetCategory = "Set_Category";
    }

    /// <summary>
    /// A class to make the schema information of a view fields avaliable to conditions
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SetMainToDirectoryLine";
        }

        /// <summary>
        /// With includeTableName false this returns "SetMainGUID", and with true it returns
        /// "SetMainToDirectoryLine.SetMainGUID". The qualified form keeps the column unambiguous
        /// when another source has the same column name.
        /// </summary>
        public string FnSetMainGUID(bool includeTableName = false)
        {
            if (!includeTableName)
                return "SetMainGUID";
            else
                return "SetMainToDirectoryLine.SetMainGUID";
        }



        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            if (!includeTableName)
                return "DirectoryLineGUID";
            else
                return "SetMainToDirectoryLine.DirectoryLineGUID";
        }



        public string FnSetCategory(bool includeTableName = false)
        {
            if (!includeTableName)
                return "Set_Category";
            else
                return "SetMainToDirectoryLine.Set_Category";
        }



    }

    #region The data abstraction object

    /// <summary>
    /// The DTOBasic object is DTO(data transfer object) it just carrier data only
    /// Nobody goes into the object body, it only carrier data not containing any business logic
    /// </summary>
    [Serializable]

    [Unique.Utilities.DTO.Reflection.TableOrView("SetMainToDirectoryLine")]
    [Unique.Lib.NPoco.TableName("SetMainToDirectoryLine")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {


        #region Table property "SetMainGUID" -guid- AllowNull = False

        /// <summary>
        /// This view has no GUID column, so DTOBasic does not implement GUIDField. Both link
        /// columns are declared not null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SetMainGUID")]
        [Column("SetMainGUID")]
        public System.Guid SetMainGUID { get; set; }


        #endregion

        #region Table property "DirectoryLineGUID" -guid- AllowNull = False

        [Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID { get; set; }


        #endregion

        #region Table property "Set_Category" -int- AllowNull = True

        /// <summary>
        /// The only optional column here. Null must be handled apart from any category number.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Set_Category")]
        [Column("Set_Category")]
        public int? SetCategory { get; set; }


        #endregion


        #region IDTOBase Members

        /// <summary>
        /// Shallow copy is enough because every property is a Guid, or an int?.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    /// <summary>
    /// Query for the SetMainToDirectoryLine view
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }

    #endregion
}
