/*
 * Finds or creates the CAIRS user and site records that the Remedy interface works under, keyed by
 * names from RCISettings. Each Get method looks up one row by name and, if none exists, calls its
 * Create counterpart, which saves a new record and returns it. SetCairsTicketStatus in CairsOrder
 * puts this user's GUID on the activity notes it writes.
 */
namespace Remedy.Lib.Cairs
{
    #region | Using  |

    using global::Remedy.Lib.Models;
    using System;
    using System.Linq;
    using Unique.DTO.Table.XSeries;
    using Unique.Framework.Orders.Data;
    using Unique.Lib.Model.Display;

    #endregion | Using  |

    public class CairsValues
    {
        public static User_Main GetCAIRSUser(RCISettings rciSettings)
        {
            // First try to get the user
            string userName = rciSettings.CAIRSUserUserName;
            User_Main userMain = CairsSqlServerDB.Record<User_Main>.SingleOrDefault("WHERE User_Name = @0", userName);
            if (userMain == null)
            {
                // No user, so we'll create one:
                userMain = CreateRCICairsUser(userName);
            }

            return userMain;
        }

        /// <summary>
        /// Saves User_Main first so its generated GUID can key the matching UserLookup row. If the
        /// second save throws, the User_Main row stays saved, and a later GetCAIRSUser finds it
        /// without creating a lookup row.
        /// </summary>
        public static User_Main CreateRCICairsUser(string cairsUserName)
        {
            User_Main userMain = new User_Main
            {
                User_Name = cairsUserName,
                First_Name = "Remedy",
                Last_Name = "Interface",
                Last_Login_Date = DateTime.Now,
                Disabled = false,
                New_Unauthorized_User = false,
                Is_System_Administrator = false,
            };
            userMain.Save(); // This generates a GUID

            System.Text.UTF8Encoding encoding = new System.Text.UTF8Encoding();
            byte[] bytes = encoding.GetBytes("");
            UserLookup userLookup = new UserLookup
            {
                GUID = userMain.GUID,
                User_Type = (byte)0,
                Login_Type = (byte)0,
                User_Name = userMain.User_Name,
                First_Name = userMain.First_Name,
                Last_Name = userMain.Last_Name,
                CertificateBytes = bytes
            };
            userLookup.Save();

            return userMain;
        }

        public static Site GetSiteUser(RCISettings rciSettings)
        {
            // First try to get the site
            string siteName = rciSettings.SiteName;
            Site site = CairsSqlServerDB.Record<Site>.SingleOrDefault("WHERE Site = @0", siteName);
            if (site == null)
            {
                // No site, so we'll create one:
                site = CreateRCISite(siteName);
            }

            return site;
        }

        /// <summary>
        /// Creates a site at level 1 with unit value 1 under the configured name. The record is
        /// saved before it is returned, so callers always get a stored row.
        /// </summary>
        public static Site CreateRCISite(string siteName)
        {
            Site site = new Site
            {
                _Site = siteName,
                Site_Level = (byte)1,
                Unit_Value = 1
            };

            site.Save();

            return site;
        }
    }
}
