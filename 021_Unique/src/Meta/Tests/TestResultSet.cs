/*
 * Gathers one pass/fail result per developer test, and turns them into the counts and failure
 * lines that ToString reports.
 */
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Unique.Meta.Tests
{
    /// <summary>The outcome of the developer tests (SystemMetadataMain.UPDATE.RunDeveloperTests): one result a test.</summary>
    public class TestResultSet
    {
        public List<TestResult> Results { get; } = new List<TestResult>();

        /// <summary>
        /// Counted afresh on each read from Results, so the counts always match what Add has
        /// recorded.
        /// </summary>
        public int PassedCount => Results.Count(r => r.Passed);

        public int FailedCount => Results.Count(r => !r.Passed);

        public void Add(string testName, bool passed, string message = null)
        {
            Results.Add(new TestResult { TestName = testName, Passed = passed, Message = message });
        }

        /// <summary>The counts, then one line for each test that failed (the message the client shows).</summary>
        public override string ToString()
        {
            var text = new StringBuilder();
            // With three results and one failure this gives "3 tests run: 2 passed, 1 failed."
            text.Append(Results.Count).Append(" tests run: ").Append(PassedCount).Append(" passed, ").Append(FailedCount).Append(" failed.");
            foreach (TestResult failed in Results.Where(r => !r.Passed))
            {
                // The line break comes before each failure, so the text has no trailing newline; a
                // null message appends nothing after the colon.
                text.AppendLine().Append(failed.TestName).Append(": ").Append(failed.Message);
            }
            return text.ToString();
        }
    }

    public class TestResult
    {
        public string TestName { get; set; }
        public bool Passed { get; set; }
        public string Message { get; set; }
    }
}
