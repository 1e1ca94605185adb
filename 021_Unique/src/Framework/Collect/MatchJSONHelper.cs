using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Unique.Bindable;
using DTOMatchSource = Unique.DTO.Table.MatchSource.DTOBasic;
using DTOMatchPattern = Unique.DTO.Table.MatchPattern.DTOBasic;
using DTOMatchPatternLine = Unique.DTO.Table.MatchPatternLine.DTOBasic;
using DTOMatchPatternLineCriteria = Unique.DTO.Table.MatchPatternLineCriteria.DTOBasic;
using DTOMatchPatternField = Unique.DTO.Table.MatchPatternField.DTOBasic;
using DTOMatchDisjointedRecord = Unique.DTO.Table.MatchDisjointedRecord.DTOBasic;
using DTOMatchPatternIndirectField = Unique.DTO.Table.MatchPatternIndirectField.DTOBasic;
using DTOMatchPatternIndirectCriteria = Unique.DTO.Table.MatchPatternIndirectCriteria.DTOBasic;
using DTOCollectMatchAssoc = Unique.DTO.Table.CollectMatchAssoc.DTOBasic;
using DTOCollectSource = Unique.DTO.Table.CollectSource.DTOBasic;

namespace Unique.Framework.Collect
{
    /// <summary>
    /// Reads a match source file (.cams, the JSON MatchSourceViewModel.SerializeJSON writes) into the
    /// model that imports it.
    /// </summary>
    public static class MatchJSONHelper
    {
        /// <summary>
        /// The model key the file's JSON text is handed over under.
        /// </summary>
        public const string JsonDataKey = "JsonData";

        /// <summary>
        /// Puts the file's JSON under JsonData; throws when the file holds no match source.
        /// </summary>
        public static void LoadJSONFileIntoModel(string filePath, Unique.Utilities.ModelState model)
        {
            string json = File.ReadAllText(filePath);
            MatchSourceExport export = Parse(json);
            if (export?.Source == null)
                throw new ApplicationException("The file " + Path.GetFileName(filePath) + " holds no match source.");
            model.HashTable[JsonDataKey] = json;
        }

        /// <summary>
        /// The match source a JSON text holds.
        /// </summary>
        public static MatchSourceExport Parse(string json)
        {
            return Newtonsoft.Json.JsonConvert.DeserializeObject<MatchSourceExport>(json);
        }
    }

    /// <summary>
    /// A match source as a file holds it: its record, its patterns (with their lines and criteria,
    /// fields and indirect fields), its disjointed record links and its collect sources.
    /// </summary>
    public class MatchSourceExport
    {
        public DTOMatchSource Source { get; set; }
        public List<MatchPatternExport> Patterns { get; set; } = new List<MatchPatternExport>();
        public List<DTOMatchDisjointedRecord> DisjointedRecords { get; set; } = new List<DTOMatchDisjointedRecord>();
        public List<DTOCollectMatchAssoc> CollectSources { get; set; } = new List<DTOCollectMatchAssoc>();

        /// <summary>
        /// The view model's records; items marked deleted are left out.
        /// </summary>
        public static MatchSourceExport FromViewModel(MatchSourceViewModel source)
        {
            return new MatchSourceExport
            {
                Source = source.DTO,
                Patterns = source.PatternList.Where(p => !p.IsDeleted).Select(MatchPatternExport.FromViewModel).ToList(),
                DisjointedRecords = source.DisjointedList.Where(d => !d.IsDeleted).Select(d => d.DTO).ToList(),
                CollectSources = source.CollectAssocList.Select(c => c.DTO).ToList(),
            };
        }
    }

    public class MatchPatternExport
    {
        public DTOMatchPattern Pattern { get; set; }
        public List<MatchLineExport> Lines { get; set; } = new List<MatchLineExport>();
        public List<DTOMatchPatternField> Fields { get; set; } = new List<DTOMatchPatternField>();
        public List<MatchIndirectFieldExport> IndirectFields { get; set; } = new List<MatchIndirectFieldExport>();

        public static MatchPatternExport FromViewModel(MatchPatternViewModel pattern)
        {
            return new MatchPatternExport
            {
                Pattern = pattern.DTO,
                Lines = pattern.LineList.Where(l => !l.IsDeleted).Select(MatchLineExport.FromViewModel).ToList(),
                Fields = pattern.FieldList.Where(f => !f.IsDeleted).Select(f => f.DTO).ToList(),
                IndirectFields = pattern.IndirectFieldList.Where(f => !f.IsDeleted).Select(MatchIndirectFieldExport.FromViewModel).ToList(),
            };
        }
    }

    public class MatchLineExport
    {
        public DTOMatchPatternLine Line { get; set; }
        public List<DTOMatchPatternLineCriteria> Criteria { get; set; } = new List<DTOMatchPatternLineCriteria>();

        public static MatchLineExport FromViewModel(MatchLineViewModel line)
        {
            return new MatchLineExport
            {
                Line = line.DTO,
                Criteria = line.CriteriaList.Where(c => !c.IsDeleted).Select(c => c.DTO).ToList(),
            };
        }
    }

    public class MatchIndirectFieldExport
    {
        public DTOMatchPatternIndirectField Field { get; set; }
        public List<DTOMatchPatternIndirectCriteria> Criteria { get; set; } = new List<DTOMatchPatternIndirectCriteria>();

        public static MatchIndirectFieldExport FromViewModel(MatchIndirectFieldViewModel field)
        {
            return new MatchIndirectFieldExport
            {
                Field = field.DTO,
                Criteria = field.CriteriaList.Where(c => !c.IsDeleted).Select(c => c.DTO).ToList(),
            };
        }
    }

    /// <summary>
    /// A collection source record (CollectSource): its GUID and name.
    /// </summary>
    public class CollectViewModel : SimpleBasePropertyManager
    {
        public CollectViewModel(DTOCollectSource dto)
        {
            DTO = dto;
        }

        public DTOCollectSource DTO { get; }

        public Guid RecordGUID => DTO.GUID;

        public string Name => DTO.CollectionSourceName;
    }

    /// <summary>
    /// The collection source raw data was loaded from, with the raw lines loaded.
    /// </summary>
    public class CollectSourceViewModel : SimpleBasePropertyManager
    {
        public CollectSourceViewModel(CollectViewModel collect)
        {
            Collect = collect;
        }

        public CollectViewModel Collect { get; }

        public MatchDataSetViewModel RawData { get; } = new MatchDataSetViewModel();
    }
}
