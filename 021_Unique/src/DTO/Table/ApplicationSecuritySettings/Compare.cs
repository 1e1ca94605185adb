/*
 * Decides whether two ApplicationSecuritySettings rows hold equal values by checking 24 properties
 * one after another, returning false at the first pair that differs and true only when all of them
 * agree. Each check uses the inequality operator of that property's type. The result depends only
 * on these listed properties.
 */
namespace Unique.DTO.Table.ApplicationSecuritySettings
{
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, since each property is read directly from them.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // The order of checks only decides which one ends the comparison early; it never
            // changes the result.
            if (first.GUID != second.GUID)
                return false;
            if (first.ApplicationKey != second.ApplicationKey)
                return false;
            if (first.ApplicationDisplayName != second.ApplicationDisplayName)
                return false;
            if (first.SecurityConfigurationOption != second.SecurityConfigurationOption)
                return false;
            if (first.MaximumInvalidPasswordAttempts != second.MaximumInvalidPasswordAttempts)
                return false;
            if (first.PasswordAttemptWindowinMinutes != second.PasswordAttemptWindowinMinutes)
                return false;
            if (first.MinimumPasswordLength != second.MinimumPasswordLength)
                return false;
            if (first.MinimumRequiredNumericPasswordCharacters != second.MinimumRequiredNumericPasswordCharacters)
                return false;
            if (first.MinimumRequiredPasswordLetters != second.MinimumRequiredPasswordLetters)
                return false;
            if (first.MinimumRequiredUpperCasePasswordLetters != second.MinimumRequiredUpperCasePasswordLetters)
                return false;
            if (first.MinimumRequiredLowerCasePasswordLetters != second.MinimumRequiredLowerCasePasswordLetters)
                return false;
            if (first.MinimumRequiredPasswordSymbolCharacters != second.MinimumRequiredPasswordSymbolCharacters)
                return false;
            // A property added to the row type is not compared until a check like this is added
            // here; until then, two rows that differ only in that property count as a match.
            if (first.AllowedPasswordSymbols != second.AllowedPasswordSymbols)
                return false;
            if (first.PasswordStrengthRegularExpression != second.PasswordStrengthRegularExpression)
                return false;
            if (first.PasswordStrengthDescription != second.PasswordStrengthDescription)
                return false;
            if (first.AdditionalPasswordInstructions != second.AdditionalPasswordInstructions)
                return false;
            if (first.AllowPasswordResetByEmail != second.AllowPasswordResetByEmail)
                return false;
            if (first.RequireAdministratorApprovalAfterRegistration != second.RequireAdministratorApprovalAfterRegistration)
                return false;
            if (first.AllowRememberPassword != second.AllowRememberPassword)
                return false;
            if (first.DoesPasswordExpire != second.DoesPasswordExpire)
                return false;
            if (first.PasswordExpirationDays != second.PasswordExpirationDays)
                return false;
            if (first.MinimumHoursBeforeNextPasswordChange != second.MinimumHoursBeforeNextPasswordChange)
                return false;
            if (first.RequireDifferentPasswordthanPreviousCount != second.RequireDifferentPasswordthanPreviousCount)
                return false;
            // The final check; reaching the return below means all 24 properties are equal.
            if (first.UsePasswordRestrictionList != second.UsePasswordRestrictionList)
                return false;
            return true;
        }
    }
}
