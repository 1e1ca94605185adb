/*
 * Maps rows of the UserActivityLogDeletedSetList view onto DTOBasic objects and supplies its
 * column names for building queries. Each DTOBasic property carries matching reflection and NPoco
 * Column attributes. ExplicitColumns restricts NPoco mapping to the properties that are marked.
 * SchemaDef gives the names as constants, and SchemaName gives them as methods that can prefix the
 * view name. Query adds nothing to CommonQuery beyond fixing DTOBasic as its row type.
 */
namespace Unique.DTO.View.UserActivityLogDeletedSetList
{
    // Base form of the view
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("UserActivityLogDeletedSetList")]
    [Unique.Lib.NPoco.TableName("UserActivityLogDeletedSetList")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
                
        /// <summary>
        /// Mapping goes by the names in the Column attributes, not by declaration order, so GUID
        /// does not need to come first.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("User_Name")]
        [Unique.Lib.NPoco.Column("User_Name")]
        public string UserName {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("First_Name")]
        [Unique.Lib.NPoco.Column("First_Name")]
        public string FirstName {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
        [Unique.Lib.NPoco.Column("Last_Name")]
        public string LastName {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Name_Or_Number")]
        [Unique.Lib.NPoco.Column("Name_Or_Number")]
        public string NameOrNumber {get; set;}
                
        /// <summary>
        /// GUID and UserGUID are non-nullable, so an instance not read from the view holds the
        /// type's default value in both.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
        [Unique.Lib.NPoco.Column("UserGUID")]
        public System.Guid UserGUID {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Action_Name")]
        [Unique.Lib.NPoco.Column("Action_Name")]
        public string ActionName {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Action_Key")]
        [Unique.Lib.NPoco.Column("Action_Key")]
        public string ActionKey {get; set;}
                
        /// <summary>
        /// ActivityDate is a non-nullable DateTime. The property cannot represent a null from the
        /// view, and a new instance starts at DateTime.MinValue.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Activity_Date")]
        [Unique.Lib.NPoco.Column("Activity_Date")]
        public System.DateTime ActivityDate {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Source")]
        [Unique.Lib.NPoco.Column("Source")]
        public string Source {get; set;}
                
        /// <summary>
        /// Both the column and the property name lack the underscores used by most other columns.
        /// The string must be kept exactly as written in every place it appears.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("WorkOrderNumber")]
        [Unique.Lib.NPoco.Column("WorkOrderNumber")]
        public string WorkOrderNumber {get; set;}
                
        /// <summary>
        /// A nullable bool gives three states: true, false, and null for no recorded result. Checks
        /// using == true or == false both skip null rows.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Security_Check_Successful")]
        [Unique.Lib.NPoco.Column("Security_Check_Successful")]
        public bool? SecurityCheckSuccessful {get; set;}

        /// <summary>
        /// Makes a shallow copy. Every property is a value type, a nullable value type or a string,
        /// so the copy can be changed without affecting the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// These constants equal the Column attribute strings on DTOBasic. Consts are compiled into
    /// callers, so changing a value requires dependent code to be rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Matches the TableOrView and TableName attributes and SchemaName.TableOrViewName(), but
        /// each of these holds its own copy of the literal.
        /// </summary>
        public const string TableOrViewName = "UserActivityLogDeletedSetList";
        public const string FdUserName = "User_Name";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
        public const string FdNameOrNumber = "Name_Or_Number";
        public const string FdGUID = "GUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdActionName = "Action_Name";
        public const string FdActionKey = "Action_Key";
        public const string FdActivityDate = "Activity_Date";
        public const string FdSource = "Source";
        public const string FdWorkOrderNumber = "WorkOrderNumber";
        public const string FdSecurityCheckSuccessful = "Security_Check_Successful";
    }

    /// <summary>
    /// Holds no state. Each Fn method returns a column name, qualified with the view name and a dot
    /// only when includeTableName is true.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "UserActivityLogDeletedSetList";
        }
    
                
                /// <summary>
                /// Example: FnUserName() gives User_Name, and FnUserName(true) gives
                /// UserActivityLogDeletedSetList.User_Name. No quoting is added.
                /// </summary>
                public string FnUserName(bool includeTableName = false)
                {
                    string name = "User_Name";
            
                    if (includeTableName)
                    {
                        // The prefix is a repeated literal, not a call to TableOrViewName(), so
                        // renaming the view means editing every method.
                        name = "UserActivityLogDeletedSetList." + name;
                    }
            
                    return name;
                }
                        
                public string FnFirstName(bool includeTableName = false)
                {
                    string name = "First_Name";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogDeletedSetList." + name;
                    }
            
                    return name;
                }
                        
                public string FnLastName(bool includeTableName = false)
                {
                    string name = "Last_Name";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogDeletedSetList." + name;
                    }
            
                    return name;
                }
                        
                public string FnNameOrNumber(bool includeTableName = false)
                {
                    string name = "Name_Or_Number";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogDeletedSetList." + name;
                    }
            
                    return name;
                }
                        
                /// <summary>
                /// Use the qualified form where another source in the same query also has a GUID
                /// column; otherwise the bare name would be ambiguous in SQL.
                /// </summary>
                public string FnGUID(bool includeTableName = false)
                {
                    string name = "GUID";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogDeletedSetList." + name;
                    }
            
                    return name;
                }
                        
                public string FnUserGUID(bool includeTableName = false)
                {
                    string name = "UserGUID";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogDeletedSetList." + name;
                    }
            
                    return name;
                }
                        
                public string FnActionName(bool includeTableName = false)
                {
                    string name = "Action_Name";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogDeletedSetList." + name;
                    }
            
                    return name;
                }
                        
                public string FnActionKey(bool includeTableName = false)
                {
                    string name = "Action_Key";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogDeletedSetList." + name;
                    }
            
                    return name;
                }
                        
                public string FnActivityDate(bool includeTableName = false)
                {
                    string name = "Activity_Date";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogDeletedSetList." + name;
                    }
            
                    return name;
                }
                        
                public string FnSource(bool includeTableName = false)
                {
                    string name = "Source";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogDeletedSetList." + name;
                    }
            
                    return name;
                }
                        
                public string FnWorkOrderNumber(bool includeTableName = false)
                {
                    string name = "WorkOrderNumber";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogDeletedSetList." + name;
                    }
            
                    return name;
                }
                        
                /// <summary>
                /// This is the last method. Its string must stay in step with
                /// SchemaDef.FdSecurityCheckSuccessful and the attributes on
                /// SecurityCheckSuccessful.
                /// </summary>
                public string FnSecurityCheckSuccessful(bool includeTableName = false)
                {
                    string name = "Security_Check_Successful";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogDeletedSetList." + name;
                    }
            
                    return name;
                }
            }

    /// <summary>
    /// All query behaviour is inherited from CommonQuery, typed to this view's DTOBasic.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
