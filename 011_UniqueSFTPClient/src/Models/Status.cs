/*
 * Records one run's progress: a fresh GUID, a state that starts as stopped, and an activity log.
 * Start and end times stay default unless callers set them.
 */
using System;
using System.Collections.Generic;

namespace UniqueSFTPClient.Models
{
    public class Status
    {
        public Guid GUID { get; set; }
        public System.DateTime StartDateTime { get; set; }
        public State CurrentState { get; set; }
        public System.DateTime EndDateTime { get; set; }

        public List<string> ActivityLog { get; set; }

        public Status()
        {
            GUID = Guid.NewGuid();
            CurrentState = State.stopped;
            ActivityLog = new List<string>();
        }

        /// <summary>
        /// Appends the message but replaces the state, so the log keeps every message in call
        /// order.
        /// </summary>
        public void Update(string message, State state)
        {
            ActivityLog.Add(message);
            CurrentState = state;
        }


    }

    public enum State
    {
        stopped,
        idle,
        running,
        complete,
        failed
    }
}
