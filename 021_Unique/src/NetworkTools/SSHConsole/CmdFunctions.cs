/*
 * Supplies two terminal control characters as static properties: ETX (U+0003, Ctrl+C) and ESC
 * (U+001B).
 */
using System.CodeDom.Compiler;

namespace Unique.NetworkTools.SSHConsole
{
    public class CmdFunctions
    {
        public static char Cancel
        {
            get { return '\u0003'; }
        }

        public static char Escape
        {
            get { return '\u001b'; }
        }
    }
}
