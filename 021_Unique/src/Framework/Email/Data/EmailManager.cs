using System;
using System.Net;
using System.Net.Mail;
using Unique.Framework.SystemSetting;
using Unique.Utilities;

namespace Unique.Framework.Email.Data
{
    /// <summary>
    /// The "EMail" system settings: the SMTP server, the sender, the log-in and whether the system
    /// may send email at all.
    /// </summary>
    [Serializable]
    public class EmailSetting
    {
        public bool EnableEmail { get; set; }
        public string ServerName { get; set; }
        public int? ServerPort { get; set; }
        public string SenderName { get; set; }
        public string SenderAddress { get; set; }
        public bool UseSsl { get; set; }
        public SecurityProtocolType? SecurityProtocol { get; set; }
        public bool AuthenticationRequired { get; set; }
        public string UserName { get; set; }
        public string Password { get; set; }

        public static EmailSetting Load()
        {
            var setting = new EmailSetting
            {
                EnableEmail = LoadStandard.GetBoolean("Enable_Email", false),
                ServerName = LoadStandard.GetString("Domain_Name"),
                ServerPort = LoadStandard.GetInteger("Server_PORT"),
                SenderName = LoadStandard.GetString("SMTP_Admin_Name"),
                SenderAddress = LoadStandard.GetString("SMTP_Admin_Address"),
                UseSsl = LoadStandard.GetBoolean("Use_SSL", false),
                AuthenticationRequired = LoadStandard.GetBoolean("User_AUTH_Required", false),
                UserName = LoadStandard.GetString("User_Name"),
            };
            if (Enum.TryParse(LoadStandard.GetString("Email Security Protocol Type"), out SecurityProtocolType protocol))
            {
                setting.SecurityProtocol = protocol;
            }
            // The password is stored encrypted; one that cannot be decrypted counts as none.
            string storedPassword = LoadStandard.GetString("User_Password").Trim();
            try
            {
                setting.Password = storedPassword.Length > 0 ? new Encrypt().DecryptText(storedPassword) : string.Empty;
            }
            catch (Exception)
            {
                setting.Password = string.Empty;
            }
            return setting;
        }
    }

    /// <summary>
    /// Sends mail through the SMTP server of the system settings, which are read when the manager
    /// is made.
    /// </summary>
    public class EmailManager
    {
        public EmailManager()
        {
            this.Setting = EmailSetting.Load();
        }

        public EmailSetting Setting { get; private set; }

        /// <summary>
        /// A message without a sender goes out from the settings' sender. While the settings do
        /// not enable email nothing is sent and the caller is told so.
        /// </summary>
        public void SendEmail(MailMessage message)
        {
            if (!this.Setting.EnableEmail) throw new InvalidOperationException("Email has been disabled for the system in System Settings.");
            if (message.From == null)
            {
                message.From = new MailAddress(this.Setting.SenderAddress, this.Setting.SenderName);
            }
            using (var client = new SmtpClient(this.Setting.ServerName))
            {
                if (this.Setting.ServerPort.HasValue) client.Port = this.Setting.ServerPort.Value;
                client.EnableSsl = this.Setting.UseSsl;
                if (this.Setting.UseSsl && this.Setting.SecurityProtocol.HasValue)
                {
                    ServicePointManager.SecurityProtocol = this.Setting.SecurityProtocol.Value;
                }
                // The process's own credentials are used unless the server asks for a log-in and
                // a user name is set.
                client.UseDefaultCredentials = true;
                if (this.Setting.AuthenticationRequired && !string.IsNullOrEmpty(this.Setting.UserName))
                {
                    client.UseDefaultCredentials = false;
                    client.Credentials = new NetworkCredential(this.Setting.UserName, this.Setting.Password);
                }
                client.Send(message);
            }
        }
    }
}
