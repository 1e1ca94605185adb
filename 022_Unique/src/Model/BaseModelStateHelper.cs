using System;
using Unique.Utilities;

namespace Unique.Model
{
    /// <summary>
    /// Typed access to the values a request carries in its ModelState's HashTable. Subclasses
    /// expose each key as a property.
    /// </summary>
    public abstract class BaseModelStateHelper
    {
        protected BaseModelStateHelper(ModelState p_modelState)
        {
            ModelState = p_modelState;
        }

        public ModelState ModelState { get; private set; }

        /// <summary>
        /// The value under key, or null when the request has none.
        /// </summary>
        protected object GetValue(string key)
        {
            return ModelState.HashTable[key];
        }

        protected void SetValue(string key, object value)
        {
            ModelState.HashTable[key] = value;
        }

        /// <summary>
        /// The value under key; a request without it fails with missingMessage, or with a message
        /// naming the key when missingMessage is null.
        /// </summary>
        protected object GetRequiredValue(string key, string missingMessage)
        {
            object value = GetValue(key);
            if (value == null)
            {
                throw new UniqueException(missingMessage ?? ("The request has no value for " + key + "."));
            }
            return value;
        }
    }
}
