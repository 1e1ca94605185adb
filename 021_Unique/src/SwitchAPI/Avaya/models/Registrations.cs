using System.Collections.Generic;

namespace Unique.SwitchAPI.Avaya.models
{
    /// <summary>The Session Manager's registration records (its registration status list).</summary>
    public class Registrations
    {
        public List<Registration> Registration { get; set; }
    }

    /// <summary>One registration record of a SIP user as the Session Manager reports it.</summary>
    public class Registration
    {
        public int? ID { get; set; }
        public string Login { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string Handle { get; set; }
        public Link Link { get; set; }
        public bool? Ast { get; set; }
        public string DeviceModel { get; set; }
        public string DeviceType { get; set; }
        public string DeviceVendor { get; set; }
        public string IPAddress { get; set; }
        public string DeviceMac { get; set; }
        public string PrimName { get; set; }
        public bool PrimReg { get; set; }
        public string SecName { get; set; }
        public bool SecReg { get; set; }

        /// <summary>The record's values, for log messages.</summary>
        public string GetValuesString
        {
            get
            {
                return string.Format("ID={0}; Login={1}; Name={2} {3}; Handle={4}; Link={5}; AST={6}; Device={7}/{8}/{9}; IP={10}; MAC={11}; Primary={12} ({13}); Secondary={14} ({15})",
                    ID, Login, FirstName, LastName, Handle, Link == null ? null : Link.Href, Ast, DeviceVendor, DeviceModel, DeviceType, IPAddress, DeviceMac, PrimName, PrimReg, SecName, SecReg);
            }
        }
    }

    /// <summary>A link of a record to itself on the Session Manager.</summary>
    public class Link
    {
        public string Href { get; set; }
    }

    /// <summary>The System Manager's users.</summary>
    public class UserList
    {
    }
}
