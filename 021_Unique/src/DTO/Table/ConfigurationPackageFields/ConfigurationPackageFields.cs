using System;
using System.Data.SqlTypes;
using System.Resources;

using Unique.Utilities.DTO;
using System.Data.SqlClient;


using NPoco = Unique.Lib.NPoco;

using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Meta;
using System.Web;

using Unique;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;

using Unique.Utilities.Security;







namespace Unique.DTO.Table.ConfigurationPackageFields
{
    /// <summary>
    /// Schema details for ConfigurationPackageFields
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The table or view name of ConfigurationPackageFields in the schema.
        /// </summary>
        public const string TableOrViewName = @"ConfigurationPackageFields";

        /// <summary>
        /// Field GUID of ConfigurationPackageFields in the schema.
        /// </summary>
        public const string FdGUID = @"GUID";

        /// <summary>
        /// Field PackageGUID of ConfigurationPackageFields in the schema.
        /// </summary>
        public const string FdPackageGUID = @"PackageGUID";

        /// <summary>
        /// Field Sort_Position of ConfigurationPackageFields in the schema.
        /// </summary>
        public const string FdSortPosition = @"Sort_Position";

        /// <summary>
        /// Field Display_Name of ConfigurationPackageFields in the schema.
        /// </summary>
        public const string FdDisplayName = @"Display_Name";

        /// <summary>
        /// Field Field_Name of ConfigurationPackageFields in the schema.
        /// </summary>
        public const string FdFieldName = @"Field_Name";

        /// <summary>
        /// Field Custom_Field_Name of ConfigurationPackageFields in the schema.
        /// </summary>
        public const string FdCustomFieldName = @"Custom_Field_Name";

        /// <summary>
        /// Field Availability of ConfigurationPackageFields in the schema.
        /// </summary>
        public const string FdAvailability = @"Availability";

        /// <summary>
        /// Field WorkFlowCustomFieldGUID of ConfigurationPackageFields in the schema.
        /// </summary>
        public const string FdWorkFlowCustomFieldGUID = @"WorkFlowCustomFieldGUID";

        /// <summary>
        /// Field Textbox_Lines of ConfigurationPackageFields in the schema.
        /// </summary>
        public const string FdTextboxLines = @"Textbox_Lines";

        /// <summary>
        /// Field Required_Field of ConfigurationPackageFields in the schema.
        /// </summary>
        public const string FdRequiredField = @"Required_Field";

        /// <summary>
        /// Field Help_Text of ConfigurationPackageFields in the schema.
        /// </summary>
        public const string FdHelpText = @"Help_Text";

    }   // class SchemaDef






    /// <summary>
    /// Schema name for ConfigurationPackageFields
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Table or view name of ConfigurationPackageFields
        /// </summary>
        /// <returns>table or view Name</returns>
        public string TableOrViewName()
        {
            // Returns "ConfigurationPackageFields". The SchemaDef values are const, so assemblies
            // compiled against them embed the strings. A changed constant reaches those assemblies
            // only after they are rebuilt.
            string result = SchemaDef.TableOrViewName;
            return result;
        }

        /// <summary>
        /// GUID field name. Set includeTableName to true to include the table name, so ConfigurationPackageFields, GUID.  Look at SchemaDef.FdGUID.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just GUID</param>
        /// <returns>full field name for selecting.</returns>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID() gives "GUID" and FnGUID(true) gives "ConfigurationPackageFields.GUID". The
            // qualified form is needed in any join with ConfigurationPackage, which also has a
            // GUID column.
            string result = SchemaDef.FdGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// PackageGUID field name. Set includeTableName to true to include the table name, so ConfigurationPackageFields, PackageGUID.  Look at SchemaDef.FdPackageGUID.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just PackageGUID</param>
        /// <returns>full field name for selecting.</returns>
        public string FnPackageGUID(bool includeTableName = false)
        {
            // FnPackageGUID(true) gives "ConfigurationPackageFields.PackageGUID". That column is a
            // plain Guid in DTOBasic, so every mapped row carries a value.
            string result = SchemaDef.FdPackageGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Sort_Position field name. Set includeTableName to true to include the table name, so ConfigurationPackageFields, Sort_Position.  Look at SchemaDef.FdSortPosition.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Sort_Position</param>
        /// <returns>full field name for selecting.</returns>
        public string FnSortPosition(bool includeTableName = false)
        {
            // Bare this is "Sort_Position"; qualified it is
            // "ConfigurationPackageFields.Sort_Position". The property is SortPosition, so SQL
            // text cannot use the property name in its place.
            string result = SchemaDef.FdSortPosition;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Display_Name field name. Set includeTableName to true to include the table name, so ConfigurationPackageFields, Display_Name.  Look at SchemaDef.FdDisplayName.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Display_Name</param>
        /// <returns>full field name for selecting.</returns>
        public string FnDisplayName(bool includeTableName = false)
        {
            // Display_Name, Field_Name and Custom_Field_Name are three distinct columns. Each
            // method returns only its own.
            string result = SchemaDef.FdDisplayName;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Field_Name field name. Set includeTableName to true to include the table name, so ConfigurationPackageFields, Field_Name.  Look at SchemaDef.FdFieldName.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Field_Name</param>
        /// <returns>full field name for selecting.</returns>
        public string FnFieldName(bool includeTableName = false)
        {
            string result = SchemaDef.FdFieldName;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Custom_Field_Name field name. Set includeTableName to true to include the table name, so ConfigurationPackageFields, Custom_Field_Name.  Look at SchemaDef.FdCustomFieldName.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Custom_Field_Name</param>
        /// <returns>full field name for selecting.</returns>
        public string FnCustomFieldName(bool includeTableName = false)
        {
            string result = SchemaDef.FdCustomFieldName;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Availability field name. Set includeTableName to true to include the table name, so ConfigurationPackageFields, Availability.  Look at SchemaDef.FdAvailability.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Availability</param>
        /// <returns>full field name for selecting.</returns>
        public string FnAvailability(bool includeTableName = false)
        {
            string result = SchemaDef.FdAvailability;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// WorkFlowCustomFieldGUID field name. Set includeTableName to true to include the table name, so ConfigurationPackageFields, WorkFlowCustomFieldGUID.  Look at SchemaDef.FdWorkFlowCustomFieldGUID.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just WorkFlowCustomFieldGUID</param>
        /// <returns>full field name for selecting.</returns>
        public string FnWorkFlowCustomFieldGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdWorkFlowCustomFieldGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Textbox_Lines field name. Set includeTableName to true to include the table name, so ConfigurationPackageFields, Textbox_Lines.  Look at SchemaDef.FdTextboxLines.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Textbox_Lines</param>
        /// <returns>full field name for selecting.</returns>
        public string FnTextboxLines(bool includeTableName = false)
        {
            string result = SchemaDef.FdTextboxLines;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Required_Field field name. Set includeTableName to true to include the table name, so ConfigurationPackageFields, Required_Field.  Look at SchemaDef.FdRequiredField.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Required_Field</param>
        /// <returns>full field name for selecting.</returns>
        public string FnRequiredField(bool includeTableName = false)
        {
            string result = SchemaDef.FdRequiredField;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Help_Text field name. Set includeTableName to true to include the table name, so ConfigurationPackageFields, Help_Text.  Look at SchemaDef.FdHelpText.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Help_Text</param>
        /// <returns>full field name for selecting.</returns>
        public string FnHelpText(bool includeTableName = false)
        {
            string result = SchemaDef.FdHelpText;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }

    }   // class SchemaName


    /// <summary>
    /// DTO class for database table ConfigurationPackageFields.
    /// 
    /// ConfigurationPackageFields
    /// 
    /// </summary>
    [Serializable()]
    [TableOrView("ConfigurationPackageFields")]
    [NPoco.TableName("ConfigurationPackageFields")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Field GUID PrimaryKey
        /// </summary>
        [PrimaryKey()]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID
        {
            // Mapping follows NPoco.ExplicitColumns: only properties with NPoco.Column are read or
            // written. The two Column attributes on each property must name the same column, and
            // the class-level NPoco.PrimaryKey must stay "GUID" to match this property.
            get;
            set;
        }


        /// <summary>
        /// Field PackageGUID 
        /// </summary>
        [Column("PackageGUID")]
        [NPoco.Column("PackageGUID")]
        public Guid PackageGUID
        {
            get;
            set;
        }


        /// <summary>
        /// Field Sort_Position 
        /// </summary>
        [Column("Sort_Position")]
        [NPoco.Column("Sort_Position")]
        public short? SortPosition
        {
            // SortPosition is a nullable short, so null and 0 are distinct stored values.
            get;
            set;
        }


        /// <summary>
        /// Field Display_Name 
        /// </summary>
        [Column("Display_Name")]
        [NPoco.Column("Display_Name")]
        public string DisplayName
        {
            get;
            set;
        }


        /// <summary>
        /// Field Field_Name 
        /// </summary>
        [Column("Field_Name")]
        [NPoco.Column("Field_Name")]
        public string FieldName
        {
            get;
            set;
        }


        /// <summary>
        /// Field Custom_Field_Name 
        /// </summary>
        [Column("Custom_Field_Name")]
        [NPoco.Column("Custom_Field_Name")]
        public string CustomFieldName
        {
            get;
            set;
        }


        /// <summary>
        /// Field Availability 
        /// </summary>
        [Column("Availability")]
        [NPoco.Column("Availability")]
        public byte Availability
        {
            get;
            set;
        }


        /// <summary>
        /// Field WorkFlowCustomFieldGUID 
        /// </summary>
        [Column("WorkFlowCustomFieldGUID")]
        [NPoco.Column("WorkFlowCustomFieldGUID")]
        public Guid? WorkFlowCustomFieldGUID
        {
            get;
            set;
        }


        /// <summary>
        /// Field Textbox_Lines 
        /// </summary>
        [Column("Textbox_Lines")]
        [NPoco.Column("Textbox_Lines")]
        public byte? TextboxLines
        {
            // TextboxLines is a nullable byte holding 0 to 255 or null.
            get;
            set;
        }


        /// <summary>
        /// Field Required_Field 
        /// </summary>
        [Column("Required_Field")]
        [NPoco.Column("Required_Field")]
        public bool? RequiredField
        {
            // RequiredField has three states. IsMatch treats null, false and true as three
            // different values.
            get;
            set;
        }


        /// <summary>
        /// Field Help_Text 
        /// </summary>
        [Column("Help_Text")]
        [NPoco.Column("Help_Text")]
        public string HelpText
        {
            get;
            set;
        }



        /// <summary>
        /// Create a copy of this basic object.
        /// </summary>
        /// <returns>a shallow copy.</returns>
        public DTOBasic Copy()
        {
            // All properties are value types, nullable value types or strings. The shallow copy
            // therefore shares nothing that can change in place.
            DTOBasic result = (DTOBasic) this.MemberwiseClone();

            return result;
        }

    }   // class DTOBasic


    /// <summary>
    /// Compare methods for class DTOBasic.
    /// 
    /// ConfigurationPackageFields
    /// 
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Perform a value compare on two DTOBasic instances.
        /// </summary>
        /// <param name="first">is the original or the value to compare equal to second.</param>
        /// <param name="second">is the subsequent or the second value to compare equal to first.</param>
        /// <returns>true when first is equal to second or false if not matching.</returns>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Both arguments must be non-null, or this line throws NullReferenceException. All
            // eleven properties are compared. A column added to DTOBasic also needs a line here,
            // or differences in it go unnoticed.
            if (first.GUID != second.GUID) return false;
            if (first.PackageGUID != second.PackageGUID) return false;
            // The int? casts widen short? and byte? without changing the result. Null stays null,
            // so two nulls match and null never matches a value, not even 0. For example, 3 and 3
            // match, while null and 0 do not.
            if ((int?)first.SortPosition != (int?)second.SortPosition) return false;
            // Ordinal, case-sensitive compare: "Name" and "name" differ, and null differs from "".
            if (first.DisplayName != second.DisplayName) return false;
            if (first.FieldName != second.FieldName) return false;
            if (first.CustomFieldName != second.CustomFieldName) return false;
            if (first.Availability != second.Availability) return false;
            if (first.WorkFlowCustomFieldGUID != second.WorkFlowCustomFieldGUID) return false;
            if ((int?)first.TextboxLines != (int?)second.TextboxLines) return false;
            if (first.RequiredField != second.RequiredField) return false;
            if (first.HelpText != second.HelpText) return false;

            return true;
        }

    }   // class Compare


    /// <summary>
    /// Query for class DTOBasic.
    /// 
    /// ConfigurationPackageFields
    /// 
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// The helper that does the heavy lifting for this instance type.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // A new helper is built on each call. Nothing is cached between calls.
            InstanceTableQuery<DTOBasic, SchemaName> result = new InstanceTableQuery<DTOBasic, SchemaName>();

            return result;
        }


    }   // Query

}   // namespace
