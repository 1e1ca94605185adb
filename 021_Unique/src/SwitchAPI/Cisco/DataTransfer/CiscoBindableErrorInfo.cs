using System;
using Unique.Bindable;

namespace Unique.SwitchAPI.Cisco.DataTransfer
{
    /// <summary>
    /// Class for representing Cisco API errors in a bindable form
    /// </summary>
    [Serializable]
    public class CiscoBindableErrorInfo : IBindingMaster, ITrackChanges
   {
      private Exception _loadError = null;

      /// <summary>
      /// Constructor.
      /// </summary>
      public CiscoBindableErrorInfo()
      {
            // Both fields are created here and their setters are private, so they are never null
            // when LoadError writes to them.
            ErrorMessage = new SimpleField<string>();
            ErrorDetails = new SimpleField<string>();
      }

      /// <summary>
      /// Check if all required fields has values.
      /// </summary>
      /// <param name="throwExceptionIfMissingValues"></param>
      /// <returns></returns>
      public bool AllRequiredFieldsHaveValue(bool throwExceptionIfMissingValues)
      {
         // This always reports success, whatever the flag, and never throws.
         return true;
      }

      /// <summary>
      /// Validate.
      /// </summary>
      /// <param name="throwExceptionIfNotValid"></param>
      /// <returns></returns>
      public bool Validate(bool throwExceptionIfNotValid) 
      {
         // Validation always passes and never throws, even when asked to.
         return true;
      }

      /// <summary>
      /// Exception that is reconstructed on binding (client) side after deserialization. It can also
      /// be set to generate the bindable error.
      /// </summary>
      public Exception LoadError
      {
         get => _loadError;
         set
         {
            _loadError = value;
            // The value must not be null, since its Message is read here. ErrorDetails gets
            // ToString, which also carries the exception type, inner exceptions and stack trace.
            ErrorMessage.Value = _loadError.Message;
            ErrorDetails.Value = _loadError.ToString();
         }
      }

      /// <summary>
      /// Message about the error
      /// </summary>
      [DisplayLabel("Error Message")]
      public SimpleField<string> ErrorMessage { get; private set; }

      /// <summary>
      /// Technical details about the error. Usually the stacktrace.
      /// </summary>
      [DisplayLabel("Technical Details")]
      public SimpleField<string> ErrorDetails { get; private set; }

      /// <summary>
      /// Cannot have changes
      /// </summary>
      public bool HasChanges => false;
   }
}
