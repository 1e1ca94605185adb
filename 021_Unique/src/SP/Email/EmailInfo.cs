using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Unique.Lib.Model.Display;
using UserMain = Unique.DTO.Table.UserMain;
using TCOGroupUserAssoc = Unique.DTO.Table.TCOGroupUserAssoc;

namespace Unique.SP.Email
{
    /// <summary>
    /// What a portal request e-mail is built from: the request (a work project, or a package of
    /// it), the files attached to it (also listed by name in attachmentStringBuilder, one per
    /// line), and for a project the users of its telephone control officer group (TcoUsers).
    /// </summary>
    public class EmailInfo
    {
        public WorkProject Project { get; }
        public PortalWorkPackage Package { get; }
        public List<FileAttachment> PackageFileAttachments { get; }
        public List<UserMain.DTOBasic> TcoUsers { get; }
        public StringBuilder attachmentStringBuilder { get; }

        public EmailInfo(WorkProject project, List<FileAttachment> files)
            : this(files)
        {
            Project = project;
            if (project != null && project.TCOGuid.HasValue && project.TCOGuid.Value != Guid.Empty)
                TcoUsers = LoadTcoUsers(project.TCOGuid.Value);
        }

        public EmailInfo(PortalWorkPackage package, List<FileAttachment> files)
            : this(files)
        {
            Package = package;
        }

        private EmailInfo(List<FileAttachment> files)
        {
            PackageFileAttachments = files ?? new List<FileAttachment>();
            TcoUsers = new List<UserMain.DTOBasic>();
            attachmentStringBuilder = new StringBuilder();
            foreach (var f in PackageFileAttachments)
                attachmentStringBuilder.AppendLine(f.File_Name);
        }

        private static List<UserMain.DTOBasic> LoadTcoUsers(Guid tcoGuid)
        {
            using (var db = new CairsSqlServerDB())
            {
                var userGuids = db.Fetch<TCOGroupUserAssoc.DTOBasic>(
                        "WHERE " + TCOGroupUserAssoc.SchemaDef.FdTCOGUID + " = @0", tcoGuid)
                    .Select(a => a.UserGUID).Distinct().ToList();
                if (userGuids.Count == 0) return new List<UserMain.DTOBasic>();
                return db.Fetch<UserMain.DTOBasic>("WHERE GUID IN (@0)", userGuids);
            }
        }

        /// <summary>
        /// The portal users (subscribers) with the given GUIDs, with the name of the telephone
        /// control officer group of their organization (empty when it has none).
        /// </summary>
        public static List<PortalUserInfo> GetPortalUsersInfo(HashSet<Guid> subscriberGuids)
        {
            if (subscriberGuids == null || subscriberGuids.Count == 0) return new List<PortalUserInfo>();
            var sql = new Unique.Lib.NPoco.Sql(
                "SELECT s.GUID, s.Authorized, s.Email_Address, s.First_Name, s.Last_Name, s.User_Name, s.Certificate_User_Name, " +
                "(SELECT TOP 1 t.Telephone_Control_Officer_Group FROM OrgTCOAssoc o INNER JOIN TCOMain t ON t.GUID = o.TCOGUID " +
                "WHERE o.OrgGUID = s.OrganizationGUID) AS Telephone_Control_Officer_Group " +
                "FROM SubscriberMain s WHERE s.GUID IN (@0)", subscriberGuids.ToList());
            using (var db = new CairsSqlServerDB())
                return db.Fetch<PortalUserInfo>(sql);
        }
    }

    /// <summary>A portal user (subscriber) as the portal e-mails address them.</summary>
    public class PortalUserInfo
    {
        public Guid GUID { get; set; }
        public bool Authorized { get; set; }
        public string Email_Address { get; set; }
        public string First_Name { get; set; }
        public string Last_Name { get; set; }
        public string User_Name { get; set; }
        public string Certificate_User_Name { get; set; }
        public string Telephone_Control_Officer_Group { get; set; }
    }
}
