/*
 * Validates and imports metadata uploaded from a web client. ValidateNonSchemaMetadata turns each
 * uploaded JSON text into storage entries and validates each entry. It then splits the primary
 * items of accepted entries into a schema storage and a non-schema storage, and records result
 * rows per file or per validation error. ImportNonSchemaMetdataFromWeb merges only the non-schema
 * storage into a new internal MetaDB. ImportMetdataFromWeb takes both storages, either from
 * session storage or from client JSON, and hands them to WebClientUpdater.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CAIRS.Common;
using Unique.CUtil;
using Unique.Lib.Model.Display;
using Unique.Meta.DBTool;
using Unique.Meta.Def;
using Unique.Meta.Package.Data;
using Unique.Meta.Util;
using Unique.Utilities;
using Newtonsoft.Json;
using SystemMetadataMainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.CAIRS.Metadata_Actions
{
    public class WebActions
    {
        public class MetadataValidated
        {
            public MetaSet         ResultSet           { get; set; }
            public Guid            SessionGuid         { get; set; }
            public StoredMetadataFromWebClient ParsedMetadata { get; set; }
            public bool            ContainsSchemaMetadata { get; set; }
            public List<int>       ErrorFiles          { get; set; }
        }
        /// <summary>
        /// ValidateNonSchemaMetadata builds this shape, and ImportMetdataFromWeb reads it back with
        /// Json.NET. Its property names are therefore the JSON member names.
        /// </summary>
        public class StoredMetadataFromWebClient
        {
            public MetaJSONStorage SchemaMetadata { get; set; }
            public MetaJSONStorage OtherMetadata  { get; set; }
        }

        /// <summary>
        /// ErrorFiles holds zero-based indexes into the uploaded list, not file names.
        /// </summary>
        public class MetadataForImport
        {
            public MetaSet                    ResultSet      { get; set; }
            public StoredMetadataFromWebClient ParsedMetadata { get; set; }
            public List<int>                  ErrorFiles     { get; set; }
        }


        /// <summary>
        /// Imports metadata from web client.
        /// </summary>
        public static MetaSet ImportNonSchemaMetdataFromWeb(List<MetaImport> fileList)
        {
            // A failing file does not stop validation; it becomes a row in ResultSet, and its
            // later entries are not collected.
            MetadataForImport importResult = ValidateNonSchemaMetadata(fileList);
            MetaDB        db           = MetaDB.NewInternal("(CairsWeb non-Schema-Metadata Import)", Guid.NewGuid());

            List<byte> diffKeys = new List<byte>
            {
                1
            };
            // Only OtherMetadata is merged: the non-schema items and all associations. The schema
            // items collected into SchemaMetadata are not merged here.
            db.MergeStorage(importResult.ParsedMetadata.OtherMetadata, false,       true,         null,    diffKeys,       null);

            return importResult.ResultSet;
        }

        public static MetadataForImport ValidateNonSchemaMetadata(List<MetaImport> filesList)
        {
            // st collects non-schema primary items and every association. otherMetadata is passed
            // in the schemaMetadata slot and collects schema items, which is why temp below maps
            // the two the other way round.
            MetaJSONStorage    st                 = MetaJSONStorage.NewInit();
            MetaJSONStorage    otherMetadata      = MetaJSONStorage.NewInit();
            MetaSet            resultSet          = ImportMetadata.GetNewWebImportSet();
            List<MetaJSONStorage> files           = new List<MetaJSONStorage>();
            List<int>          failImportFileList = new List<int>();
            MetaRow            row;

            for (int i = 0; i < filesList.Count(); i++)
            {
                try
                {
                    int countBefore = files.Count;
                    // Accepted entries are already in files and the storages when the error list
                    // comes back. A file with mixed results therefore still contributes its valid
                    // entries.
                    List<MetaRow> results = ParseMultipleMetaJsonStorageItems(filesList[i].Json, otherMetadata, st, files);

                    // Any error row means this file gets only error rows and no success row, even
                    // if some of its entries were accepted.
                    if (results.Any())
                        resultSet.Tables[0].Rows.AddRange(results);
                    else
                    {
                        // The success row names the last accepted entry in files. If this file
                        // added no entry, this index throws and the catch reports the file as
                        // failed.
                        int last = files.Count > countBefore ? files.Count - 1 : files.Count;
                        // The first primary item supplies both the category name and the caption,
                        // giving text like "<category>: <caption>". An entry with an empty
                        // PrimaryList throws here and is reported by the catch.
                        SystemMetadataCategory catname = (SystemMetadataCategory)files[last].PrimaryList[0].MetadataCategory;
                        row = ImportMetadata.CreateImportMetaRow(true, catname + ": " + files[last].PrimaryList[0].Caption);
                        resultSet.Tables[0].Rows.Add(row);
                    }
                }
                catch (Exception ex)
                {
                    // Exceptions from parsing, validating or building the success row all land
                    // here. Entries accepted before the exception stay in the storages.
                    row = ImportMetadata.CreateImportMetaRow(false, "Failed to import " + filesList[i].Name + " - " + ex.Message);
                    resultSet.Tables[0].Rows.Add(row);
                    failImportFileList.Add(i);
                }
            }

            StoredMetadataFromWebClient temp = new StoredMetadataFromWebClient()
            {
                SchemaMetadata = otherMetadata,
                OtherMetadata  = st
            };

            MetadataForImport mfi = new MetadataForImport()
            {
                ErrorFiles     = failImportFileList,
                ParsedMetadata = temp,
                ResultSet      = resultSet
            };


            return mfi;
        }

        /// <summary>
        /// Validates each storage in turn and returns one error row per storage that has any
        /// validation rows, captioned by its first primary item. Unlike ValidateFile, it keeps
        /// "Repaired" rows. Messages come from the last column and are joined with leading spaces,
        /// so rows "A" and "B" give " A B".
        /// </summary>
        private static List<MetaRow> ValidateFiles(List<MetaJSONStorage> files)
        {
            List<MetaRow> resultList = new List<MetaRow>();

            for (int i = 0; i < files.Count; i++)
            {

                MetaSet valResultSet = ValidateMetaFile.ValidateImportFiles(files[i]);

                string results = string.Empty;
                foreach (MetaRow row in valResultSet.Tables[0].Rows)
                {
                    results = string.Format("{0} {1}", results, row.Data[(valResultSet.Tables[0].Columns.Count - 1)]);
                }

                if (!string.IsNullOrEmpty(results))
                {
                    MetaRow error = ImportMetadata.CreateImportMetaRow(false, files[i].PrimaryList[0].Caption + ": " + results);
                    resultList.Add(error);
                }
            }

            return resultList;
        }

        /// <summary>
        /// Checks a single storage. Rows whose second-to-last column reads "Repaired" are skipped,
        /// so an entry with only repaired findings passes. Any other row makes results non-empty,
        /// even one with an empty message, because each join adds a space. A repaired row plus a
        /// row with message "y" give " y".
        /// </summary>
        private static List<MetaRow> ValidateFile(MetaJSONStorage file)
        {
            List<MetaRow> resultList = new List<MetaRow>();

            MetaSet valResultSet = ValidateMetaFile.ValidateImportFiles(file);

            string results = string.Empty;
            foreach (MetaRow row in valResultSet.Tables[0].Rows)
            {
                if (row.Data[valResultSet.Tables[0].Columns.Count - 2].ToString().Equals("Repaired"))
                    continue;
                results = string.Format("{0} {1}", results, row.Data[(valResultSet.Tables[0].Columns.Count - 1)]);
            }

            if (!string.IsNullOrEmpty(results))
            {
                MetaRow error = ImportMetadata.CreateImportMetaRow(false, file.PrimaryList[0].Caption + ": " + results);
                resultList.Add(error);
            }

            return resultList;
        }

        /// <summary>
        /// Returns every error row found in one uploaded JSON text. The caller treats an empty list
        /// as success for the whole file.
        /// </summary>
        private static List<MetaRow> ParseMultipleMetaJsonStorageItems(string metadataFile, MetaJSONStorage schemaMetadata, MetaJSONStorage otherMetadata, List<MetaJSONStorage> files)
        {
            List<MetaRow> errorList = new List<MetaRow>();
            List<MetaJSONStorage> fileList = MetaJSONStorage.DeserializeToListOfJSON(metadataFile);
            foreach (MetaJSONStorage file in fileList)
            {
                List<MetaRow> validation = ValidateFile(file);
                errorList.AddRange(validation);

                // errorList accumulates over the whole upload. Each entry is kept only if it
                // passes its own validation.
                if (!validation.Any())
                {
                    files.Add(file);

                    CheckPrimaryList(file.PrimaryList, schemaMetadata, otherMetadata);

                    // For accepted entries, associations always go to otherMetadata, even when all
                    // of that entry's primary items were schema items.
                    otherMetadata.AssociationList.AddRange(file.AssociationList);
                }
            }

            return errorList;
        }

        /// <summary>
        /// Routes each primary item by category. Only the Schema category goes to schemaMetadata;
        /// every other value, including ones outside the enum, goes to otherMetadata. Upload order
        /// is kept within each list.
        /// </summary>
        private static void CheckPrimaryList(List<SystemMetadataMainDTOBasic> primaryList, MetaJSONStorage schemaMetadata, MetaJSONStorage otherMetadata)
        {
            for (int i = 0; i < primaryList.Count; i++)
            {
                SystemMetadataMainDTOBasic item = primaryList[i];
                if (item.MetadataCategory == (decimal)SystemMetadataCategory.Schema)
                    schemaMetadata.PrimaryList.Add(item);
                else
                    otherMetadata.PrimaryList.Add(item);
            }
        }

        /// <summary>
        /// Picks one source for the parsed metadata. A non-empty session Guid wins,
        /// parsedDataFromClient is then ignored, and doFullUpdate stays true. Otherwise the client
        /// JSON is used with doFullUpdate false. The method returns the Guid produced by
        /// WebClientUpdater.
        /// </summary>
        public static Guid ImportMetdataFromWeb(Guid sessionStorageGuid, string parsedDataFromClient)
        {
            StoredMetadataFromWebClient storedMetadataFromWebClient = null;
            bool doFullUpdate = true;

            if (sessionStorageGuid != Guid.Empty)
            {
                // If no SessionStorage row has this GUID, the stored metadata stays null and the
                // check below throws.
                SessionStorage storedData = CairsSqlServerDB.Record<SessionStorage>.FirstOrDefault("WHERE GUID=@0", sessionStorageGuid);
                if (storedData != null)
                {
                    storedMetadataFromWebClient = JsonConvert.DeserializeObject<StoredMetadataFromWebClient>(storedData.JsonData);
                    // The Guid is passed to DeleteSessionStorage before the update runs, not after
                    // it succeeds.
                    WebProgressHandler.DeleteSessionStorage(sessionStorageGuid);
                }
            }
            else if (!string.IsNullOrEmpty(parsedDataFromClient))
            {
                storedMetadataFromWebClient = JsonConvert.DeserializeObject<StoredMetadataFromWebClient>(parsedDataFromClient);
                doFullUpdate = false;
            }


            // Reached when the Guid is unknown, when the Guid is empty and the client text is null
            // or empty, or when the JSON deserializes to null. The outer message is for the user;
            // the inner exception carries the detail.
            if (storedMetadataFromWebClient == null)
                throw new UniqueException("Error retrieving saved data from the database.  Please verify the data you are importing and try again.", new Exception("Error grabbing StoredMetadataFromWebClient from SessionStorage.  Guid doesn't exist.  If the SessionStorage schema is missing, then there is a problem with the data coming from the client."));

            Guid newImportSessionStorageGuid = WebClientUpdater.ImportMetadataDoUpdate(storedMetadataFromWebClient.SchemaMetadata, storedMetadataFromWebClient.OtherMetadata, doFullUpdate);

            return newImportSessionStorageGuid;
        }
    }
}
