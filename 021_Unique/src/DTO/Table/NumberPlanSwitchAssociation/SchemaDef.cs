/*
 * SchemaDef defines the NumberPlanSwitchAssociation table and column names as constants.
 * SchemaName wraps each one in an instance method that returns either the bare column name or the
 * name qualified by the table. DTOBasic's attributes read the constants, and Query passes
 * SchemaName to its helper as a type argument.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.NumberPlanSwitchAssociation
{
    public class SchemaDef
    {
        public const string TableOrViewName = "NumberPlanSwitchAssociation";

        public const string FdGUID = "GUID";
        public const string FdNumberPlanGUID = "NumberPlanGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// The property is DialLengthInSwitch, but the column name uses underscores, and only this
        /// constant links the two.
        /// </summary>
        public const string FdDialLengthInSwitch = "Dial_Length_In_Switch";
    }


    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// With true the name gets the table name and a dot in front: FnGUID(true) gives
        /// "NumberPlanSwitchAssociation.GUID", and FnGUID() gives "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnNumberPlanGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdNumberPlanGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdSwitchGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// FnDialLengthInSwitch(true) returns "NumberPlanSwitchAssociation.Dial_Length_In_Switch".
        /// No brackets or quotes are added around either part.
        /// </summary>
        public string FnDialLengthInSwitch(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdDialLengthInSwitch;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

    }
}
