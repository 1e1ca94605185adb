/*
 * Maps rows of OrganizationPath, pairing a nullable organization GUID with a name and a path
 * string, with no declared primary key. Each setter passes its column name to MarkColumnModified
 * after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OrganizationPath")]
    [ExplicitColumns]
    [DisplayModel]
    public class OrganizationPath : CairsDBRecord<OrganizationPath>
    {
        /// <summary>
        /// GUID is nullable here, unlike in OrgDatum, so a row can lack one; reading .Value when it
        /// is null throws InvalidOperationException.
        /// </summary>
        private System.Guid? _GUID;
        [Column("GUID")]
        public System.Guid? GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Organization_Get_Path;
        [Column("Organization_Get_Path")]
        public string Organization_Get_Path
        {
            get { return _Organization_Get_Path; }
            set { _Organization_Get_Path = value; MarkColumnModified("Organization_Get_Path"); }
        }
    }
}
