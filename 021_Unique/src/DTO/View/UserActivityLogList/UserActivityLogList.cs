/*
 * Maps rows of the UserActivityLogList view onto DTOBasic objects and supplies its column names
 * for queries through SchemaName. DTOBasic declares the same twelve columns, with the same names,
 * types and order, as the DTOBasic of UserActivityLogDeletedSetList. The two are still distinct
 * types in different namespaces, so an object of one cannot be used where the other is expected
 * without copying its fields across. Query inherits all behaviour from CommonQuery, with DTOBasic
 * as its row type.
 */
namespace Unique.DTO.View.UserActivityLogList
{
    // Base form of the view
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("UserActivityLogList")]
    [Unique.Lib.NPoco.TableName("UserActivityLogList")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
                
        /// <summary>
        /// Each property's two Column attributes must name the same view column. With
        /// ExplicitColumns on the class, NPoco fills only properties that carry its Column
        /// attribute.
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
                
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID {get; set;}
                
        /// <summary>
        /// GUID and UserGUID are non-nullable Guids, so they always hold a value. An instance built
        /// with new holds the type's default value in both.
        /// </summary>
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
        /// A non-nullable DateTime: a new instance starts at DateTime.MinValue, and the property
        /// cannot represent a null date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Activity_Date")]
        [Unique.Lib.NPoco.Column("Activity_Date")]
        public System.DateTime ActivityDate {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("Source")]
        [Unique.Lib.NPoco.Column("Source")]
        public string Source {get; set;}
                
        [Unique.Utilities.DTO.Reflection.Column("WorkOrderNumber")]
        [Unique.Lib.NPoco.Column("WorkOrderNumber")]
        public string WorkOrderNumber {get; set;}
                
        /// <summary>
        /// A nullable bool with three states. Null is neither a passed nor a failed check, so code
        /// testing == true or == false skips those rows.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Security_Check_Successful")]
        [Unique.Lib.NPoco.Column("Security_Check_Successful")]
        public bool? SecurityCheckSuccessful {get; set;}

        /// <summary>
        /// Makes a shallow copy. Every property is a value type, a nullable value type or a string,
        /// so the clone can be edited without affecting the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Holds no state. Each Fn method returns a bare column name, or, with includeTableName true,
    /// the name prefixed by UserActivityLogList and a dot.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same literal as the class attributes. The Fn methods repeat that literal
        /// rather than calling this method.
        /// </summary>
        public string TableOrViewName()
        {
            return "UserActivityLogList";
        }
    
                
                /// <summary>
                /// Example: FnUserName() gives User_Name, and FnUserName(true) gives
                /// UserActivityLogList.User_Name, with no identifier quoting.
                /// </summary>
                public string FnUserName(bool includeTableName = false)
                {
                    string name = "User_Name";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogList." + name;
                    }
            
                    return name;
                }
                        
                public string FnFirstName(bool includeTableName = false)
                {
                    string name = "First_Name";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogList." + name;
                    }
            
                    return name;
                }
                        
                public string FnLastName(bool includeTableName = false)
                {
                    string name = "Last_Name";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogList." + name;
                    }
            
                    return name;
                }
                        
                public string FnNameOrNumber(bool includeTableName = false)
                {
                    string name = "Name_Or_Number";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogList." + name;
                    }
            
                    return name;
                }
                        
                /// <summary>
                /// The qualified form avoids ambiguity when another source in the same SQL
                /// statement also has a column named GUID.
                /// </summary>
                public string FnGUID(bool includeTableName = false)
                {
                    string name = "GUID";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogList." + name;
                    }
            
                    return name;
                }
                        
                public string FnUserGUID(bool includeTableName = false)
                {
                    string name = "UserGUID";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogList." + name;
                    }
            
                    return name;
                }
                        
                public string FnActionName(bool includeTableName = false)
                {
                    string name = "Action_Name";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogList." + name;
                    }
            
                    return name;
                }
                        
                public string FnActionKey(bool includeTableName = false)
                {
                    string name = "Action_Key";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogList." + name;
                    }
            
                    return name;
                }
                        
                public string FnActivityDate(bool includeTableName = false)
                {
                    string name = "Activity_Date";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogList." + name;
                    }
            
                    return name;
                }
                        
                public string FnSource(bool includeTableName = false)
                {
                    string name = "Source";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogList." + name;
                    }
            
                    return name;
                }
                        
                /// <summary>
                /// Returns WorkOrderNumber, which has no underscores, unlike most names here. The
                /// string must match the attributes on WorkOrderNumber exactly.
                /// </summary>
                public string FnWorkOrderNumber(bool includeTableName = false)
                {
                    string name = "WorkOrderNumber";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogList." + name;
                    }
            
                    return name;
                }
                        
                /// <summary>
                /// This is the last method. A new view column needs a property on DTOBasic and a
                /// method here, and neither is derived from the other.
                /// </summary>
                public string FnSecurityCheckSuccessful(bool includeTableName = false)
                {
                    string name = "Security_Check_Successful";
            
                    if (includeTableName)
                    {
                        name = "UserActivityLogList." + name;
                    }
            
                    return name;
                }
            }

    /// <summary>
    /// An empty subclass; CommonQuery supplies all query behaviour for DTOBasic.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
