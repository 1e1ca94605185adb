/*
 * Maps rows of the UserActivityLogFieldDetailList view onto DTOBasic objects and supplies the
 * view's column names for queries. Each row pairs a custom field name with old and new text
 * values. Every property carries matching reflection and NPoco Column attributes, and
 * ExplicitColumns limits NPoco mapping to those properties. SchemaDef and SchemaName give the same
 * names as constants and as methods that can prefix the view name. Query takes all of its
 * behaviour from CommonQuery, with DTOBasic as its row type.
 */
namespace Unique.DTO.View.UserActivityLogFieldDetailList
{
    // Base form of the view
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("UserActivityLogFieldDetailList")]
    [Unique.Lib.NPoco.TableName("UserActivityLogFieldDetailList")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
                
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Action_Name")]
        [Unique.Lib.NPoco.Column("Action_Name")]
        public string ActionName {get; set;}
                
        /// <summary>
        /// The column is Name_or_Number with a lowercase "or", and the property is NameorNumber.
        /// This differs from the Name_Or_Number columns of the other activity log views here. The
        /// exact string must match across the attributes, SchemaDef and FnNameorNumber.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Name_or_Number")]
        [Unique.Lib.NPoco.Column("Name_or_Number")]
        public string NameorNumber {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Custom_Field_Name")]
        [Unique.Lib.NPoco.Column("Custom_Field_Name")]
        public string CustomFieldName {get; set;}
                
        /// <summary>
        /// Old and new values are plain strings whatever field they came from, and this class does
        /// no conversion. A caller comparing numbers or dates has to parse them itself.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Old_Value")]
        [Unique.Lib.NPoco.Column("Old_Value")]
        public string OldValue {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("New_Value")]
        [Unique.Lib.NPoco.Column("New_Value")]
        public string NewValue {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("User_Name")]
        [Unique.Lib.NPoco.Column("User_Name")]
        public string UserName {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
        [Unique.Lib.NPoco.Column("Last_Name")]
        public string LastName {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("First_Name")]
        [Unique.Lib.NPoco.Column("First_Name")]
        public string FirstName {get; set;}
                
        /// <summary>
        /// A non-nullable DateTime, so the property cannot hold a null from the view. A new
        /// instance starts at DateTime.MinValue.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Activity_Date")]
        [Unique.Lib.NPoco.Column("Activity_Date")]
        public System.DateTime ActivityDate {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Source")]
        [Unique.Lib.NPoco.Column("Source")]
        public string Source {get; set;}
                
        /// <summary>
        /// WorkOrderNumber has no underscores in either the column or the property name. Keep the
        /// string exactly as it is in all four places it appears.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("WorkOrderNumber")]
        [Unique.Lib.NPoco.Column("WorkOrderNumber")]
        public string WorkOrderNumber {get; set;}

        /// <summary>
        /// Makes a shallow copy via MemberwiseClone. All properties are Guid, DateTime or string,
        /// so edits to the copy do not reach the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Compile-time column names, each equal to a Column attribute on DTOBasic. Consts are inlined
    /// into callers, so edits require dependent code to be rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Holds the same view name as the class attributes and SchemaName.TableOrViewName(), as a
        /// separate literal.
        /// </summary>
        public const string TableOrViewName = "UserActivityLogFieldDetailList";
        public const string FdGUID = "GUID";
        public const string FdActionName = "Action_Name";
        public const string FdNameorNumber = "Name_or_Number";
        public const string FdCustomFieldName = "Custom_Field_Name";
        public const string FdOldValue = "Old_Value";
        public const string FdNewValue = "New_Value";
        public const string FdUserName = "User_Name";
        public const string FdLastName = "Last_Name";
        public const string FdFirstName = "First_Name";
        public const string FdActivityDate = "Activity_Date";
        public const string FdSource = "Source";
        public const string FdWorkOrderNumber = "WorkOrderNumber";
    }

    /// <summary>
    /// Helpers that hold no state and return column names, optionally prefixed by the view name and
    /// a dot. Any instance gives identical results.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "UserActivityLogFieldDetailList";
        }
    
                
                /// <summary>
                /// Example: FnGUID() gives GUID, and FnGUID(true) gives
                /// UserActivityLogFieldDetailList.GUID.
                /// </summary>
                public string FnGUID(bool includeTableName = false)
                {
                    string name = "GUID";
            
                    if (includeTableName)
                    {
                        // The prefix is concatenated from a hard-coded literal, not from
                        // TableOrViewName(), so renaming the view means editing every method.
                        name = "UserActivityLogFieldDetailList." + name;
                    }
            
                    return name;
                }
                        
                public string FnActionName(bool includeTableName = false)
                {
                    string name = "Action_Name";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogFieldDetailList." + name;
                    }
            
                    return name;
                }
                        
                /// <summary>
                /// FnNameorNumber(true) gives UserActivityLogFieldDetailList.Name_or_Number,
                /// keeping the lowercase "or" of this view's column.
                /// </summary>
                public string FnNameorNumber(bool includeTableName = false)
                {
                    string name = "Name_or_Number";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogFieldDetailList." + name;
                    }
            
                    return name;
                }
                        
                public string FnCustomFieldName(bool includeTableName = false)
                {
                    string name = "Custom_Field_Name";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogFieldDetailList." + name;
                    }
            
                    return name;
                }
                        
                public string FnOldValue(bool includeTableName = false)
                {
                    string name = "Old_Value";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogFieldDetailList." + name;
                    }
            
                    return name;
                }
                        
                public string FnNewValue(bool includeTableName = false)
                {
                    string name = "New_Value";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogFieldDetailList." + name;
                    }
            
                    return name;
                }
                        
                /// <summary>
                /// User_Name is the same column string as in the other activity log views, but each
                /// SchemaName hard-codes its own view prefix, so the qualified results differ.
                /// </summary>
                public string FnUserName(bool includeTableName = false)
                {
                    string name = "User_Name";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogFieldDetailList." + name;
                    }
            
                    return name;
                }
                        
                public string FnLastName(bool includeTableName = false)
                {
                    string name = "Last_Name";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogFieldDetailList." + name;
                    }
            
                    return name;
                }
                        
                public string FnFirstName(bool includeTableName = false)
                {
                    string name = "First_Name";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogFieldDetailList." + name;
                    }
            
                    return name;
                }
                        
                public string FnActivityDate(bool includeTableName = false)
                {
                    string name = "Activity_Date";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogFieldDetailList." + name;
                    }
            
                    return name;
                }
                        
                public string FnSource(bool includeTableName = false)
                {
                    string name = "Source";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogFieldDetailList." + name;
                    }
            
                    return name;
                }
                        
                /// <summary>
                /// This is the final per-column method. A new view column needs its own property,
                /// constant and method, none of which is generated from another.
                /// </summary>
                public string FnWorkOrderNumber(bool includeTableName = false)
                {
                    string name = "WorkOrderNumber";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogFieldDetailList." + name;
                    }
            
                    return name;
                }
            }

    /// <summary>
    /// Has no members of its own; CommonQuery supplies all behaviour, with DTOBasic as its row
    /// type.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
