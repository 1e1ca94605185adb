/*
 * Drives an interactive terminal session to the switch through SSH.NET, either directly or by
 * logging into a jump host and running ssh from its shell. Connect picks the route from the
 * connection table, creates the SshClient, and answers the Terminal Type prompt with vt220. On the
 * jump-host route it also waits for the switch's Command: prompt. The ShellStream is created
 * lazily on first use, and each chunk it receives is appended to the message buffer, optionally
 * printed, and raised through LogComm. SendCommand clears the buffer before each write, and the
 * wait helpers block on Expect using the regular wait time.
 */
using System;
using System.Text.RegularExpressions;
using Renci.SshNet;
using Renci.SshNet.Common;
using System.Collections.Generic;
using System.Threading;
using System.Linq;

/// <summary>
///     This class serves for maintaining an ssh connection and giving some
///     functions for easier request and action.
/// </summary>
namespace CyveVik
{

	public abstract class SshConnection
	{
		/// <summary>
		/// Null until Connect runs, and each Connect disposes the previous client and stream before
		/// building new ones. ShellStream must therefore not be accessed before Connect.
		/// </summary>
		SshClient _client = null;
		private Boolean _PrintComm = false;
        /// <summary>
        /// 30-second limit used for the login prompts: Terminal Type, the host-key retry and
        /// Command:.
        /// </summary>
        readonly TimeSpan DefaultExpectTimeout = new TimeSpan(0, 0, 30);

		private readonly MessageBuffer _messageBuffer = new MessageBuffer();
		private readonly EolOptions _eol;
		private ShellStream _shellStream;

		protected Dictionary<string, (string ip, string port, string user, string password, SshAuthenticationMethod? authMethod)> connectionDictionary;

		public SshConnection(Dictionary<string, (string, string, string, string, SshAuthenticationMethod?)> connDictionary, int waitTimeShort, int waitTimeRegular, int waitTimeLong, EolOptions eolOption = EolOptions.Char13, bool printCommLog = false)
		{
			this.connectionDictionary = connDictionary;
			this._eol = eolOption;
			this._PrintComm = printCommLog;

			this._WaitTimeShort = waitTimeShort;
			this._WaitTimeRegular = waitTimeRegular;
			this._WaitTimeLong = waitTimeLong;
		}

		protected int GetIntPort(string port)
		{
			// int.TryParse leaves 0 on failure. A blank or whitespace port therefore returns 0,
			// while other bad text such as "22a" throws "Incorrect port format: 22a".
			int retVal;
			if (!int.TryParse(port, out retVal))
			{
				var errorString = "Incorrect port format";
				if (port.Trim() != string.Empty)
				{
					errorString += ": " + port;
					throw new Exception(errorString);
				}
			}

			return retVal;
		}

		/// <summary>
		/// Both events are raised without null checks, so handlers must be attached before Connect;
		/// LogComm fires for every received chunk.
		/// </summary>
		public event EventLog LogEvent;

		public event CommLog LogComm;

		#region Serial Stream Access

		ShellStream ShellStream
		{
			get
			{
				// Built on first access from the connected client as a vt220 terminal of 80
				// columns by 50 rows and 800x600 pixels, with a 1024-byte buffer.
				if (_shellStream == null)
				{
					_shellStream = _client.CreateShellStream("vt220", 80, 50, 800, 600, 1024);
					_shellStream.DataReceived += _shellStream_DataReceived;
				}
				return _shellStream;
			}
		}

		private void _shellStream_DataReceived(object sender, ShellDataEventArgs e)
		{
			// Bytes are decoded with the connection's encoding, which SetupConnectionInfo sets to
			// ASCII.
			var retVal = (FromBytes(e.Data));
			this.ConnectionMessageBuffer.AppendMessage(retVal);

			if (this._PrintComm)
			{
				System.Console.WriteLine(retVal);
			}

			LogComm(retVal);
		}

		private void ReleaseShellStream()
		{
			// Detaches the handler before disposing, and nulls the field so the next access builds
			// a stream on the current client.
			if (_shellStream != null)
			{
				_shellStream.DataReceived -= _shellStream_DataReceived;
				_shellStream.Dispose();
				_shellStream = null;
			}
		}

		private string FromBytes(byte[] bytes)
		{
			string result = _client.ConnectionInfo.Encoding.GetString(bytes);
			return result;
		}

		#endregion

		bool BypassConnected { get; set; }

		public MessageBuffer ConnectionMessageBuffer { get { return this._messageBuffer; } }

		/// <summary>
		///     Disconnects current connection.
		/// </summary>
		public void Disconnect()
		{
			if (_client != null)
			{
				if (_client.IsConnected)
				{
					// On the jump-host route, logoff is sent while the stream still exists.
					// ReleaseShellStream checks for null, so calling it again after this block
					// does nothing.
					if (BypassConnected)
					{
						this.SendCommand("logoff");
						BypassConnected = false;
					}
					this.ReleaseShellStream();
					_client.Disconnect();
				}
				this.ReleaseShellStream();
			}
		}

		/// <summary>
		///     Defines if the current connection is already connected to ssh server.
		/// </summary>
		public Boolean Connected
		{
			get
			{
				// _client is null until Connect has run, so reading this earlier gives false.
				if (ConnectThroughBypassBox)
					return this.BypassConnected && _client != null && _client.IsConnected;
				else
					return _client != null && _client.IsConnected;
			}
		}

		/// <summary>
		///     Connects to server with current data
		/// </summary>
		/// <returns>
		///     true for success and false for error
		/// </returns>
		public Boolean Connect()
		{
			// Returns true or throws, so route failures show up as exceptions, not as false.
			if (this.ConnectThroughBypassBox)
				this.ConnectThroughTeleboss();
			else
				this.ConnectDirectToSwitch();

			return true;
		}

		public const string CONN_ENUM_STRING_1 = "CONNECTION1";
		public const string CONN_ENUM_STRING_2 = "CONNECTION2";

		public bool ConnectThroughBypassBox
		{
			// Bypass requires more than one entry and a non-empty password under CONNECTION2. If
			// there is a second entry stored under a different key, the indexer throws
			// KeyNotFoundException.
			get { return this.connectionDictionary.Count() > 1 && !string.IsNullOrEmpty(this.connectionDictionary[CONN_ENUM_STRING_2].password); }
		}

		private void ConnectDirectToSwitch()
		{
			var td = this.connectionDictionary[CONN_ENUM_STRING_1];

			this.ReleaseShellStream();
			_client?.Dispose();
			_client = new SshClient(SetupConnectionInfo(td.ip, this.GetIntPort(td.port), td.user, td.password, td.authMethod));
			_client.Connect();

            LogEvent("attempting to connect to " + td.ip, true);

            // Waits up to 30 seconds for the switch's Terminal Type prompt, then answers vt220.
            this.ShellStream.Expect("Terminal Type", DefaultExpectTimeout);
            this.SendCommand("vt220");
		}
		private static ConnectionInfo SetupConnectionInfo(string host, int port, string username, string password, SshAuthenticationMethod? authenticationMethod)
		{
			var authMethods = new List<AuthenticationMethod>();
			// Password_Authentication gives a plain password method. Null or keyboard-interactive
			// gives a keyboard-interactive method that answers only prompts equal to "Password: "
			// (ignoring case), followed by a password method SSH.NET can try next. The password is
			// trimmed in every case.
			if (authenticationMethod != null && authenticationMethod == SshAuthenticationMethod.Password_Authentication)
			{
				authMethods.Add(new PasswordAuthenticationMethod(username, password.Trim()));
			}
			else
			{
				var auth = new KeyboardInteractiveAuthenticationMethod(username);
				auth.AuthenticationPrompt += (object o, Renci.SshNet.Common.AuthenticationPromptEventArgs ev) =>
				{
					foreach (var prompt in ev.Prompts)
					{
						if (prompt.Request.Equals(@"Password: ", StringComparison.InvariantCultureIgnoreCase))
						{
							prompt.Response = password.Trim();
						}
					}
				};

				authMethods.Add(auth);
				authMethods.Add(new PasswordAuthenticationMethod(username, password.Trim()));
			}

			var cInfo = new ConnectionInfo(host, port, username, authMethods.ToArray());
			// This ASCII setting is the encoding FromBytes uses to decode every received chunk.
			cInfo.Encoding = System.Text.Encoding.ASCII;
			return cInfo;
		}
		private void ConnectThroughTeleboss()
		{
			var bypass = this.connectionDictionary[CONN_ENUM_STRING_1];

			LogEvent("Connecting through teleboss " + bypass.ip + ".", true);
			this.ReleaseShellStream();
			_client?.Dispose();
			_client = new SshClient(SetupConnectionInfo(bypass.ip, this.GetIntPort(bypass.port), bypass.user, bypass.password, bypass.authMethod));
			_client.Connect();
			LogEvent("Teleboss connection successful!", true);
			// BypassConnected becomes true only when the onward login reaches Command:; if it
			// fails, the exception propagates and leaves the flag unchanged.
			BypassConnected = this.ConnectViaSSHFromBypass();
		}
		private Regex MakeReg(string text)
		{
			// The ^ anchor ties the match to the start of the input, and text is used as a regex
			// pattern without escaping.
			var retVal = new Regex(@"^" + text, RegexOptions.IgnoreCase);
			return retVal;
		}

		private bool ConnectViaSSHFromBypass()
		{
			var switchTD = this.connectionDictionary[CONN_ENUM_STRING_2];

			LogEvent(@"Connecting to bypass box " + switchTD.ip + @" via SSH.", true);
			var loginText = @">|$";
			var expectedLoginReg = new Regex(loginText);

			this.ShellStream.Expect(expectedLoginReg);

			// Builds a command such as "ssh u@h -p 22" from the CONNECTION2 user, host and port
			// and runs it in the jump host's shell.
			var cmd = @"ssh " + switchTD.user + @"@" + switchTD.ip + @" -p " + switchTD.port;
			this.SendCommand(cmd);

			// Waits up to two minutes for Password:. If it doesn't arrive, pending output is
			// checked for the first-connection host-key question, which is answered yes before
			// waiting up to 30 more seconds.
			var response = this.ShellStream.Expect(@"Password:", new TimeSpan(0, 0, 120));
			if (String.IsNullOrEmpty(response))
			{
				this.ShellStream.Flush();
				var r = this.ShellStream.Read();
				if (r.Contains(@"Are you sure you want to continue connecting (yes/no)?"))
				{
					SendCommand(@"yes");
					if (String.IsNullOrEmpty(ShellStream.Expect(@"Password:", DefaultExpectTimeout)))
					{
						throw new Exception("Password prompt never received after waiting");
					}
				}
			}

			// echo false keeps the password off the console, but it is still written to the
			// stream.
			SendCommand(switchTD.password, false);

			if (String.IsNullOrEmpty(this.ShellStream.Expect(@"Terminal Type", DefaultExpectTimeout)))
			{
				throw new Exception(@"Never received Terminal Type prompt from switch");
			}
			this.SendCommand(@"vt220");



			// The onward session counts as connected only once the switch shows its Command:
			// prompt.
			if (String.IsNullOrEmpty(this.ShellStream.Expect(@"Command:", DefaultExpectTimeout)))
			{
				throw new Exception(@"Never receieved 'command' prompt from switch");
			}
			return true;
		}

		private int _WaitTimeShort { get; set; }
		private int _WaitTimeRegular { get; set; }
		private int _WaitTimeLong { get; set; }

		public void FillBuffer()
		{
			// Polls the stream length every 100 ms and returns once two reads agree, meaning no
			// data arrived during one interval.
			if (this.ShellStream != null)
			{
				long lengthA;
				do
				{
					lengthA = this.ShellStream.Length;
					Thread.Sleep(100);
				} while (lengthA != this.ShellStream.Length);
			}
		}

		public string WaitForPattern(string pattern, int waitTimeSeconds, bool stripResponse = true)
		{
			Regex regex = new Regex(pattern);
			// The timeout is the regular wait time in milliseconds, 2000 by default. On a match
			// the message buffer is cleared; with stripResponse, the text is cut just after the
			// first occurrence of the first regex match. Expect returns null on timeout, and that
			// null is passed back.
			string response = this.ShellStream.Expect(regex, new TimeSpan(0, 0, 0, 0, this._WaitTimeRegular));

			if (response != null)
			{
				this._messageBuffer.Clear();

				if (stripResponse == true)
				{
					MatchCollection matches = regex.Matches(response, 0);
					if (matches != null && matches.Count > 0)
					{
						return this.StripResponse(matches[0].Value, response);
					}
					else
					{
						return response;
					}
				}
				else
				{
					return response;
				}
			}
			return response;
		}

		public string WaitForData(string expectText, int? waitTimeSeconds, bool stripResponse = true)
		{
			// FillBuffer first waits for output to go quiet, then Expect looks for the literal
			// text within the regular wait time.
			this.FillBuffer();
			string response = this.ShellStream.Expect(expectText, new TimeSpan(0, 0, 0, 0, this._WaitTimeRegular));

			if (response != null)
			{
				this._messageBuffer.Clear();

				if (stripResponse == true)
				{
					return this.StripResponse(expectText, response);
				}
				else
				{
					return response;
				}
			}
			return response;
		}

		/// <summary>
		/// Keeps everything up to and including the first occurrence of expectText; for example,
		/// "ab&gt;cd&gt;" with "&gt;" gives "ab&gt;". Text that lacks expectText is returned whole.
		/// </summary>
		private string StripResponse(string expectText, string response)
		{
			if (response == null)
				return null;
			else if (response.Contains(expectText))
			{
				return response.Substring(0, response.IndexOf(expectText)) + expectText;
			}

			return response;
		}

		/// <summary>
		///     Sends command to ssh server and expects result.
		/// </summary>
		public string SendCommand(string command, bool echo = true, bool sendEndOfLine = true)
		{
			// Clearing first means the buffer afterwards holds only output that follows this
			// command. The command is trimmed and the end-of-line suffix chosen in the constructor
			// is appended. Write errors are printed and swallowed, and "" is returned in every
			// case.
			this.ConnectionMessageBuffer.Clear();
			var cmd = command.Trim();
			try
			{
				if (sendEndOfLine)
					ShellStream.Write(cmd + this.EndOfLineChar);
				else
					ShellStream.Write(cmd);

				if (echo)
					System.Console.WriteLine(cmd);
			}
			catch (Exception exc)
			{
				System.Console.WriteLine(exc.ToString());
				return "";
			}
			return "";
		}

		public void Wait(int milliseconds)
		{
			Thread.Sleep(milliseconds);
		}

		/// <summary>
		///     Returns End of Line character based on constructor EolOptions.
		/// </summary>
		string EndOfLineChar
		{
			get
			{
				// Char1013 sends LF followed by CR in that order, and any other value falls back
				// to CR.
				switch (this._eol)
				{
					case EolOptions.Char13: return "\r";
					case EolOptions.Char10: return "\n";
					case EolOptions.Char1013: return "\n\r";
					case EolOptions.None: return "";
					default: return "\r";
				}
			}
		}

		/// <summary>
		///     End of line option for Ssh connection.
		/// </summary>
		public enum EolOptions
		{
			Char13,
			Char10,
			Char1013,
			None
		}

		public enum SshAuthenticationMethod
		{
			/// <summary>
			/// Any value other than Password_Authentication, including null, gets
			/// keyboard-interactive with a password fallback in SetupConnectionInfo.
			/// </summary>
			Keyboard_Interactive_Authentication,
			Password_Authentication
		}
	}
}
