/*
 * A WPF user control that opens an SSH console to a passthrough device in one of two modes, chosen
 * by _clientSource from the radio buttons. In client mode it drives an SSHClient directly, and
 * output arrives through the client's received-data event. In server mode it sends named
 * ModelState requests through WinController, and a one-second timer polls the server for output.
 * InitDevice must supply the device before the login popup stores the credentials in static
 * properties and calls Connect. The saved-commands list is filled from data access and kept in
 * step with the server through add and delete requests.
 */
using System;
using System.Collections.Generic;
using System.Timers;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Threading;
using Unique.CAIRS.WPF.Loading;
using Unique.DTO.Table.PassthroughDevice;
using Unique.NetworkTools.SSHConsole;
using Unique.SwitchAPI.PassthroughDevice;
using Unique.Utilities;


namespace Unique.CAIRS.WPF.NetworkTools
{
  public partial class SSHConsole : UserControl
  {
    #region Props

    /// <summary>
    /// Used only in client mode. Connect creates a new instance each time, and a successful
    /// client-mode close sets it back to null.
    /// </summary>
    public SSHClient _sshClient;

    /// <summary>
    /// Set by InitDevice. Its IPAddress is the SSH host, and it travels as "DTOSingle" in most
    /// server requests, so it must be set before GetCommands or Connect run.
    /// </summary>
    public DTOBasic _passthroughDevice;

    /// <summary>
    /// Static, so every SSHConsole instance shares these credentials; LoginBTN_Click writes them
    /// just before Connect reads them.
    /// </summary>
    public static string _username { get; set; }
    public static string _password { get; set; }
    public static byte? _sshAuthenticationMethod { get; set; }

    /// <summary>
    /// Created only after a successful server-mode connect. Its Elapsed event runs off the UI
    /// thread, so its reply handler marshals through the dispatcher.
    /// </summary>
    System.Timers.Timer _getBufferTimer = null;


    #endregion
    public SSHConsole()
    {
      InitializeComponent();

      // Registers "o" as the access key for the end-of-line checkbox so it can be toggled from the
      // keyboard.
      AccessKeyManager.Register("o", chkBox_Eol);

      SetupForm();
    }

    /// <summary>
    /// Captured on the thread that constructs the control. Handlers raised on other threads use it
    /// to reach the text boxes, which only their owning thread may touch.
    /// </summary>
    public Dispatcher _currentDispatcher = Dispatcher.CurrentDispatcher;
    /// <summary>
    /// False means server mode, which is also the starting value until a radio button changes it.
    /// </summary>
    public bool _clientSource = false;

    #region Delegates
    /// <summary>
    /// Attached in client-mode Connect. Invoke runs the append synchronously on the UI thread,
    /// because the client may raise this event from its own thread.
    /// </summary>
    public void _sshClient__receivedData(object sender, EventArgs e)
    {
      _currentDispatcher.Invoke(new Action(() =>
      {
        var toAdd = ClientShellDataEventArgs.ArgsToString(e);

        txtBox_ConsoleViewer.AppendText(toAdd);
      }));
    }
    #endregion

    #region Setup Form Source

    #region SetupForm

    /// <summary>
    /// Puts the control in its disconnected layout. Only Connect is enabled and it is the default
    /// button, so Enter starts a connection. Runs at construction and after each disconnect.
    /// </summary>
    void SetupForm()
    {

      btn_SendCommand.IsEnabled = false;
      btn_CloseConnection.IsEnabled = false;
      btn_Connect.IsEnabled = true;
      txtBox_ConsoleViewer.Background = Brushes.Black;
      txtBox_ConsoleViewer.Foreground = Brushes.White;
      txtBox_ConsoleViewer.IsReadOnly = true;
      txtBox_Console.IsEnabled = false;
      btn_SendCommand.IsDefault = false;
      btn_Connect.IsDefault = true;
      btn_Connect.Focus();
      progressBar.Visibility = Visibility.Hidden;
    }


    public void InitDevice(DTOBasic ds)
    {
      _passthroughDevice = ds;

      // Appends the saved commands, so every call adds to whatever the list already holds.
      GetCommands();
    }


    /// <summary>
    /// Connected layout: Send becomes the default button, so Enter in the command box sends it.
    /// </summary>
    void SetupForm_ClientConnected()
    {
      progressBar.Visibility = Visibility.Hidden;
      btn_SendCommand.IsEnabled = true;
      btn_CloseConnection.IsEnabled = true;
      btn_Connect.IsEnabled = false;
      txtBox_Console.IsEnabled = true;
      txtBox_Console.Focus();
      btn_Connect.IsDefault = false;
      btn_SendCommand.IsDefault = true;
    }

    #endregion

    #region CurrentDispatcher_

    public Dispatcher CurrentDispatcher
    {
      get { return _currentDispatcher; }
    }

    #endregion

    #region SSHClinet

    public SSHClient SSHClinet
    {
      get { return _sshClient; }
    }

    #endregion

    #region GetCreds  - LOGIN
    /// <summary>
    /// Opens the login popup and clears the red borders left by an earlier failed attempt.
    /// </summary>
    private void GetCreds(object sender, RoutedEventArgs e)
    {
      usernameTB.BorderBrush = Brushes.Black;
      PasswordBoxPB.BorderBrush = Brushes.Black;
      LoginPopUp.IsOpen = true;
      usernameTB.Focus();
    }
    #endregion

    #region CancelBTN_Click  - LOGIN
    private void CancelBTN_Click(object sender, RoutedEventArgs e)
    {
      LoginPopUp.IsOpen = false;
    }
    #endregion 

    #region LoginBTN_Click   - LOGIN
    private void LoginBTN_Click(object sender, RoutedEventArgs e)
    {
      // Both fields are required. When the username is empty, only its border turns red, and the
      // password is checked only once a username is present.
      if (usernameTB.Text != "" && PasswordBoxPB.Password != "")
      {
        _username = usernameTB.Text;
        _password = PasswordBoxPB.Password;
        // The combo box's position is passed on unchanged as the authentication method byte, both
        // to SSHClient and to the server.
        _sshAuthenticationMethod = (byte)sshAuthenticationMethodCB.SelectedIndex;

        // The inputs are cleared before connecting, so from here the credentials live only in the
        // static properties.
        usernameTB.Text = "";
        PasswordBoxPB.Password = "";
        LoginPopUp.IsOpen = false;
        progressBar.Visibility = Visibility.Visible;

        Connect();
      }

    #region Username textBox and PasswordBox Empty  - LOGIN
      else if (usernameTB.Text == "")
      {
        usernameTB.BorderBrush = Brushes.Red;
      }

      else if (PasswordBoxPB.Password == "")
      {
        PasswordBoxPB.BorderBrush = Brushes.Red;
      }

      #endregion
    }
    #endregion

    #endregion

    #region ConsoleCMD Source

    #region  Connect
    /// <summary>
    /// Builds the SSHClient in both modes, but only client mode connects it. Server mode sends the
    /// device and the credentials to the server, and ServerAsyncConnected handles the reply.
    /// </summary>
    private void Connect()
    {

      try
      {
        ///Clear old Console Viewer
        txtBox_ConsoleViewer.Clear();

        /// Setup passed information from passthrough device
        var host = _passthroughDevice.IPAddress;
        var username = _username;
        var password = _password;
        var sshAuthenticationMethod = _sshAuthenticationMethod;


        // The port is always 22 and the line ending is always CRLF.
        var defaultPort = 22;
        _sshClient = new SSHClient(host, username, password, EolOptions.CRLF, defaultPort, sshAuthenticationMethod);

        


        if (_clientSource)
        {
          if (host != null && username != null && password != null)
          {
            try
            {
              // Subscribed before Connect so the handler is already in place when the session
              // starts.
              _sshClient._receivedData += new ReceivedDataChangedEventHandler(_sshClient__receivedData);
              _sshClient.Connect();
              // The form switches to connected only when the client reports Connected; otherwise
              // it stays as it was.
              if (_sshClient.Connected)
              {
                SetupForm_ClientConnected();
              }
            }
            catch (Exception ex)
            {
              RaiseError(ex.Message);
            }
          }
        }
        else
        {
          ///Create a new ModelState object for transfering control
          if (host != null && username != null && password != null)
          {
            // The request name and the hash keys DTOSingle, User, Password and SSHAuth are what
            // the server-side handler reads.
            var ms = new ModelState("PassthroughDevice.SELECT.SSHConnection_Connect");

            ///Setup hash values to pass to server.
            ms.HashTable.Add("DTOSingle", _passthroughDevice);
            ms.HashTable.Add("User", username);
            ms.HashTable.Add("Password", password);
            ms.HashTable.Add("SSHAuth", sshAuthenticationMethod);

            ///Send control to controller
            WinController.TransferControlAsync(ref ms, ServerAsyncConnected);
          }
        }
      }
      catch (Exception ex)
      {
        // On a failure after the client came up, this drops the connection and restores the
        // disconnected layout before reporting the error.
        if (_sshClient != null)
        {
          if (_sshClient.Connected)
          {
            _sshClient.Disconnect();
            SetupForm();
          }
        }
        RaiseError(ex.Message);
      }
    }
    #endregion

    #region CloseConnection
    /// <summary>
    /// In client mode the form resets only if Disconnect actually left the client disconnected. In
    /// server mode the reset waits for ServerAsyncDisconnected.
    /// </summary>
    private void CloseConnection(object sender, RoutedEventArgs e)
    {
      try
      {
        if (_clientSource)
        {
          _sshClient.Disconnect();

          if (!_sshClient.Connected)
          {
            _sshClient = null;
            SetupForm();
          }
        }
        else
        {
          ModelState ms = new ModelState("PassthroughDevice.SELECT.SSHConnection_Disconnect");
          ms.HashTable.Add("DTOSingle", _passthroughDevice);

          ///Send control to controller
          WinController.TransferControlAsync(ref ms, ServerAsyncDisconnected);
        }
      }
      catch (Exception ex)
      {
        RaiseError(ex.Message);
      }
    }
    #endregion

    #region SendCommand
    private void SendCommand(object sender, RoutedEventArgs e)
    {
      try
      {
        ///Get Command from textBox
        string cmd = txtBox_Console.Text;
        // Reading the checkbox state first lets the same end-of-line choice go either to the
        // client or to the server as "eol".
        bool eol = chkBox_Eol.IsChecked.Value;
        ///Clear Original command on textbox
        txtBox_Console.Clear();

        // The input box is already cleared here, before either route sends the text.
        if (_clientSource)
        {
          ///Write command to client
          _sshClient.SendCommand(cmd, false, eol);
        }
        else
        {
          ///Create a new ModelState object for transfering control
          var ms = new ModelState("PassthroughDevice.SELECT.SSHConnection_SendCommand");

          ///Setup hash values to pass to server.
          ms.HashTable.Add("DTOSingle", _passthroughDevice);
          ms.HashTable.Add("cmd", cmd);
          ms.HashTable.Add("eol", eol);

          ///Send control to controller
          WinController.TransferControlAsync(ref ms, ServerAsyncCommandSent);
        }
      }
      catch (Exception ex)
      {
        RaiseError(ex.Message);
      }
    }
    #endregion
    #region  SendCancel
    private void SendCancel(object sender, AccessKeyPressedEventArgs e)
    {
      SendCancel();
    }

    private void SendCancel(object sender, RoutedEventArgs e)
    {
      SendCancel();
    }

    /// <summary>
    /// Sends the name of CmdFunctions.Cancel as the command. Client mode passes true for both flags
    /// and clears the input box, while server mode sends only the name and leaves the box as it is.
    /// </summary>
    private void SendCancel()
    {
      try
      {
        ///Get Command from textBox
        string cmd = CmdFunctions.Cancel.ToString();

        if (_clientSource)
        {
          ///Clear Original command on textbox
          txtBox_Console.Clear();

          ///Write command to client
          _sshClient.SendCommand(cmd, true, true);
        }
        else
        {
          ///Create a new ModelState object for transfering control
          var ms = new ModelState("PassthroughDevice.SELECT.SSHConnection_SendCancel");

          ///Setup hash values to pass to server.
          ms.HashTable.Add("DTOSingle", _passthroughDevice);
          ms.HashTable.Add("cmd", cmd);

          ///Send control to controller
          WinController.TransferControlAsync(ref ms, ServerAsyncCancelSent);
        }
      }
      catch (Exception ex)
      {
        RaiseError(ex.Message);
      }
    }
    #endregion

    #region Send ESC
    private void SendEsc(object sender, RoutedEventArgs e)
    {
      SendEscape();
    }

    private void SendEsc(object sender, AccessKeyPressedEventArgs e)
    {
      SendEscape();
    }

    /// <summary>
    /// Same pattern as SendCancel, using the name of CmdFunctions.Escape and its own server
    /// request.
    /// </summary>
    private void SendEscape()
    {
      try
      {
        ///Get Command from textBox
        string cmd = CmdFunctions.Escape.ToString();

        if (_clientSource)
        {
          ///Clear Original command on textbox
          txtBox_Console.Clear();

          ///Write command to client
          _sshClient.SendCommand(cmd, true, true);
        }
        else
        {
          ///Create a new ModelState object for transfering control
          var ms = new ModelState("PassthroughDevice.SELECT.SSHConnection_SendEscape");

          ///Setup hash values to pass to server.
          ms.HashTable.Add("DTOSingle", _passthroughDevice);
          ms.HashTable.Add("cmd", cmd);

          ///Send control to controller
          WinController.TransferControlAsync(ref ms, ServerAsyncEscapeSent);
        }
      }
      catch (Exception ex)
      {
        RaiseError(ex.Message);
      }
    }
    #endregion

    #endregion

    #region ConsoleMD Server Event Handeling Source

    #region ServerAsyncGetBuffer
    /// <summary>
    /// Runs on each timer tick, every 1000 ms, and asks the server for buffered output;
    /// ServerAsyncBufferReturned appends whatever comes back.
    /// </summary>
    private void ServerAsyncGetBuffer(object sender, ElapsedEventArgs e)
    {
      ModelState ms = new ModelState("PassthroughDevice.SELECT.SSHConnection_GetBuffer");
      
      WinController.TransferControlAsync(ref ms, ServerAsyncBufferReturned);
    }

    private void ServerAsyncBufferReturned(object sender, ModelState e)
    {

      // A reply without a "buffer" key appends nothing.
      _currentDispatcher.Invoke(new Action(() =>
      {
        if (e.HashTable.ContainsKey("buffer"))
        {
          var buffer = e.HashTable["buffer"].ToString();
          txtBox_ConsoleViewer.AppendText(buffer);

          //changing our output textbox, even though we on a different thread called from our event
          //since the object / textbox was created only one thread so a calll from another thread will trigger a fault
          //so use the "rude" method of dispatcher to invoke the change
        }
      }));

      
    }
    #endregion


    #region ServerAsyncConnected
    private void ServerAsyncConnected(object sender, ModelState e)
    {
      bool connected = false;
      // TryParse leaves connected false for any text other than "True" or "False" (ignoring case),
      // so an odd reply counts as a failed connect.
      bool.TryParse(e.HashTable["Connected"].ToString(), out connected);

      if (connected)
      {
        // Polling starts only after the server confirms the session, and ServerAsyncDisconnected
        // disposes the timer.
        _getBufferTimer = new System.Timers.Timer();
        _getBufferTimer.Elapsed += new ElapsedEventHandler(ServerAsyncGetBuffer);
        _getBufferTimer.Interval = 1000;
        _getBufferTimer.Enabled = true;

        SetupForm_ClientConnected();
      }
      else if (e.HashTable.ContainsKey("Exception"))
      {
        var exception = e.HashTable["Exception"];
        RaiseError(exception.ToString());
      }

    }
    #endregion

    #region ServerAsyncCommandUpdated

    /// <summary>
    /// Shared reply handler for AddCommand and DeleteCmd. It reports only a server-side
    /// "ExceptionObject", so list changes are never rolled back here.
    /// </summary>
    void ServerAsyncCommandUpdated(object sender, ModelState e)
    {


      if (e.HashTable.ContainsKey("ExceptionObject"))
      {
        RaiseError(e.HashTable["ExceptionObject"].ToString());
      }


    }


    #endregion

    #region ServerAsyncCommandSent
    /// <summary>
    /// The send, escape and cancel replies need no follow-up, because output arrives through the
    /// buffer polling instead.
    /// </summary>
    private void ServerAsyncCommandSent(object sender, ModelState e)
    {
    }

    #endregion

    #region ServerAsyncDisconnected
    /// <summary>
    /// Disposing the timer stops the polling before the layout returns to its disconnected state.
    /// </summary>
    private void ServerAsyncDisconnected(object sender, ModelState e)
    {
      if (_getBufferTimer != null)
      {
        _getBufferTimer.Dispose();
      }
      SetupForm();
    }

    #endregion

    #region ServerAsyncEscapeSent
    private void ServerAsyncEscapeSent(object sender, ModelState e)
    {
    }
    #endregion

    #region ServerAsyncCancelSent
    private void ServerAsyncCancelSent(object sender, ModelState e)
    {
    }
    #endregion

    #endregion

    #region RaiseError
    /// <summary>
    /// Every failure path ends here. The text is appended to the viewer, and then a modal box
    /// titled "Oops" blocks until the user dismisses it.
    /// </summary>
    private void RaiseError(string errorText)
    {
      txtBox_ConsoleViewer.Foreground = Brushes.Red;
      txtBox_ConsoleViewer.AppendText(errorText);
      txtBox_ConsoleViewer.Foreground = Brushes.White;

      System.Windows.MessageBox.Show(errorText, "Oops");
    }

    #endregion

    #region TextBox_Events
    private void ConsoleTextBox_TextChanged(object sender, TextChangedEventArgs e)
    {
      // Keeps the newest output in view after every change to the viewer text.
      txtBox_ConsoleScrollViewer.ScrollToEnd();
    }

    #endregion

    #region Command ListBox Stuff

    /// <summary>
    /// Each list item is a string array of command and description, and only the command text is
    /// copied into the input box.
    /// </summary>
    private void lstBox_Commands_SelectionChanged(object sender, SelectionChangedEventArgs e)
    {
      var list = lstView_Commands.SelectedItems;

      var item = ((string[])list[0]);
      txtBox_Console.Text = item[0];

      txtBox_Console.Focus();
    }

    /// <summary>
    /// Flips the checkbox and returns focus to the input box; an indeterminate (null) state is left
    /// unchanged.
    /// </summary>
    private void ToggleEOL(object sender, AccessKeyPressedEventArgs e)
    {
      if (chkBox_Eol.IsChecked == true)
      {
        chkBox_Eol.IsChecked = false;
        txtBox_Console.Focus();
      }
      else if (chkBox_Eol.IsChecked == false)
      {
        chkBox_Eol.IsChecked = true;
        txtBox_Console.Focus();
      }
    }

    private void ToggleEOL(object sender, RoutedEventArgs e)
    {
      if (chkBox_Eol.IsChecked == true)
      {
        chkBox_Eol.IsChecked = false;
        txtBox_Console.Focus();
      }
      else if (chkBox_Eol.IsChecked == false)
      {
        chkBox_Eol.IsChecked = true;
        txtBox_Console.Focus();
      }
    }

    /// <summary>
    /// An empty command is ignored, but both inputs are cleared either way.
    /// </summary>
    private void AddCommand(object sender, RoutedEventArgs e)
    {
      string cmd = txtBox_CmdAdd.Text;
      string desc = txtBox_CmdAddDesc.Text;

      if (cmd != "")
      {
        AddCommand(cmd, desc);
      }
      txtBox_CmdAdd.Clear();
      txtBox_CmdAddDesc.Clear();
    }

    /// <summary>
    /// The row appears at once and the add request runs asynchronously, so a server failure reaches
    /// the user only through ServerAsyncCommandUpdated.
    /// </summary>
    private void AddCommand(string cmd, string desc = "")
    {
      //add db object

      string[] strAry = { cmd, desc };
      lstView_Commands.Items.Add(strAry);

      DeviceCommand command = new DeviceCommand(cmd, desc);

      ModelState ms = new ModelState("PassthroughDevice.SELECT.AddCommand");
      ms.HashTable.Add("DTOSingle", _passthroughDevice);
      ms.HashTable.Add("DeviceCommand", command);
      ///Send control to controller
      WinController.TransferControlAsync(ref ms, ServerAsyncCommandUpdated);

    }


    /// <summary>
    /// The button's DataContext is the row's string array. The first item whose command and
    /// description both match is removed, and its list position is sent as "index". For example,
    /// with rows {"show run",""} and {"ping",""}, clicking the second row's button removes position
    /// 1 and sends 1.
    /// </summary>
    private void DeleteCmd(object sender, RoutedEventArgs e)
    {
      var btn = ((Button)sender);

      var dc = (string[])btn.DataContext;

      string[] eleemnt = { dc[0], dc[1] };

      int index = -1;

      for (int i = 0; i < lstView_Commands.Items.Count; i++)
      {
        var item = (string[])lstView_Commands.Items[i];

        if (item[0] == dc[0] && item[1] == dc[1])
        {
          index = i;
          break;
        }
      }
      if (index > -1)
      {
        lstView_Commands.Items.RemoveAt(index);

        ModelState ms = new ModelState("PassthroughDevice.SELECT.DeleteCommand");
        ms.HashTable.Add("DTOSingle", _passthroughDevice);
        ms.HashTable.Add("index", index);
        ///Send control to controller
        WinController.TransferControlAsync(ref ms, ServerAsyncCommandUpdated);
      }
    }


    #region GetCommands
    void GetCommands()
    {
      // A synchronous data-access call. Each GetSimpleObj result goes into the list, and other
      // handlers cast list items to string arrays.
      List<DeviceCommand> cmds = PassthroughDeviceDataAccess.GetCommands(_passthroughDevice);

      foreach (var c in cmds)
      {
        lstView_Commands.Items.Add(c.GetSimpleObj());
      }
    }
    #endregion

    private void lstBox_Commands_SelectionChanged(object sender, MouseButtonEventArgs e)
    {
      var list = lstView_Commands.SelectedItems;

      // Unlike the selection-changed handler, this one returns early when nothing is selected.
      if (list.Count > 0)
      {
        var item = ((string[])list[0]);
        txtBox_Console.Text = item[0];

        txtBox_Console.Focus();
      }
    }



    #endregion




    #region SSHConsole RadioButton Setings Source

    /// <summary>
    /// The mode is read on every connect, send and close, so switching it while connected sends
    /// later actions by the other route.
    /// </summary>
    private void radioBtn_Server_Checked(object sender, RoutedEventArgs e)
    {
      _clientSource = false;
    }

    private void radioBtn_Client_Checked(object sender, RoutedEventArgs e)
    {
      _clientSource = true;
    }

    #endregion

    #region ReadPassword

    /// <summary>
    /// Reads keys from the system console without echo, writing "*" for each key until Enter.
    /// Backspace blanks the last star and pops a character; on an empty stack Pop throws, and the
    /// catch moves the cursor back right. ToArray returns the newest first, so the array is
    /// reversed. For example, the keys a, b, Backspace, c leave ["c","a"], which reverses to "ac".
    /// </summary>
    private static string ReadPassword()
    {
      Stack<string> stack = new Stack<string>();
      while (true)
      {
        ConsoleKeyInfo keypressed = System.Console.ReadKey(true);
        if (keypressed.Key == ConsoleKey.Enter)
        {
          break;
        }
        if (keypressed.Key == ConsoleKey.Backspace)
        {
          try
          {
            System.Console.SetCursorPosition(System.Console.CursorLeft - 1, System.Console.CursorTop);
            System.Console.Write(" ");
            System.Console.SetCursorPosition(System.Console.CursorLeft - 1, System.Console.CursorTop);
            stack.Pop();
          }
          catch (InvalidOperationException)
          {
            System.Console.SetCursorPosition(System.Console.CursorLeft + 1, System.Console.CursorTop);
          }
        }
        else
        {
          System.Console.Write("*");
          stack.Push(keypressed.KeyChar.ToString());
        }
      }

      var pass = stack.ToArray();
      Array.Reverse(pass);

      return string.Join(string.Empty, pass);
    }
    #endregion
  }
}
