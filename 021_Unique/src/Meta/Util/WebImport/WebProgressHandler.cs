using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using Unique.Lib.Model.Display;

namespace Unique.Meta.Util
{
    /// <summary>
    /// The progress of a metadata import that the web client reads back: a SessionStorage row
    /// whose JsonData holds the messages so far, the position and whether the import has ended
    /// (with the error, if it failed).
    /// </summary>
    public class WebProgressHandler
    {
        /// <summary>What JsonData holds.</summary>
        public class ProgressState
        {
            public List<string> Messages { get; set; } = new List<string>();
            public int Value { get; set; }
            public int MaxValue { get; set; }
            public bool IsComplete { get; set; }
            public string Error { get; set; }
        }

        private readonly SessionStorage m_storage;
        private readonly ProgressState m_state = new ProgressState();

        private WebProgressHandler(SessionStorage storage)
        {
            m_storage = storage;
        }

        public Guid SessionStorageGuid => m_storage.GUID;

        /// <summary>A new progress row, stored at once so the client can read it.</summary>
        public static WebProgressHandler Start(string description)
        {
            var handler = new WebProgressHandler(new SessionStorage { Description = description });
            handler.Store(true);
            return handler;
        }

        /// <summary>
        /// Follows a ProgressUpdate: a description is a new message, a maximum starts a new stage
        /// at value, otherwise the position moves on by value.
        /// </summary>
        public void Update(int value = 1, string description = "", int maxValue = 0, bool? canCancel = null)
        {
            if (maxValue > 0)
            {
                m_state.MaxValue = maxValue;
                m_state.Value = value;
            }
            else
            {
                m_state.Value += value;
            }
            if (!string.IsNullOrEmpty(description)) m_state.Messages.Add(description);
            Store(false);
        }

        public void Complete(string message)
        {
            if (!string.IsNullOrEmpty(message)) m_state.Messages.Add(message);
            m_state.IsComplete = true;
            Store(false);
        }

        public void Fail(Exception ex)
        {
            m_state.Error = ex.Message;
            m_state.IsComplete = true;
            Store(false);
        }

        private void Store(bool isNew)
        {
            m_storage.LastUpdate = DateTime.Now;
            m_storage.JsonData = JsonConvert.SerializeObject(m_state);
            if (isNew) m_storage.Insert();
            else m_storage.Update();
        }

        /// <summary>The progress as stored under the GUID, or null when there is none.</summary>
        public static ProgressState Load(Guid sessionStorageGuid)
        {
            SessionStorage stored = CairsSqlServerDB.Record<SessionStorage>.FirstOrDefault("WHERE GUID=@0", sessionStorageGuid);
            return stored == null || string.IsNullOrEmpty(stored.JsonData) ? null : JsonConvert.DeserializeObject<ProgressState>(stored.JsonData);
        }

        /// <summary>Removes the SessionStorage row (a stored upload or a finished import's progress).</summary>
        public static void DeleteSessionStorage(Guid sessionStorageGuid)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                db.Execute("DELETE FROM SessionStorage WHERE GUID = @0", sessionStorageGuid);
            }
        }
    }
}
