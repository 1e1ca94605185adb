/*
 * Supplies the view and column names for CustomerCodeTCORelationship in two forms. SchemaDef holds
 * them as compile-time constants, which can be passed to attributes. SchemaName returns them from
 * methods that can also put the view name in front. The two classes each keep their own copy of
 * every literal, so renaming a column means editing both the constant and the matching method.
 * Neither class keeps any state, so every SchemaName instance returns the same strings.
 */
using Unique.Utilities.DTO.Reflection;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using Unique.Lib.NPoco;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;



namespace Unique.DTO.View.CustomerCodeTCORelationship
{
    /// <summary>
    /// A public const is copied into each caller when the caller is compiled, so a changed value
    /// reaches other assemblies only after they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public  const string TableOrViewName = "CustomerCodeTCORelationship";
        public  const string FdTCOGUID = "TCOGUID";
        public  const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public  const string FdSubscriberGUID = "SubscriberGUID";
        /// <summary>
        /// The database column names keep their underscores while the C# constant names drop them;
        /// for example, FdTelephoneControlOfficerGroup holds Telephone_Control_Officer_Group.
        /// </summary>
        public  const string FdTelephoneControlOfficerGroup = "Telephone_Control_Officer_Group";
        public  const string FdEmailAddress = "Email_Address";
        public  const string FdContactPhoneNumber = "Contact_Phone_Number";
        public  const string FdFirstName = "First_Name";
        public  const string FdLastName = "Last_Name";
        public  const string FdRank = "Rank";
    }
	public class SchemaName
	{

        public string TableOrViewName()
        {
            return "CustomerCodeTCORelationship";
        }
    
        /// <summary>
        /// With includeTableName true the result is the dotted form, which tells same-named columns
        /// apart in a join: FnTCOGUID(true) gives "CustomerCodeTCORelationship.TCOGUID", while the
        /// default gives just "TCOGUID". No quoting or brackets are added in either case.
        /// </summary>
        public string FnTCOGUID( bool includeTableName = false)
        {
            string fn = "TCOGUID";
            if (includeTableName)
            {
                fn = "CustomerCodeTCORelationship." + fn;
            }
            return fn;
        }
        public string FnCustomerCodeGUID( bool includeTableName = false)
        {
            string fn = "CustomerCodeGUID";
            if (includeTableName)
            {
                fn = "CustomerCodeTCORelationship." + fn;
            }
            return fn;
        }
        public string FnSubscriberGUID( bool includeTableName = false)
        {
            string fn = "SubscriberGUID";
            if (includeTableName)
            {
                fn = "CustomerCodeTCORelationship." + fn;
            }
            return fn;
        }
        public string FnTelephoneControlOfficerGroup( bool includeTableName = false)
        {
            string fn = "Telephone_Control_Officer_Group";
            if (includeTableName)
            {
                fn = "CustomerCodeTCORelationship." + fn;
            }
            return fn;
        }
        public string FnEmailAddress( bool includeTableName = false)
        {
            string fn = "Email_Address";
            if (includeTableName)
            {
                fn = "CustomerCodeTCORelationship." + fn;
            }
            return fn;
        }
        public string FnContactPhoneNumber( bool includeTableName = false)
        {
            string fn = "Contact_Phone_Number";
            if (includeTableName)
            {
                fn = "CustomerCodeTCORelationship." + fn;
            }
            return fn;
        }
        public string FnFirstName( bool includeTableName = false)
        {
            string fn = "First_Name";
            if (includeTableName)
            {
                fn = "CustomerCodeTCORelationship." + fn;
            }
            return fn;
        }
        public string FnLastName( bool includeTableName = false)
        {
            string fn = "Last_Name";
            if (includeTableName)
            {
                fn = "CustomerCodeTCORelationship." + fn;
            }
            return fn;
        }
        /// <summary>
        /// The same pattern holds for Rank: FnRank() returns "Rank" and FnRank(true) returns
        /// "CustomerCodeTCORelationship.Rank".
        /// </summary>
        public string FnRank( bool includeTableName = false)
        {
            string fn = "Rank";
            if (includeTableName)
            {
                fn = "CustomerCodeTCORelationship." + fn;
            }
            return fn;
        }



    }
}
