/*
 * Maps the StandardSetTemplateCiscoPhoneCertificationAuthorityProxy table for data access.
 * SchemaDef holds the table and column names as constants, and SchemaName returns them from
 * methods that can prefix the table name. DTOBasic is the row object that the NPoco attributes
 * bind to those columns. Compare checks two rows property by property, and Query pairs DTOBasic
 * with SchemaName through GetHelper. The table name literal is repeated in each of these places
 * and in the attributes, so a rename must change all of them together.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.StandardSetTemplateCiscoPhoneCertificationAuthorityProxy {
    /// <summary>
    /// Holds the same names that SchemaName returns, but as separate literals, so the two must be
    /// kept equal by hand.
    /// </summary>
    public class SchemaDef {
        public const String TableOrViewName = "StandardSetTemplateCiscoPhoneCertificationAuthorityProxy";
        public const String FdGUID = "GUID";
        public const String FdStandardSetTemplateCiscoPhoneGUID = "StandardSetTemplateCiscoPhoneGUID";
        public const String FdCertificateOperation = "Certificate_Operation";
        public const String FdAuthenticationMode = "Authentication_Mode";
        public const String FdAuthenticationString = "Authentication_String";
        public const String FdKeyOrder = "Key_Order";
        public const String FdRSAKeySize = "RSA_Key_Size";
        public const String FdECKeySize = "EC_Key_Size";
        public const String FdOperationCompletesBy = "Operation_Completes_By";
        public const String FdCertificateOperationStatus = "Certificate_Operation_Status";
        public const String FdNote = "Note";

    }

    /// <summary>
    /// Gives the same names through instance methods instead of constants; GetHelper below passes
    /// this type as the second type argument of InstanceTableQuery.
    /// </summary>
    public class SchemaName {

        public String TableOrViewName() {
            return "StandardSetTemplateCiscoPhoneCertificationAuthorityProxy";
        }

        /// <summary>
        /// Returns the bare column name by default; with includeTableName true it puts the table
        /// name and a dot in front. For example, FnGUID() gives "GUID" and FnGUID(true) gives
        /// "StandardSetTemplateCiscoPhoneCertificationAuthorityProxy.GUID". Every Fn method below
        /// follows this pattern for its own column.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false) {
            var buff = "GUID";
            if (includeTableName) {
                buff = String.Concat("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy." , buff);
            }
            return buff;
        }

        public String FnStandardSetTemplateCiscoPhoneGUID(Boolean includeTableName = false) {
            var buff = "StandardSetTemplateCiscoPhoneGUID";
            if (includeTableName) {
                buff = String.Concat("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy." , buff);
            }
            return buff;
        }

        public String FnCertificateOperation(Boolean includeTableName = false) {
            var buff = "Certificate_Operation";
            if (includeTableName) {
                buff = String.Concat("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy." , buff);
            }
            return buff;
        }

        public String FnAuthenticationMode(Boolean includeTableName = false) {
            var buff = "Authentication_Mode";
            if (includeTableName) {
                buff = String.Concat("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy." , buff);
            }
            return buff;
        }

        public String FnAuthenticationString(Boolean includeTableName = false) {
            var buff = "Authentication_String";
            if (includeTableName) {
                buff = String.Concat("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy." , buff);
            }
            return buff;
        }

        public String FnKeyOrder(Boolean includeTableName = false) {
            var buff = "Key_Order";
            if (includeTableName) {
                buff = String.Concat("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy." , buff);
            }
            return buff;
        }

        public String FnRSAKeySize(Boolean includeTableName = false) {
            var buff = "RSA_Key_Size";
            if (includeTableName) {
                buff = String.Concat("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy." , buff);
            }
            return buff;
        }

        public String FnECKeySize(Boolean includeTableName = false) {
            var buff = "EC_Key_Size";
            if (includeTableName) {
                buff = String.Concat("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy." , buff);
            }
            return buff;
        }

        public String FnOperationCompletesBy(Boolean includeTableName = false) {
            var buff = "Operation_Completes_By";
            if (includeTableName) {
                buff = String.Concat("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy." , buff);
            }
            return buff;
        }

        public String FnCertificateOperationStatus(Boolean includeTableName = false) {
            var buff = "Certificate_Operation_Status";
            if (includeTableName) {
                buff = String.Concat("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy." , buff);
            }
            return buff;
        }

        /// <summary>
        /// No quoting or brackets are added, so a qualified result is just the two plain names
        /// joined by a dot.
        /// </summary>
        public String FnNote(Boolean includeTableName = false) {
            var buff = "Note";
            if (includeTableName) {
                buff = String.Concat("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy." , buff);
            }
            return buff;
        }
    }

    /// <summary>
    /// Row object for one record. NPoco takes the table name and the GUID primary key from these
    /// attributes. With ExplicitColumns, only properties that carry NPoco's Column attribute are
    /// mapped, so a new property without that attribute is neither read nor written. Each property
    /// repeats its column name in the reflection Column attribute, and both attributes must change
    /// together.
    /// </summary>
    [Serializable]
    [Lib.NPoco.TableName("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy")]
    [Lib.NPoco.PrimaryKey("GUID")]
    [Lib.NPoco.ExplicitColumns]
    [Utilities.DTO.Reflection.TableOrView("StandardSetTemplateCiscoPhoneCertificationAuthorityProxy")]
    public class DTOBasic : IDTOBase, GUIDField {
        /// <summary>
        /// Marked as the key in both attribute sets; a Guid is a value type, so a new instance
        /// holds Guid.Empty here until it is assigned.
        /// </summary>
        [Utilities.DTO.Reflection.PrimaryKey]
        [Utilities.DTO.Reflection.Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// Also a non-nullable Guid, so it holds Guid.Empty until it is set and cannot represent a
        /// missing value.
        /// </summary>
        [Utilities.DTO.Reflection.Column("StandardSetTemplateCiscoPhoneGUID")]
        [Lib.NPoco.Column("StandardSetTemplateCiscoPhoneGUID")]
        public Guid StandardSetTemplateCiscoPhoneGUID { get; set; }
        /// <summary>
        /// This and every later column is a String that may be null; the class applies no length or
        /// format check.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Certificate_Operation")]
        [Lib.NPoco.Column("Certificate_Operation")]
        public String CertificateOperation { get; set; }
        [Utilities.DTO.Reflection.Column("Authentication_Mode")]
        [Lib.NPoco.Column("Authentication_Mode")]
        public String AuthenticationMode { get; set; }
        [Utilities.DTO.Reflection.Column("Authentication_String")]
        [Lib.NPoco.Column("Authentication_String")]
        public String AuthenticationString { get; set; }
        [Utilities.DTO.Reflection.Column("Key_Order")]
        [Lib.NPoco.Column("Key_Order")]
        public String KeyOrder { get; set; }
        [Utilities.DTO.Reflection.Column("RSA_Key_Size")]
        [Lib.NPoco.Column("RSA_Key_Size")]
        public String RSAKeySize { get; set; }
        [Utilities.DTO.Reflection.Column("EC_Key_Size")]
        [Lib.NPoco.Column("EC_Key_Size")]
        public String ECKeySize { get; set; }
        [Utilities.DTO.Reflection.Column("Operation_Completes_By")]
        [Lib.NPoco.Column("Operation_Completes_By")]
        public String OperationCompletesBy { get; set; }
        [Utilities.DTO.Reflection.Column("Certificate_Operation_Status")]
        [Lib.NPoco.Column("Certificate_Operation_Status")]
        public String CertificateOperationStatus { get; set; }
        [Utilities.DTO.Reflection.Column("Note")]
        [Lib.NPoco.Column("Note")]
        public String Note { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a Guid or an immutable string,
        /// so changing a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    /// <summary>
    /// Tests two rows for equality by value, ignoring object identity, so a Copy matches its source
    /// until one of them is changed.
    /// </summary>
    public class Compare {
        /// <summary>
        /// Returns false at the first property that differs, in declaration order. Both arguments
        /// must be non-null, because reading a property of null throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.GUID != second.GUID) return false;
            if (first.StandardSetTemplateCiscoPhoneGUID != second.StandardSetTemplateCiscoPhoneGUID) return false;
            // String != compares ordinal values, so "abc" and "ABC" differ, and null does not
            // match an empty string.
            if (first.CertificateOperation != second.CertificateOperation) return false;
            if (first.AuthenticationMode != second.AuthenticationMode) return false;
            if (first.AuthenticationString != second.AuthenticationString) return false;
            if (first.KeyOrder != second.KeyOrder) return false;
            if (first.RSAKeySize != second.RSAKeySize) return false;
            if (first.ECKeySize != second.ECKeySize) return false;
            if (first.OperationCompletesBy != second.OperationCompletesBy) return false;
            if (first.CertificateOperationStatus != second.CertificateOperationStatus) return false;
            // A property added to DTOBasic needs its own check here; otherwise rows that differ
            // only in that property will still match.
            if (first.Note != second.Note) return false;
            return true;
        }
    }
    public class Query : CommonTableQuery<DTOBasic> {
        /// <summary>
        /// Builds a new InstanceTableQuery on every call, typed on DTOBasic and SchemaName; nothing
        /// is cached between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
