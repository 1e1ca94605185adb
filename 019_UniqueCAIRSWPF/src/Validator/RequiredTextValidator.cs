/*
 * WPF binding rule that rejects a null value or one whose text is empty; whitespace-only text
 * still passes.
 */
using System.Globalization;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Validator
{
    public class RequiredTextValidator : ValidationRule
    {
        public override ValidationResult Validate(object value, CultureInfo cultureInfo)
        {
            if (string.IsNullOrEmpty(value?.ToString()))
            {
                return new ValidationResult(false, "Value cannot be empty.");
            }

            return ValidationResult.ValidResult;
        }
    }
}
