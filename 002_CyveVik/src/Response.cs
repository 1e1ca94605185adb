/*
 * Result of one DoRequest, holding a success flag and the caught exception; the two StringBuilder
 * outputs stay null until something assigns them.
 */
using System;
using System.Text;

namespace CyveVik
{
    public class Response
    {
        public Response()
        {

        }

        public bool Success { get; set; }

        public Exception Exception { get; set; }

        public StringBuilder CommOutput { get; set; }

        public StringBuilder EventOutput { get; set; }
    }
}
