using System;

namespace Unique.Framework.SystemSetting
{
    /// <summary>
    /// System settings that carry a rule of their own besides the stored value.
    /// </summary>
    public static class LoadSetting
    {
        /// <summary>
        /// The bytes a file upload or download moves per call: the "Upload file block size"
        /// setting, never less than 1K (1024) whatever the setting says; an empty setting gives 1K.
        /// </summary>
        public static int UploadFileBlockSize()
        {
            return Math.Max(1024, LoadStandard.GetInteger("Upload file block size", 0));
        }
    }
}
