/*
 * Describes one row of the PreventiveMaintenanceJobCircuits view in three forms. SchemaDef holds
 * the view name and every column name as compile-time constants. SchemaName hands out the same
 * column names at run time, with an optional view-name qualifier. DTOBasic is the row object,
 * whose properties are bound to those columns through attributes that read the SchemaDef
 * constants. SchemaName repeats the same text as separate literals, so a renamed column has to be
 * changed in both classes to keep built query text and row mapping in step; Query closes the
 * shared query base over DTOBasic.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.PreventiveMaintenanceJobCircuits
{
    /// <summary>
    /// These are constants rather than properties so that they can be used as attribute arguments
    /// on DTOBasic below, since attribute arguments must be compile-time constants.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Must stay equal to the TableOrView literal on DTOBasic and to the prefix that every
        /// SchemaName method adds, because each of those spells the view name out on its own.
        /// </summary>
        public const string TableOrViewName = "PreventiveMaintenanceJobCircuits";

        /// <summary>
        /// Column names keep the database spelling with underscores, while the C# property names
        /// drop them; for example Circuit_Name is bound to CircuitName and Organization_Name to
        /// OrganizationName.
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// Holds the job's key on each circuit row, so the rows for one job can be selected by
        /// matching this column.
        /// </summary>
        public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
        public const string FdCircuitName = "Circuit_Name";
        public const string FdCircuitDescription = "Circuit_Description";
        public const string FdCircuitType = "Circuit_Type";
        /// <summary>
        /// Site and Organization_Name appear in each of the job views in this document, under the
        /// same column names.
        /// </summary>
        public const string FdSite = "Site";
        public const string FdOrganizationName = "Organization_Name";
        /// <summary>
        /// The Circuit_Misc_ columns run without gaps from 1 to 20, and each has a matching
        /// constant here, an Fn method in SchemaName and a property on DTOBasic.
        /// </summary>
        public const string FdCircuitMisc1 = "Circuit_Misc_1";
        public const string FdCircuitMisc2 = "Circuit_Misc_2";
        public const string FdCircuitMisc3 = "Circuit_Misc_3";
        public const string FdCircuitMisc4 = "Circuit_Misc_4";
        public const string FdCircuitMisc5 = "Circuit_Misc_5";
        public const string FdCircuitMisc6 = "Circuit_Misc_6";
        public const string FdCircuitMisc7 = "Circuit_Misc_7";
        public const string FdCircuitMisc8 = "Circuit_Misc_8";
        public const string FdCircuitMisc9 = "Circuit_Misc_9";
        public const string FdCircuitMisc10 = "Circuit_Misc_10";
        public const string FdCircuitMisc11 = "Circuit_Misc_11";
        public const string FdCircuitMisc12 = "Circuit_Misc_12";
        public const string FdCircuitMisc13 = "Circuit_Misc_13";
        public const string FdCircuitMisc14 = "Circuit_Misc_14";
        public const string FdCircuitMisc15 = "Circuit_Misc_15";
        public const string FdCircuitMisc16 = "Circuit_Misc_16";
        public const string FdCircuitMisc17 = "Circuit_Misc_17";
        public const string FdCircuitMisc18 = "Circuit_Misc_18";
        public const string FdCircuitMisc19 = "Circuit_Misc_19";
        public const string FdCircuitMisc20 = "Circuit_Misc_20";
    }

    /// <summary>
    /// Has no fields, so every instance returns the same strings; an instance is needed only to
    /// reach the methods.
    /// </summary>
    public class SchemaName
    {

        /// <summary>
        /// Returns its own literal rather than SchemaDef.TableOrViewName, so the two values are
        /// kept equal by hand.
        /// </summary>
        public string TableOrViewName()
        {
            return "PreventiveMaintenanceJobCircuits";
        }


        /// <summary>
        /// With includeTableName false, which is the default, the bare column name comes back; with
        /// true, the view name and a dot are put in front, so FnGUID(true) gives
        /// "PreventiveMaintenanceJobCircuits.GUID". The qualified form matters when another table
        /// in the same SQL statement also has a GUID column.
        /// </summary>
        public String FnGUID(bool includeTableName = false)
        {
            string schemaItem = "GUID";
            // Every Fn method in this class follows this same pattern, and only the column literal
            // changes between them.
            if (includeTableName)
            {
                // Concatenation only: no brackets or quotes are added around either part, so any
                // escaping a name needs is left to the caller.
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        /// <summary>
        /// FnPreventiveMaintenanceJobGUID(true) gives
        /// "PreventiveMaintenanceJobCircuits.PreventiveMaintenanceJobGUID", which is the form to
        /// use when joining this view to the job it belongs to.
        /// </summary>
        public String FnPreventiveMaintenanceJobGUID(bool includeTableName = false)
        {
            string schemaItem = "PreventiveMaintenanceJobGUID";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitName(bool includeTableName = false)
        {
            // For example, FnCircuitName() gives "Circuit_Name" and FnCircuitName(true) gives
            // "PreventiveMaintenanceJobCircuits.Circuit_Name".
            string schemaItem = "Circuit_Name";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitDescription(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Description";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitType(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Type";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnSite(bool includeTableName = false)
        {
            string schemaItem = "Site";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnOrganizationName(bool includeTableName = false)
        {
            string schemaItem = "Organization_Name";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        /// <summary>
        /// The misc methods differ only in the trailing number of the literal, so copying one to
        /// add another column means changing that digit in both the method name and the string.
        /// </summary>
        public String FnCircuitMisc1(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_1";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc2(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_2";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc3(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_3";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc4(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_4";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc5(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_5";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc6(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_6";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc7(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_7";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc8(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_8";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc9(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_9";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc10(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_10";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc11(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_11";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc12(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_12";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc13(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_13";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc14(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_14";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc15(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_15";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc16(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_16";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc17(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_17";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc18(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_18";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        public String FnCircuitMisc19(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_19";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }

        /// <summary>
        /// This is the last column method; a new column needs a method here as well as a constant
        /// in SchemaDef and a property on DTOBasic.
        /// </summary>
        public String FnCircuitMisc20(bool includeTableName = false)
        {
            string schemaItem = "Circuit_Misc_20";
            if (includeTableName)
            {
                schemaItem = "PreventiveMaintenanceJobCircuits." + schemaItem;
            }
            return schemaItem;
        }
    }

    /// <summary>
    /// The view is named twice: the TableOrView attribute uses a literal, and the NPoco-namespaced
    /// TableName uses the SchemaDef constant. Both mappings point at the same view only while those
    /// strings agree. ExplicitColumns is set in that same namespace, and every property below
    /// carries that namespace's Column attribute.
    /// </summary>
    [Serializable]
    [TableOrView("PreventiveMaintenanceJobCircuits")]

    [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Each property has two Column attributes, one for each attribute set, and both take the
        /// same SchemaDef constant, so the two bindings name the same column unless one is edited
        /// alone.
        /// </summary>
        [Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID
        { get; set; }

        /// <summary>
        /// System.Guid is a value type, so on a new DTOBasic this property is Guid.Empty until it
        /// is set, never null.
        /// </summary>
        [Column(SchemaDef.FdPreventiveMaintenanceJobGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobGUID)]
        public System.Guid PreventiveMaintenanceJobGUID
        { get; set; }

        /// <summary>
        /// The string properties are reference types, so they are null on a new instance until they
        /// are assigned.
        /// </summary>
        [Column(SchemaDef.FdCircuitName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitName)]
        public string CircuitName
        { get; set; }

        [Column(SchemaDef.FdCircuitDescription)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitDescription)]
        public string CircuitDescription
        { get; set; }

        [Column(SchemaDef.FdCircuitType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitType)]
        public string CircuitType
        { get; set; }

        [Column(SchemaDef.FdSite)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
        public string Site
        { get; set; }

        [Column(SchemaDef.FdOrganizationName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
        public string OrganizationName
        { get; set; }

        /// <summary>
        /// The twenty misc properties are all plain strings, each bound to the Circuit_Misc_ column
        /// with the same number.
        /// </summary>
        [Column(SchemaDef.FdCircuitMisc1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc1)]
        public string CircuitMisc1
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc2)]
        public string CircuitMisc2
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc3)]
        public string CircuitMisc3
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc4)]
        public string CircuitMisc4
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc5)]
        public string CircuitMisc5
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc6)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc6)]
        public string CircuitMisc6
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc7)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc7)]
        public string CircuitMisc7
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc8)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc8)]
        public string CircuitMisc8
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc9)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc9)]
        public string CircuitMisc9
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc10)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc10)]
        public string CircuitMisc10
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc11)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc11)]
        public string CircuitMisc11
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc12)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc12)]
        public string CircuitMisc12
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc13)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc13)]
        public string CircuitMisc13
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc14)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc14)]
        public string CircuitMisc14
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc15)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc15)]
        public string CircuitMisc15
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc16)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc16)]
        public string CircuitMisc16
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc17)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc17)]
        public string CircuitMisc17
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc18)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc18)]
        public string CircuitMisc18
        { get; set; }

        [Column(SchemaDef.FdCircuitMisc19)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc19)]
        public string CircuitMisc19
        { get; set; }

        /// <summary>
        /// This is the last mapped property; a column added to SchemaDef also needs a property here
        /// carrying both Column attributes.
        /// </summary>
        [Column(SchemaDef.FdCircuitMisc20)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc20)]
        public string CircuitMisc20
        { get; set; }


        /// <summary>
        /// MemberwiseClone makes a shallow copy: the Guid values are copied, and the strings are
        /// shared references. Because strings can't be changed in place, assigning a property on
        /// the copy leaves the original untouched.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    /// <summary>
    /// The body is empty, so the class only fixes CommonQuery's type argument to this file's
    /// DTOBasic; it adds no members of its own.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {


    }
}
