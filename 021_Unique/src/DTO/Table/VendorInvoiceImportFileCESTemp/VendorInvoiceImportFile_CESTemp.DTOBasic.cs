/*
 * Maps the VendorInvoiceImportFile_CESTemp table, which stores an imported file's name, path, raw
 * bytes and byte count against a vendor invoice GUID. DTOBasic carries one row, and Compare checks
 * two rows for equality. Query returns an InstanceTableQuery bound to DTOBasic and this
 * namespace's SchemaName.
 */
using System;

using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.Table.VendorInvoiceImportFileCESTemp
{
    [Serializable]
    [TableOrView("VendorInvoiceImportFile_CESTemp")]
    [NPoco.TableName("VendorInvoiceImportFile_CESTemp"),
     NPoco.PrimaryKey("GUID"),
     NPoco.ExplicitColumns]


    public class DTOBasic : IDTOBase, GUIDField
    {

        [PrimaryKey]
        [NPoco.Column("GUID"), Column("GUID")]   
        public Guid GUID { get; set; }

        [NPoco.Column("VendorInvoiceGUID"), Column("VendorInvoiceGUID")]   
        public Guid VendorInvoiceGUID { get; set; }
        
        [NPoco.Column("File_Name"), Column("File_Name")]      
        public String FileName   { get; set; }

        [NPoco.Column("Mutual_Import_Path"), Column("Mutual_Import_Path")]      
        public String MutualImportPath   { get; set; }

        /// <summary>
        /// Byte[] is a reference type, so Copy gives the clone the same array. Writing into the
        /// clone's FileData bytes changes the original's bytes too.
        /// </summary>
        [NPoco.Column("File_Data"), Column("File_Data")]      
        public Byte[] FileData   { get; set; }

        /// <summary>
        /// Int32? allows null; IsMatch treats null as equal only to another null, so null and 0 do
        /// not match.
        /// </summary>
        [NPoco.Column("File_Data_Size"), Column("File_Data_Size")]      
        public Int32? FileDataSize   { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
        
    public class Compare
    {
        
        /// <summary>
        /// Compares GUID, VendorInvoiceGUID, FileName, MutualImportPath and FileDataSize, but not
        /// the FileData bytes. Two rows with the same names and size but different contents
        /// therefore count as a match. String != compares by value, and a null string matches only
        /// null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
                                               if (first.GUID != second.GUID) return false;
                                   if (first.VendorInvoiceGUID != second.VendorInvoiceGUID) return false;
                                   if (first.FileName != second.FileName) return false;
                                   if (first.MutualImportPath != second.MutualImportPath) return false;
                                   if (first.FileDataSize != second.FileDataSize) return false;
        
            return true;
        }        

    }



    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }   
    }

    
}
