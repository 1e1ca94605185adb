/*
 * Reports whether two Interface911 rows, held as Template911 DTOBasic objects, carry identical
 * values by checking all 25 mapped properties in turn. It returns false at the first difference,
 * so the order of the checks affects only how soon it stops, not the result.
 */
namespace Unique.DTO.Table.Template911
{
    using Unique.CoreBase.DTO;

    public class Compare
    {
        /// <summary>
        /// Neither argument is checked for null, so passing null throws at the first property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
    
            if (first.GUID != second.GUID)
                return false;
            if (first.TemplateName != second.TemplateName)
                return false;
            if (first.Format911 != second.Format911)
                return false;
            if (first.Path != second.Path)
                return false;
            if (first.FileName != second.FileName)
                return false;
            if (first.ExtensionLength != second.ExtensionLength)
                return false;
            // LastDateTime is a nullable DateTime, so the lifted != treats two nulls as equal and
            // a null against any set time as unequal.
            if (first.LastDateTime != second.LastDateTime)
                return false;
            if (first.NENAFormat != second.NENAFormat)
                return false;
            if (first.EmailAddress != second.EmailAddress)
                return false;
            if (first.InitializeorChange != second.InitializeorChange)
                return false;
            if (first.CompanyName != second.CompanyName)
                return false;
            if (first.State != second.State)
                return false;
            // ExtractDate is compared as text, so two values naming the same date in different
            // formats do not match.
            if (first.ExtractDate != second.ExtractDate)
                return false;
            if (first.CountryID != second.CountryID)
                return false;
            if (first.CycleCounter != second.CycleCounter)
                return false;
            if (first.ModifyTermination != second.ModifyTermination)
                return false;
            // The bool? flags are three-valued: null against false counts as a difference, so a
            // row read with NULL does not match one saved as false.
            if (first.NoHeaderFooter != second.NoHeaderFooter)
                return false;
            if (first.IncludeAllNumber != second.IncludeAllNumber)
                return false;
            if (first.RunOnSchedule != second.RunOnSchedule)
                return false;
            if (first.RemoveCounterInFileName != second.RemoveCounterInFileName)
                return false;
            if (first.RemoveXXPortsfromConfiguredSets != second.RemoveXXPortsfromConfiguredSets)
                return false;
            if (first.InputDataSource != second.InputDataSource)
                return false;
            if (first.RemoveQuotesOnOutput != second.RemoveQuotesOnOutput)
                return false;
            if (first.StandardRecordsOnly != second.StandardRecordsOnly)
                return false;
            if (first.APITemplate != second.APITemplate)
                return false;

            return true;
        }

    }
}
