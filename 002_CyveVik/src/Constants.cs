namespace CyveVik
{
    public static class Constants
    { 
        public class Connection
        {
            public const string CONNECTION1 = "CONNECTION1";
            public const string CONNECTION2 = "CONNECTION2";
        }
        public static class Avaya
        {
            /// <summary>
            /// Prompt text expected when the terminal is ready for a command.
            /// </summary>
            public const string COMMAND = "Command:";
            /// <summary>
            /// Only the tail of the escape sequence that resets attributes; the escape byte itself
            /// is not part of the string.
            /// </summary>
            public const string PAGE_END_NO_EDIT = "[0m";
            /// <summary>
            /// Tail of the escape sequence that turns on underline, which marks a field as
            /// editable.
            /// </summary>
            public const string EDITABLE_FIELD = "[0;4m";
            /// <summary>
            /// Row 2, column 38 cursor position followed by STATION. The leading escape byte is
            /// left out so this matches inside the raw stream.
            /// </summary>
            public const string PAGESPLITTER = "[2;38HSTATION";
            /// <summary>
            /// Backslashes are doubled in a verbatim string, so this holds literal backslash-e
            /// text, not the escape character; it matches escape bytes only when used as a regex
            /// pattern.
            /// </summary>
            public const string PAGE_END_EDIT_MODE = "\\e\\[23;0H\\e\\[0;7m";
            public static class KeyCommands
            {
                /// <summary>
                /// Escape-prefixed terminal key sequences sent as keystrokes. They are static
                /// fields, not const, so they can be reassigned at run time.
                /// </summary>
                internal static string CANCEL = "\u001B[3~";
                internal static string NEXTPAGE = "\u001B[6~";
                internal static string ENTER = "\u001B[29~";
                internal static string CLEARFIELD = "\u001B[33~";
                internal static string NEXTFIELD = "\u001B[32~";
                internal static string DOWNARROW = "\u001B[B";
                internal static string HELP = "\u001B[28~";
            }

            public class ButtonGroup
            {
                /// <summary>
                /// Standard Button Group Header Name
                /// </summary>
                public const string STANDARD = "HBUTTON ASSIGNMENTS";
                /// <summary>
                /// Feature Button Group Header Name
                /// </summary>
                public const string FEATURE = "HFEATURE BUTTON ASSIGNMENTS";
                /// <summary>
                /// Soft Button Group Header Name
                /// </summary>
                public const string SOFT = "HSOFTKEY BUTTON ASSIGNMENTS";
                /// <summary>
                /// Display Button Group Header Name
                /// </summary>
                public const string DISPLAY = "HDISPLAY BUTTON ASSIGNMENTS";
                /// <summary>
                /// Expansion Module Group Header
                /// </summary>
                public const string EXPANSION_MODULE = "HEXPANSION MODULE BUTTON ASSIGNMENTS";
                
                /// <summary>
                /// Button Module 1 Group Button
                /// </summary>
                public const string BUTTON_MODULE_1 = "HBUTTON MODULE #1 ASSIGNMENTS";
                /// <summary>
                /// Button Module 2 Group Button
                /// </summary>
                public const string BUTTON_MODULE_2 = "HBUTTON MODULE #2 ASSIGNMENTS";
                /// <summary>
                /// Button Module 3 Group Button
                /// </summary>
                public const string BUTTON_MODULE_3 = "HBUTTON MODULE #3 ASSIGNMENTS";
                /// <summary>
                /// Button Module 4 Group Button
                /// </summary>
                public const string BUTTON_MODULE_4 = "HBUTTON MODULE #4 ASSIGNMENTS";
            }

            /// <summary>
            /// Regular Expressions for the Avaya Adapter
            /// </summary>
            public static class Regex
            {
                /// <summary>
                /// First Thing that appears on each stat station page
                /// </summary>
                public const string STATIONPAGEPATTERN_NOGROUPSFORSPLITTING = @"\e\[0;7mPage\s+\d+\s?of\s+\d+\e\[0m";
                /// <summary>
                /// First Thing that appears on each stat station page
                /// </summary>
                public const string STATIONPAGEPATTERN = @"\e\[0;7mPage\s+(?<CurrentPage>\d+)\s?of\s+(?<MaxPage>\d+)\e\[0m";
                /// <summary>
                /// Capture the dn on the list stat station page
                /// </summary>
                public const string LISTSTATDNLINEPATTERN = @"\e?\[\d{1,};1H(?<DN>[\d-]+)";
                /// <summary>
                /// Pattern to capture a value and field together
                /// </summary>
                public const string FIELDVALUEPATTERN = "\\[(\\d+);\\d+H(?<FIELD>[\\d,\\s,\\w,/,-,\\.,\\s-\\s]+)(:|\\?)\\s?\\e\\[(\\1);\\d+H(?<VALUE>.+?)\\e";
                /// <summary>
                /// Pattern used for capturing the extensions being enquired
                /// </summary>
                public const string PAGEEXTENSIONPATTERN = @"(status|display|disp|stat)\s(station|stat)\s(?<EXTENSION>\d{3,})\e?";
                /// <summary>
                /// Pattern to determine the type of appearance.  All though this does not give us a 100% accurate reason as to why we should care/
                /// This is a first step to identifying this situation
                /// </summary>
                public const string APPEARANCEPATTERN = "\\[(\\d+);\\d+H\\s?(?<BUTTONNUMBER>\\d{1,2})(:|\\?)\\s?\\e?\\[\\d+;\\d+H(?<APPEARANCETYPE>(abrdg|brdg|call)-appr)\\s?(\\e\\[\\d+;\\d+H\\s?B:\\e\\[\\d+;\\d+H[1-9]\\s?)?(\\e\\[\\d+;\\d+H\\s?(E:|Ext:)\\s?\\e?\\[\\d+;\\d+H(?<EXTENSION>[\\d,-]+))?";
                /// <summary>
                /// Pattern to capture a autodial pattern
                /// </summary>
                public const string AUTODIALPATTERN = "\\[(\\d+);\\d+H\\s?(?<BUTTONNUMBER>\\d{1,2}):\\s?\\e?\\[\\d+;\\d+Hautodial\\s{1,2}\\e\\[\\d+;\\d+H(?<EXTENSION>[\\d-]{3,}(?!:))";
                /// <summary>
                /// Pattern to capture Button Groups
                /// </summary>
                public const string BUTTONVALUES = @"(?<BUTTONNUMBER>\d{1,2}):\s?\e?\[\d+;\d+H(?<DETAILS>[a-z-]+)";
                /// <summary>
                /// \033 is the escape character in .NET regex syntax. Board numbers are either two
                /// digits, one separator, two digits, or three digits, one separator, one digit.
                /// PORTS runs to the end of the input, because $ has no Multiline option here.
                /// </summary>
                public const string LISTCONFIGSTATPAGES = @"(?<BOARDNUMBER>\d{2}\D\d{2}|\d{3}\D\d{1})\s*\033\[\d{1,2};\d{1,2}H(?<BOARDTYPE>[\w\s]+)\033\[\d{1,2};\d{1,2}H(?<CODE>[\s\w]*)\s*\033\[\d{1,2};\d{1,2}H(?<SUF1>\w?)\s*\033\[\d{1,2};\d{1,2}H(?<SUF2>\w?)\s*\033\[\d{1,2};\d{1,2}H(?<VINTAGE>[\w\s]+)\s*\033(?<PORTS>[\w\[\];\033\s-~]+)$";
                /// <summary>
                /// \e in a .NET regex matches the escape character. A voicemail number needs at
                /// least three digits, so shorter values never match.
                /// </summary>
                public const string VOICEMAILPATTERN = "\\e\\[\\d+;\\d+H\\s?voice-mail\\e\\[\\d+;\\d+H\\s?(?<vmNumber>\\d{3,})";
            }
        }
    }
}
