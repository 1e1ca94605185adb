/*
 * Maps the ApplicationSecuritySettings table to a .NET object and gives callers its column names
 * in two forms. SchemaDef holds the table and column names as compile-time constants, which the
 * attributes on DTOBasic use, since attribute arguments must be constants. SchemaName returns the
 * same names from instance methods, optionally prefixed with the table name so they can be used as
 * qualified column references in query text. DTOBasic carries one row: each property is tagged
 * twice, once with the Unique reflection attributes and once with the NPoco ones, and both tags
 * read the same SchemaDef constant. The three types share no state; they only have to agree on the
 * same strings.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.ApplicationSecuritySettings
{
    /// <summary>
    /// The names used in the attributes on DTOBasic come from here. Renaming a column constant
    /// updates both mappings on the matching property at once, but SchemaName repeats the same text
    /// as its own literals, so it has to be edited separately to stay in step.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Both TableOrView and NPoco.TableName on DTOBasic read this as the table name. It must
        /// equal the string SchemaName.TableOrViewName returns and the prefix each Fn method adds.
        /// </summary>
        public const string TableOrViewName = "ApplicationSecuritySettings";
        /// <summary>
        /// Serves as both the mapped column and the NPoco primary-key name, which NPoco uses to
        /// find a row by its key.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdApplicationKey = "Application_Key";
        public const string FdApplicationDisplayName = "Application_Display_Name";
        public const string FdSecurityConfigurationOption = "Security_Configuration_Option";
        public const string FdMaximumInvalidPasswordAttempts = "Maximum_Invalid_Password_Attempts";
        public const string FdPasswordAttemptWindowinMinutes = "Password_Attempt_Window_in_Minutes";
        public const string FdMinimumPasswordLength = "Minimum_Password_Length";
        public const string FdMinimumRequiredNumericPasswordCharacters = "Minimum_Required_Numeric_Password_Characters";
        public const string FdMinimumRequiredPasswordLetters = "Minimum_Required_Password_Letters";
        public const string FdMinimumRequiredUpperCasePasswordLetters = "Minimum_Required_Upper_Case_Password_Letters";
        public const string FdMinimumRequiredLowerCasePasswordLetters = "Minimum_Required_Lower_Case_Password_Letters";
        public const string FdMinimumRequiredPasswordSymbolCharacters = "Minimum_Required_Password_Symbol_Characters";
        public const string FdAllowedPasswordSymbols = "Allowed_Password_Symbols";
        public const string FdPasswordStrengthRegularExpression = "Password_Strength_Regular_Expression";
        public const string FdPasswordStrengthDescription = "Password_Strength_Description";
        public const string FdAdditionalPasswordInstructions = "Additional_Password_Instructions";
        public const string FdAllowPasswordResetByEmail = "Allow_Password_Reset_By_Email";
        public const string FdRequireAdministratorApprovalAfterRegistration = "Require_Administrator_Approval_After_Registration";
        public const string FdAllowRememberPassword = "Allow_Remember_Password";
        public const string FdDoesPasswordExpire = "Does_Password_Expire";
        public const string FdPasswordExpirationDays = "Password_Expiration_Days";
        public const string FdMinimumHoursBeforeNextPasswordChange = "Minimum_Hours_Before_Next_Password_Change";
        public const string FdRequireDifferentPasswordthanPreviousCount = "Require_Different_Password_than_Previous_Count";
        public const string FdUsePasswordRestrictionList = "Use_Password_Restriction_List";
    }

    /// <summary>
    /// Returns column names at run time for building query text. None of the methods reads a field,
    /// so every instance gives the same results, whether one instance is shared or a new one is
    /// created for each use.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare table name; no quoting, brackets or schema prefix are added.
        /// </summary>
        public string TableOrViewName()
        {
            return "ApplicationSecuritySettings";
        }
        /// <summary>
        /// Every Fn method follows this pattern. With the default false it returns the bare column,
        /// so FnGUID() gives GUID. With true it puts the table name and a dot in front, so
        /// FnGUID(true) gives ApplicationSecuritySettings.GUID. A query needs the qualified form
        /// when another joined table has a column of the same name.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var ret = "GUID";
            if (includeTableName)
            {
                // The prefix is written out again in every method rather than read from
                // TableOrViewName(), so renaming the table means editing each Fn method as well as
                // SchemaDef.
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnApplicationKey(bool includeTableName = false)
        {
            var ret = "Application_Key";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnApplicationDisplayName(bool includeTableName = false)
        {
            var ret = "Application_Display_Name";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnSecurityConfigurationOption(bool includeTableName = false)
        {
            var ret = "Security_Configuration_Option";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        /// <summary>
        /// Example: FnMaximumInvalidPasswordAttempts(true) yields
        /// ApplicationSecuritySettings.Maximum_Invalid_Password_Attempts. Because column names use
        /// underscores and differ from property names such as MaximumInvalidPasswordAttempts, query
        /// text should use these methods, not the property names.
        /// </summary>
        public string FnMaximumInvalidPasswordAttempts(bool includeTableName = false)
        {
            var ret = "Maximum_Invalid_Password_Attempts";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnPasswordAttemptWindowinMinutes(bool includeTableName = false)
        {
            var ret = "Password_Attempt_Window_in_Minutes";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        /// <summary>
        /// FnMinimumPasswordLength() returns Minimum_Password_Length. The bool argument is the only
        /// input, and it only decides whether the table prefix is added.
        /// </summary>
        public string FnMinimumPasswordLength(bool includeTableName = false)
        {
            var ret = "Minimum_Password_Length";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnMinimumRequiredNumericPasswordCharacters(bool includeTableName = false)
        {
            var ret = "Minimum_Required_Numeric_Password_Characters";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnMinimumRequiredPasswordLetters(bool includeTableName = false)
        {
            var ret = "Minimum_Required_Password_Letters";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnMinimumRequiredUpperCasePasswordLetters(bool includeTableName = false)
        {
            var ret = "Minimum_Required_Upper_Case_Password_Letters";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnMinimumRequiredLowerCasePasswordLetters(bool includeTableName = false)
        {
            var ret = "Minimum_Required_Lower_Case_Password_Letters";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnMinimumRequiredPasswordSymbolCharacters(bool includeTableName = false)
        {
            var ret = "Minimum_Required_Password_Symbol_Characters";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnAllowedPasswordSymbols(bool includeTableName = false)
        {
            var ret = "Allowed_Password_Symbols";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnPasswordStrengthRegularExpression(bool includeTableName = false)
        {
            var ret = "Password_Strength_Regular_Expression";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnPasswordStrengthDescription(bool includeTableName = false)
        {
            var ret = "Password_Strength_Description";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnAdditionalPasswordInstructions(bool includeTableName = false)
        {
            var ret = "Additional_Password_Instructions";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnAllowPasswordResetByEmail(bool includeTableName = false)
        {
            var ret = "Allow_Password_Reset_By_Email";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnRequireAdministratorApprovalAfterRegistration(bool includeTableName = false)
        {
            var ret = "Require_Administrator_Approval_After_Registration";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnAllowRememberPassword(bool includeTableName = false)
        {
            var ret = "Allow_Remember_Password";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnDoesPasswordExpire(bool includeTableName = false)
        {
            var ret = "Does_Password_Expire";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnPasswordExpirationDays(bool includeTableName = false)
        {
            var ret = "Password_Expiration_Days";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnMinimumHoursBeforeNextPasswordChange(bool includeTableName = false)
        {
            var ret = "Minimum_Hours_Before_Next_Password_Change";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        public string FnRequireDifferentPasswordthanPreviousCount(bool includeTableName = false)
        {
            var ret = "Require_Different_Password_than_Previous_Count";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
        /// <summary>
        /// A new column needs a method here, a constant in SchemaDef and a property in DTOBasic,
        /// all with the same column text, or the mappings and the query names stop agreeing.
        /// </summary>
        public string FnUsePasswordRestrictionList(bool includeTableName = false)
        {
            var ret = "Use_Password_Restriction_List";
            if (includeTableName)
            {
                ret = "ApplicationSecuritySettings." + ret;
            }
            return ret;
        }
    }

    #pragma warning disable CS1591
    /// <summary>
    /// Holds one table row. Serializable lets serializers that honour that attribute handle the
    /// object. NPoco.ExplicitColumns makes NPoco map only the properties that carry NPoco.Column,
    /// so a new property without that attribute is skipped on reads and writes.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        /// <summary>
        /// Primary key for both mappings. Being a non-nullable Guid, it holds Guid.Empty on a new
        /// instance until something assigns it.
        /// </summary>
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID {get;set;}
        /// <summary>
        /// ApplicationKey and ApplicationDisplayName are plain strings; they start as null on a new
        /// instance, and this class checks neither their length nor their content.
        /// </summary>
        [Column(SchemaDef.FdApplicationKey)]
        [NPoco.Column(SchemaDef.FdApplicationKey)]
        public string ApplicationKey {get;set;}
        [Column(SchemaDef.FdApplicationDisplayName)]
        [NPoco.Column(SchemaDef.FdApplicationDisplayName)]
        public string ApplicationDisplayName {get;set;}
        /// <summary>
        /// Unlike the settings after it, this one is not nullable: a new instance holds 0, and any
        /// value must fit a byte, 0 to 255.
        /// </summary>
        [Column(SchemaDef.FdSecurityConfigurationOption)]
        [NPoco.Column(SchemaDef.FdSecurityConfigurationOption)]
        public byte SecurityConfigurationOption {get;set;}
        /// <summary>
        /// The property can be null when no value is set; otherwise it holds -32768 to 32767.
        /// </summary>
        [Column(SchemaDef.FdMaximumInvalidPasswordAttempts)]
        [NPoco.Column(SchemaDef.FdMaximumInvalidPasswordAttempts)]
        public Nullable<short> MaximumInvalidPasswordAttempts {get;set;}
        /// <summary>
        /// Declared as int, so this window has a wider range than the short attempt count above.
        /// </summary>
        [Column(SchemaDef.FdPasswordAttemptWindowinMinutes)]
        [NPoco.Column(SchemaDef.FdPasswordAttemptWindowinMinutes)]
        public Nullable<int> PasswordAttemptWindowinMinutes {get;set;}
        /// <summary>
        /// Stored as a byte, so a minimum length above 255 cannot be represented. The same 0 to 255
        /// limit applies to each of the Minimum_Required counts below.
        /// </summary>
        [Column(SchemaDef.FdMinimumPasswordLength)]
        [NPoco.Column(SchemaDef.FdMinimumPasswordLength)]
        public Nullable<byte> MinimumPasswordLength {get;set;}
        [Column(SchemaDef.FdMinimumRequiredNumericPasswordCharacters)]
        [NPoco.Column(SchemaDef.FdMinimumRequiredNumericPasswordCharacters)]
        public Nullable<byte> MinimumRequiredNumericPasswordCharacters {get;set;}
        [Column(SchemaDef.FdMinimumRequiredPasswordLetters)]
        [NPoco.Column(SchemaDef.FdMinimumRequiredPasswordLetters)]
        public Nullable<byte> MinimumRequiredPasswordLetters {get;set;}
        [Column(SchemaDef.FdMinimumRequiredUpperCasePasswordLetters)]
        [NPoco.Column(SchemaDef.FdMinimumRequiredUpperCasePasswordLetters)]
        public Nullable<byte> MinimumRequiredUpperCasePasswordLetters {get;set;}
        [Column(SchemaDef.FdMinimumRequiredLowerCasePasswordLetters)]
        [NPoco.Column(SchemaDef.FdMinimumRequiredLowerCasePasswordLetters)]
        public Nullable<byte> MinimumRequiredLowerCasePasswordLetters {get;set;}
        [Column(SchemaDef.FdMinimumRequiredPasswordSymbolCharacters)]
        [NPoco.Column(SchemaDef.FdMinimumRequiredPasswordSymbolCharacters)]
        public Nullable<byte> MinimumRequiredPasswordSymbolCharacters {get;set;}
        /// <summary>
        /// This and the three text settings after it are stored as given. This class does no
        /// validation, so any rules on their content belong to the code that reads or writes them.
        /// </summary>
        [Column(SchemaDef.FdAllowedPasswordSymbols)]
        [NPoco.Column(SchemaDef.FdAllowedPasswordSymbols)]
        public string AllowedPasswordSymbols {get;set;}
        /// <summary>
        /// Kept as plain text; nothing here compiles or tests the pattern.
        /// </summary>
        [Column(SchemaDef.FdPasswordStrengthRegularExpression)]
        [NPoco.Column(SchemaDef.FdPasswordStrengthRegularExpression)]
        public string PasswordStrengthRegularExpression {get;set;}
        [Column(SchemaDef.FdPasswordStrengthDescription)]
        [NPoco.Column(SchemaDef.FdPasswordStrengthDescription)]
        public string PasswordStrengthDescription {get;set;}
        [Column(SchemaDef.FdAdditionalPasswordInstructions)]
        [NPoco.Column(SchemaDef.FdAdditionalPasswordInstructions)]
        public string AdditionalPasswordInstructions {get;set;}
        /// <summary>
        /// As a Nullable&lt;bool&gt; it has three states, true, false and null, so code reading it
        /// has to choose what null means rather than treat it as false.
        /// </summary>
        [Column(SchemaDef.FdAllowPasswordResetByEmail)]
        [NPoco.Column(SchemaDef.FdAllowPasswordResetByEmail)]
        public Nullable<bool> AllowPasswordResetByEmail {get;set;}
        [Column(SchemaDef.FdRequireAdministratorApprovalAfterRegistration)]
        [NPoco.Column(SchemaDef.FdRequireAdministratorApprovalAfterRegistration)]
        public Nullable<bool> RequireAdministratorApprovalAfterRegistration {get;set;}
        /// <summary>
        /// Also tri-state, like the other Nullable&lt;bool&gt; flags in this class.
        /// </summary>
        [Column(SchemaDef.FdAllowRememberPassword)]
        [NPoco.Column(SchemaDef.FdAllowRememberPassword)]
        public Nullable<bool> AllowRememberPassword {get;set;}
        [Column(SchemaDef.FdDoesPasswordExpire)]
        [NPoco.Column(SchemaDef.FdDoesPasswordExpire)]
        public Nullable<bool> DoesPasswordExpire {get;set;}
        /// <summary>
        /// Counted in days as a short, so at most 32767. It is a separate property from the
        /// DoesPasswordExpire flag, so either can be set without the other.
        /// </summary>
        [Column(SchemaDef.FdPasswordExpirationDays)]
        [NPoco.Column(SchemaDef.FdPasswordExpirationDays)]
        public Nullable<short> PasswordExpirationDays {get;set;}
        /// <summary>
        /// Hours as a short, up to 32767, or null.
        /// </summary>
        [Column(SchemaDef.FdMinimumHoursBeforeNextPasswordChange)]
        [NPoco.Column(SchemaDef.FdMinimumHoursBeforeNextPasswordChange)]
        public Nullable<short> MinimumHoursBeforeNextPasswordChange {get;set;}
        /// <summary>
        /// A count stored as a byte, 0 to 255, or null.
        /// </summary>
        [Column(SchemaDef.FdRequireDifferentPasswordthanPreviousCount)]
        [NPoco.Column(SchemaDef.FdRequireDifferentPasswordthanPreviousCount)]
        public Nullable<byte> RequireDifferentPasswordthanPreviousCount {get;set;}
        [Column(SchemaDef.FdUsePasswordRestrictionList)]
        [NPoco.Column(SchemaDef.FdUsePasswordRestrictionList)]
        public Nullable<bool> UsePasswordRestrictionList {get;set;}

        /// <summary>
        /// Returns a shallow copy. Every property is a value type, a nullable value type or an
        /// immutable string, so changing a property on the copy never alters the original, and the
        /// reverse holds too.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone returns an object of the runtime type, so the cast always succeeds;
            // called on a derived instance, it returns that derived type typed as DTOBasic.
            return (DTOBasic) MemberwiseClone();
        }
    }
    #pragma warning restore CS1591
}
