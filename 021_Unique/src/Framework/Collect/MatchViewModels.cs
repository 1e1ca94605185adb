using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using Unique.Bindable;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.MatchSource;
using DTOMatchSource = Unique.DTO.Table.MatchSource.DTOBasic;
using DTOMatchPattern = Unique.DTO.Table.MatchPattern.DTOBasic;
using DTOMatchPatternLine = Unique.DTO.Table.MatchPatternLine.DTOBasic;
using DTOMatchPatternLineCriteria = Unique.DTO.Table.MatchPatternLineCriteria.DTOBasic;
using DTOMatchPatternField = Unique.DTO.Table.MatchPatternField.DTOBasic;
using DTOMatchDisjointedRecord = Unique.DTO.Table.MatchDisjointedRecord.DTOBasic;
using DTOMatchPatternIndirectField = Unique.DTO.Table.MatchPatternIndirectField.DTOBasic;
using DTOMatchPatternIndirectCriteria = Unique.DTO.Table.MatchPatternIndirectCriteria.DTOBasic;
using DTOCollectMatchAssoc = Unique.DTO.Table.CollectMatchAssoc.DTOBasic;

namespace Unique.Framework.Collect
{
    /// <summary>
    /// Base of the rows of the match editor's lists: a row marked deleted stays listed (a second
    /// delete restores it) and the engine skips it.
    /// </summary>
    public abstract class MatchItemViewModelBase : SimpleBasePropertyManager
    {
        private bool m_isDeleted;
        [Browsable(false)]
        public bool IsDeleted
        {
            get { return m_isDeleted; }
            set { SetPropertyField(ref m_isDeleted, value); }
        }
    }

    /// <summary>
    /// A match source being edited: its patterns (with their lines, criteria and fields), the
    /// disjointed record links and the collect sources it reads from.
    /// </summary>
    public class MatchSourceViewModel : SimpleBasePropertyManager
    {
        private string m_patternSort;

        public DTOMatchSource DTO { get; set; } = new DTOMatchSource { GUID = Guid.NewGuid() };

        public Guid RecordGUID
        {
            get { return DTO.GUID; }
            set { DTO.GUID = value; }
        }

        public string MatchSourceName
        {
            get { return DTO.MatchSourceName; }
            set { if (DTO.MatchSourceName != value) { DTO.MatchSourceName = value; OnDataFieldChanged(nameof(MatchSourceName), SchemaDef.FdMatchSourceName); } }
        }

        public bool Disabled
        {
            get { return DTO.MatchSourceDisabled; }
            set { if (DTO.MatchSourceDisabled != value) { DTO.MatchSourceDisabled = value; OnDataFieldChanged(nameof(Disabled), SchemaDef.FdMatchSourceDisabled); } }
        }

        public EnumDropdownBase SourceDataFormat
        {
            get { return SourceDataFormatDropdown.Convert(DTO.MatchSourceDataFormat); }
            set { byte v = value?.Value ?? 0; if (DTO.MatchSourceDataFormat != v) { DTO.MatchSourceDataFormat = v; OnDataFieldChanged(nameof(SourceDataFormat), SchemaDef.FdMatchSourceDataFormat); } }
        }

        public string Delimiter
        {
            get { return DTO.MatchDelimiter; }
            set { if (DTO.MatchDelimiter != value) { DTO.MatchDelimiter = value; OnDataFieldChanged(nameof(Delimiter), SchemaDef.FdMatchDelimiter); } }
        }

        public EnumDropdownBase DelimiterTranslationType
        {
            get { return TranslationTypeDropdown.Convert(DTO.DelimiterTranslationType); }
            set { byte v = value?.Value ?? 0; if (DTO.DelimiterTranslationType != v) { DTO.DelimiterTranslationType = v; OnDataFieldChanged(nameof(DelimiterTranslationType), SchemaDef.FdDelimiterTranslationType); } }
        }

        public EnumDropdownBase ExistingRecordAction
        {
            get { return ExistingRecordActionDropdown.Convert(DTO.ExistingRecordAction); }
            set { byte v = value?.Value ?? 0; if (DTO.ExistingRecordAction != v) { DTO.ExistingRecordAction = v; OnDataFieldChanged(nameof(ExistingRecordAction), SchemaDef.FdExistingRecordAction); } }
        }

        public string MatchSourceDescription
        {
            get { return DTO.MatchSourceDescription; }
            set { if (DTO.MatchSourceDescription != value) { DTO.MatchSourceDescription = value; OnDataFieldChanged(nameof(MatchSourceDescription), SchemaDef.FdMatchSourceDescription); } }
        }

        private MatchTableSelection m_destinationTable;
        /// <summary>
        /// The table the matched rows are written to (the schema's entry for DTO.DestinationTable).
        /// </summary>
        public MatchTableSelection DestinationTable
        {
            get
            {
                if (string.IsNullOrEmpty(DTO.DestinationTable))
                    return null;
                if (m_destinationTable == null || m_destinationTable.TableName != DTO.DestinationTable)
                    m_destinationTable = MatchTableSelection.Translate(DTO.DestinationTable);
                return m_destinationTable;
            }
            set { UpdateDestinationTable(value?.TableName); }
        }

        /// <summary>
        /// Sets the destination table by its name (empty for none).
        /// </summary>
        public void UpdateDestinationTable(string tableName)
        {
            if (string.IsNullOrEmpty(tableName))
                tableName = null;
            if (DTO.DestinationTable == tableName)
                return;
            DTO.DestinationTable = tableName;
            m_destinationTable = null;
            OnDataFieldChanged(nameof(DestinationTable), SchemaDef.FdDestinationTable);
        }

        /// <summary>
        /// Raised when a field of the match source record changes; PropertyName is the field's column
        /// name (e.g. Match_Source_Name).
        /// </summary>
        public event PropertyChangedEventHandler DataFieldChanged;

        private void OnDataFieldChanged(string propertyName, string columnName)
        {
            OnPropertyChanged(propertyName);
            DataFieldChanged?.Invoke(this, new PropertyChangedEventArgs(columnName));
        }

        /// <summary>
        /// True while the record is not yet saved (a new match source).
        /// </summary>
        /// <summary>
        /// True for a source whose records go back into the raw records (its destination table is
        /// CollectRawRecord): it prepares the raw data that another source matches, which runs it.
        /// </summary>
        public bool IsForPreProcessing => string.Equals(DTO.DestinationTable, Unique.DTO.Table.CollectRawRecord.SchemaDef.TableOrViewName, StringComparison.OrdinalIgnoreCase);

        /// <summary>
        /// The stored match source with its patterns (their lines with criteria, fields and
        /// advanced fields with criteria), disjointed links and collect sources, each list in its
        /// sort order; the loaded values are taken as the saved ones.
        /// </summary>
        public static MatchSourceViewModel Load(Guid matchSourceGuid)
        {
            var source = new MatchSourceViewModel { DTO = CommonQuery<DTOMatchSource>.Single(matchSourceGuid) };
            foreach (var dtoPattern in CommonQuery<DTOMatchPattern>.List(matchSourceGuid, "MatchSourceGUID").OrderBy(p => p.MatchPatternOrder))
            {
                var pattern = new MatchPatternViewModel(source, dtoPattern);
                foreach (var dtoLine in CommonQuery<DTOMatchPatternLine>.List(dtoPattern.GUID, "MatchPatternGUID").OrderBy(l => l.LineSortOrder))
                {
                    var line = new MatchLineViewModel(pattern, dtoLine);
                    foreach (var dtoCriteria in CommonQuery<DTOMatchPatternLineCriteria>.List(dtoLine.GUID, "MatchPatternLineGUID").OrderBy(c => c.MatchSortOrder))
                        line.CriteriaList.Add(new MatchCriteriaViewModel(line, dtoCriteria));
                    pattern.LineList.Add(line);
                    foreach (var dtoField in CommonQuery<DTOMatchPatternField>.List(dtoLine.GUID, "MatchPatternLineGUID"))
                        pattern.FieldList.Add(new MatchFieldViewModel(pattern, dtoField));
                }
                var fields = pattern.FieldList.OrderBy(f => f.FieldSortOrder).ToList();
                pattern.FieldList.Clear();
                fields.ForEach(pattern.FieldList.Add);
                foreach (var dtoIndirect in CommonQuery<DTOMatchPatternIndirectField>.List(dtoPattern.GUID, "MatchPatternGUID").OrderBy(f => f.FieldSortOrder))
                {
                    var indirect = new MatchIndirectFieldViewModel(pattern, dtoIndirect);
                    foreach (var dtoCriteria in CommonQuery<DTOMatchPatternIndirectCriteria>.List(dtoIndirect.GUID, "MatchPatternIndirectFieldGUID").OrderBy(c => c.CriteriaSortOrder))
                        indirect.CriteriaList.Add(new MatchIndirectCriteriaViewModel(indirect, dtoCriteria));
                    pattern.IndirectFieldList.Add(indirect);
                }
                source.PatternList.Add(pattern);
            }
            foreach (var dtoDisjointed in CommonQuery<DTOMatchDisjointedRecord>.List(matchSourceGuid, "MatchSourceGUID").OrderBy(d => d.MatchSortOrder))
                source.DisjointedList.Add(new MatchDisjointedViewModel(source, dtoDisjointed));
            foreach (var dtoAssoc in CommonQuery<DTOCollectMatchAssoc>.List(matchSourceGuid, "MatchSourceGUID"))
                source.CollectAssocList.Add(new CollectSourceAssocViewModel(source, dtoAssoc));
            source.AcceptChanges();
            return source;
        }

        /// <summary>
        /// A new match source (MatchSource.INSERT): a new GUID, no name yet, enabled, fixed position
        /// data, text delimiter translation and the default existing record action; no patterns.
        /// </summary>
        public static MatchSourceViewModel Create()
        {
            var source = new MatchSourceViewModel { DTO = new DTOMatchSource { GUID = Guid.NewGuid() } };
            source.AcceptChanges();
            source.IsNew = true;
            return source;
        }

        /// <summary>
        /// Saves the match source with its patterns, lines, criteria, fields, advanced fields,
        /// disjointed links and collect sources in one transaction: the record is inserted (new) or
        /// updated (its change logged against the stored record), the children stored before are
        /// removed and the ones listed (not deleted) are written again under their GUIDs. The saved
        /// values are then taken as the current ones.
        /// </summary>
        public void Save(Unique.Framework.Security.Model.UserPrivileges user)
        {
            Validate();
            MatchSourceViewModel stored = IsNew ? null : Load(RecordGUID);

            IDAOManager manager = DAOFactory.CreateGeneralDAOManager(null);
            using (IConnectionManager cnx = manager.CreateConnectionManager(ConnectionInitializationBehavior.BeginTransaction))
            {
                var sourceWrapper = new Unique.DTO.Model.DTOStateWrapper<DTOMatchSource>(DTO, IsNew, false, true);
                if (stored != null)
                    sourceWrapper.OriginalDTO = stored.DTO;
                sourceWrapper.SaveWithHistory(user, cnx, false, IsNew);

                if (stored != null)
                    SaveChildren(stored, true, cnx);
                SaveChildren(this, false, cnx);

                cnx.CommitTransaction();
            }
            AcceptChanges();
        }

        /// <summary>
        /// Deletes (deepest first) or inserts (parents first) the children of a source that are not
        /// marked deleted.
        /// </summary>
        private static void SaveChildren(MatchSourceViewModel source, bool delete, IConnectionManager cnx)
        {
            var patterns = source.PatternList.Where(p => !p.IsDeleted).ToList();
            var lines = patterns.SelectMany(p => p.LineList.Where(l => !l.IsDeleted)).ToList();
            var indirect = patterns.SelectMany(p => p.IndirectFieldList.Where(f => !f.IsDeleted)).ToList();
            var disjointed = source.DisjointedList.Where(d => !d.IsDeleted).Select(d => d.DTO).ToList();
            var assocs = source.CollectAssocList.Select(c => c.DTO).ToList();
            var lineCriteria = lines.SelectMany(l => l.CriteriaList.Where(c => !c.IsDeleted).Select(c => c.DTO)).ToList();
            var fields = patterns.SelectMany(p => p.FieldList.Where(f => !f.IsDeleted).Select(f => f.DTO)).ToList();
            var indirectCriteria = indirect.SelectMany(f => f.CriteriaList.Where(c => !c.IsDeleted).Select(c => c.DTO)).ToList();
            if (delete)
            {
                SaveEach(assocs, true, cnx);
                SaveEach(disjointed, true, cnx);
                SaveEach(indirectCriteria, true, cnx);
                SaveEach(indirect.Select(f => f.DTO), true, cnx);
                SaveEach(fields, true, cnx);
                SaveEach(lineCriteria, true, cnx);
                SaveEach(lines.Select(l => l.DTO), true, cnx);
                SaveEach(patterns.Select(p => p.DTO), true, cnx);
            }
            else
            {
                SaveEach(patterns.Select(p => p.DTO), false, cnx);
                SaveEach(lines.Select(l => l.DTO), false, cnx);
                SaveEach(lineCriteria, false, cnx);
                SaveEach(fields, false, cnx);
                SaveEach(indirect.Select(f => f.DTO), false, cnx);
                SaveEach(indirectCriteria, false, cnx);
                SaveEach(disjointed, false, cnx);
                SaveEach(assocs, false, cnx);
            }
        }

        private static void SaveEach<T>(IEnumerable<T> dtos, bool delete, IConnectionManager cnx) where T : class, Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField, new()
        {
            foreach (T dto in dtos)
                new Unique.DTO.Model.DTOStateWrapper<T>(dto, !delete, delete).SaveDTO(cnx);
        }

        /// <summary>
        /// MatchSource.INSERT.ImportJSON: saves the match source of the file's JSON (under
        /// MatchJSONHelper.JsonDataKey) as a new one, every record under a new GUID (the links
        /// between them kept), and puts its GUID under "GUID" for the screen to open it.
        /// </summary>
        public static MatchSourceViewModel Import(Unique.Utilities.ModelState modelState, Unique.Framework.Security.Model.UserPrivileges user)
        {
            MatchSourceExport export = MatchJSONHelper.Parse(Unique.Utilities.StringManip.ObjectToString(modelState.HashTable[MatchJSONHelper.JsonDataKey]));
            if (export?.Source == null)
                throw new ApplicationException("The import holds no match source.");

            var guids = new Dictionary<Guid, Guid>();
            Func<Guid, Guid> map = old =>
            {
                if (old == Guid.Empty)
                    return old;
                if (!guids.TryGetValue(old, out Guid n))
                    guids[old] = n = Guid.NewGuid();
                return n;
            };

            var dto = export.Source.Copy();
            dto.GUID = map(dto.GUID);
            var source = new MatchSourceViewModel { DTO = dto };
            foreach (var p in export.Patterns.Where(p => p?.Pattern != null))
            {
                var pDto = p.Pattern.Copy();
                pDto.GUID = map(pDto.GUID);
                pDto.MatchSourceGUID = dto.GUID;
                var pattern = new MatchPatternViewModel(source, pDto);
                foreach (var l in p.Lines.Where(l => l?.Line != null))
                {
                    var lDto = l.Line.Copy();
                    lDto.GUID = map(lDto.GUID);
                    lDto.MatchPatternGUID = pDto.GUID;
                    var line = new MatchLineViewModel(pattern, lDto);
                    foreach (var c in l.Criteria)
                    {
                        var cDto = c.Copy();
                        cDto.GUID = Guid.NewGuid();
                        cDto.MatchPatternLineGUID = lDto.GUID;
                        line.CriteriaList.Add(new MatchCriteriaViewModel(line, cDto));
                    }
                    pattern.LineList.Add(line);
                }
                foreach (var f in p.Fields)
                {
                    var fDto = f.Copy();
                    fDto.GUID = Guid.NewGuid();
                    fDto.MatchPatternLineGUID = map(fDto.MatchPatternLineGUID);
                    pattern.FieldList.Add(new MatchFieldViewModel(pattern, fDto));
                }
                foreach (var i in p.IndirectFields.Where(i => i?.Field != null))
                {
                    var iDto = i.Field.Copy();
                    iDto.GUID = map(iDto.GUID);
                    iDto.MatchPatternGUID = pDto.GUID;
                    var indirect = new MatchIndirectFieldViewModel(pattern, iDto);
                    foreach (var c in i.Criteria)
                    {
                        var cDto = c.Copy();
                        cDto.GUID = Guid.NewGuid();
                        cDto.MatchPatternIndirectFieldGUID = iDto.GUID;
                        indirect.CriteriaList.Add(new MatchIndirectCriteriaViewModel(indirect, cDto));
                    }
                    pattern.IndirectFieldList.Add(indirect);
                }
                source.PatternList.Add(pattern);
            }
            foreach (var d in export.DisjointedRecords)
            {
                var dDto = d.Copy();
                dDto.GUID = Guid.NewGuid();
                dDto.MatchSourceGUID = dto.GUID;
                dDto.ParentMatchPatternGUID = map(dDto.ParentMatchPatternGUID);
                dDto.ChildMatchPatternGUID = map(dDto.ChildMatchPatternGUID);
                source.DisjointedList.Add(new MatchDisjointedViewModel(source, dDto));
            }
            foreach (var a in export.CollectSources)
            {
                var aDto = a.Copy();
                aDto.GUID = Guid.NewGuid();
                aDto.MatchSourceGUID = dto.GUID;
                source.CollectAssocList.Add(new CollectSourceAssocViewModel(source, aDto));
            }

            source.IsNew = true;
            source.Save(user);
            modelState.HashTable["GUID"] = source.RecordGUID;
            return source;
        }

        public bool IsNew { get; set; }

        private DTOMatchSource m_savedDTO;
        private string m_savedJSON;

        /// <summary>
        /// True when the record or any of its patterns, lines, criteria, fields, disjointed links or
        /// collect sources differ from the last AcceptChanges (every record counts as changed before
        /// the first one).
        /// </summary>
        public bool HasChanges
        {
            get
            {
                if (m_savedDTO == null || IsNew)
                    return true;
                return !Compare.IsMatch(m_savedDTO, DTO) || SerializeJSON() != m_savedJSON;
            }
        }

        /// <summary>
        /// Takes the current values as the saved ones.
        /// </summary>
        public void AcceptChanges()
        {
            IsNew = false;
            m_savedDTO = DTO.Copy();
            m_savedJSON = SerializeJSON();
        }

        /// <summary>
        /// The model that saves this match source: MatchSource.INSERT for a new one, else
        /// MatchSource.UPDATE, with the view model under CustomDTOValue and its GUID under GUID.
        /// </summary>
        public Unique.Utilities.ModelState CreateSaveModel()
        {
            var modelState = new Unique.Utilities.ModelState(IsNew ? Unique.CAIRS.Common.Actions.MatchSource.Insert : Unique.CAIRS.Common.Actions.MatchSource.Update);
            modelState.HashTable["GUID"] = RecordGUID;
            modelState.HashTable["CustomDTOValue"] = this;
            return modelState;
        }

        /// <summary>
        /// Throws when the match source cannot be saved or exported: it needs a name, and each of its
        /// patterns (not deleted) needs a name.
        /// </summary>
        public void Validate()
        {
            if (string.IsNullOrWhiteSpace(MatchSourceName))
                throw new ApplicationException("The match source needs a name.");
            foreach (var pattern in PatternList.Where(p => !p.IsDeleted))
            {
                if (string.IsNullOrWhiteSpace(pattern.PatternName))
                    throw new ApplicationException("Every pattern needs a name.");
            }
        }

        /// <summary>
        /// The match source with its patterns (lines, criteria, fields, indirect fields), disjointed
        /// links and collect sources as JSON (deleted items left out); MatchJSONHelper reads it back.
        /// </summary>
        public string SerializeJSON()
        {
            return Newtonsoft.Json.JsonConvert.SerializeObject(MatchSourceExport.FromViewModel(this), Newtonsoft.Json.Formatting.Indented);
        }

        public ObservableCollection<MatchPatternViewModel> PatternList { get; } = new ObservableCollection<MatchPatternViewModel>();
        public ObservableCollection<MatchDisjointedViewModel> DisjointedList { get; } = new ObservableCollection<MatchDisjointedViewModel>();
        public ObservableCollection<CollectSourceAssocViewModel> CollectAssocList { get; } = new ObservableCollection<CollectSourceAssocViewModel>();

        private MatchPatternViewModel m_selectedPattern;
        public MatchPatternViewModel SelectedPattern
        {
            get { return m_selectedPattern; }
            set { SetPropertyField(ref m_selectedPattern, value); }
        }

        /// <summary>
        /// The raw line whose selected text the transfer buttons copy into a criteria or a field.
        /// </summary>
        public MatchDataItemViewModel RawSelection { get; set; }

        private MatchPatternViewModel RequirePattern()
        {
            if (SelectedPattern == null)
                throw new ApplicationException("Select a pattern first.");
            return SelectedPattern;
        }

        public void AddPattern()
        {
            var pattern = new MatchPatternViewModel(this, new DTOMatchPattern { GUID = Guid.NewGuid(), MatchSourceGUID = RecordGUID, PatternName = "Pattern " + (PatternList.Count + 1) });
            PatternList.Add(pattern);
            RenumberPatternSort();
            SelectedPattern = pattern;
        }

        /// <summary>
        /// Adds a copy of the pattern with its lines, criteria and fields under new GUIDs, right after it.
        /// </summary>
        public void CopyPattern(MatchPatternViewModel source)
        {
            if (source == null)
                return;
            var copy = source.Copy();
            PatternList.Insert(PatternList.IndexOf(source) + 1, copy);
            RenumberPatternSort();
            SelectedPattern = copy;
        }

        public void RenumberPatternSort()
        {
            for (int i = 0; i < PatternList.Count; i++)
                PatternList[i].MatchPatternOrder = i + 1;
        }

        public void SortPatternList(object header)
        {
            if (MatchText.SortByHeader(PatternList, header, ref m_patternSort))
                RenumberPatternSort();
        }

        public void AddLine()
        {
            RequirePattern().AddLine();
        }

        public void AddField()
        {
            RequirePattern().AddField();
        }

        /// <summary>
        /// Adds a field for every field of the destination table that the pattern has not got yet.
        /// </summary>
        public void AddAllFields()
        {
            var pattern = RequirePattern();
            string table = pattern.DestinationTableName;
            if (string.IsNullOrEmpty(table))
                throw new ApplicationException("Set the destination table first.");
            var selection = MatchTableSelection.Translate(table);
            if (selection == null)
                throw new ApplicationException($"The table {table} does not allow raw data collection.");
            foreach (var field in selection.FieldPickList)
            {
                if (pattern.FieldList.Any(f => f.FieldName == field.FieldName))
                    continue;
                pattern.AddField().FieldName = field.FieldName;
            }
        }

        public void AddCriteria()
        {
            var line = RequirePattern().SelectedLine;
            if (line == null)
                throw new ApplicationException("Select a line first.");
            line.AddCriteria();
        }

        public void AddAdvancedField()
        {
            RequirePattern().AddAdvancedField();
        }

        public void CopyAdvancedField(MatchIndirectFieldViewModel source)
        {
            if (source == null)
                return;
            var list = source.Parent.IndirectFieldList;
            list.Insert(list.IndexOf(source) + 1, source.Copy());
            source.Parent.RenumberAdvancedFieldSort();
        }

        public void AddDisjointed()
        {
            DisjointedList.Add(new MatchDisjointedViewModel(this, new DTOMatchDisjointedRecord { GUID = Guid.NewGuid(), MatchSourceGUID = RecordGUID }));
            RenumberDisjointedSort();
        }

        public void CopyDisjointed(MatchDisjointedViewModel source)
        {
            if (source == null)
                return;
            var dto = source.DTO.Copy();
            dto.GUID = Guid.NewGuid();
            DisjointedList.Insert(DisjointedList.IndexOf(source) + 1, new MatchDisjointedViewModel(this, dto));
            RenumberDisjointedSort();
        }

        public void RenumberDisjointedSort()
        {
            for (int i = 0; i < DisjointedList.Count; i++)
                DisjointedList[i].MatchSortOrder = i + 1;
        }

        public void AddCollectAssoc()
        {
            CollectAssocList.Add(new CollectSourceAssocViewModel(this, new DTOCollectMatchAssoc { GUID = Guid.NewGuid(), MatchSourceGUID = RecordGUID }));
        }

        /// <summary>
        /// Copies the selected raw text into the criteria: its 1-based position and the text, written
        /// as codes when the criteria compares character codes. Nothing happens with no selection.
        /// </summary>
        public void TransferRawDataProperties(MatchCriteriaViewModel criteria)
        {
            var raw = RawSelection;
            if (criteria == null || string.IsNullOrEmpty(raw?.SelectedText))
                return;
            criteria.MatchPosition = raw.SelectionStart + 1;
            switch ((TranslationType)criteria.ValueTranslationType)
            {
                case TranslationType.ASCII_Decimal_Code: criteria.MatchValue = raw.SelectedTextCharCode; break;
                case TranslationType.ASCII_Hex_Code: criteria.MatchValue = raw.SelectedTextHex; break;
                default: criteria.MatchValue = raw.SelectedText; break;
            }
        }

        /// <summary>
        /// Copies the selected raw text's 1-based position and length into the field.
        /// </summary>
        public void TransferRawDataProperties(MatchFieldViewModel field)
        {
            var raw = RawSelection;
            if (field == null || string.IsNullOrEmpty(raw?.SelectedText))
                return;
            field.FieldStartPosition = raw.SelectionStart + 1;
            field.DataLength = raw.SelectionLength;
        }
    }

    /// <summary>
    /// One pattern: the lines a record is made of (each with its criteria) and the fields cut from them.
    /// </summary>
    public class MatchPatternViewModel : MatchItemViewModelBase
    {
        private string m_lineSort;
        private string m_fieldSort;

        public MatchPatternViewModel(MatchSourceViewModel parent, DTOMatchPattern dto)
        {
            Parent = parent;
            DTO = dto;
        }

        [Browsable(false)] public MatchSourceViewModel Parent { get; }
        [Browsable(false)] public DTOMatchPattern DTO { get; }

        public string PatternName { get { return DTO.PatternName; } set { DTO.PatternName = value; OnPropertyChanged(nameof(PatternName)); } }
        public int MatchPatternOrder { get { return DTO.MatchPatternOrder; } set { DTO.MatchPatternOrder = value; OnPropertyChanged(nameof(MatchPatternOrder)); } }
        public short? LinesPerRecord { get { return DTO.LinesPerRecord; } set { DTO.LinesPerRecord = value; OnPropertyChanged(nameof(LinesPerRecord)); } }
        public string DestinationTable { get { return DTO.DestinationTable; } set { DTO.DestinationTable = value; OnPropertyChanged(nameof(DestinationTable)); } }

        /// <summary>
        /// The pattern's own destination table, else the source's.
        /// </summary>
        [Browsable(false)]
        public string DestinationTableName => string.IsNullOrEmpty(DTO.DestinationTable) ? Parent?.DTO.DestinationTable : DTO.DestinationTable;

        /// <summary>
        /// False for a disjointed partial record: it completes the record of its parent pattern
        /// instead of being saved itself.
        /// </summary>
        [Browsable(false)]
        public bool ShouldSaveCollectedData => DTO.ProcessedRecordType != (byte)ProcessedRecordType.Disjointed_Partial_Record;

        /// <summary>What a saved record that already exists gets: the pattern's action, else the source's.</summary>
        [Browsable(false)]
        public ExistingRecordAction RecordActionEnum => (ExistingRecordAction)(DTO.ExistingRecordAction != 0 ? DTO.ExistingRecordAction : Parent?.DTO.ExistingRecordAction ?? 0);

        private Unique.Meta.DBSchema.RootDefinition m_metaSchema;

        /// <summary>The stored schema of the destination table (null when none is stored), read once.</summary>
        [Browsable(false)]
        public Unique.Meta.DBSchema.RootDefinition MetaSchema => m_metaSchema ?? (m_metaSchema = Unique.Meta.Util.MetaDB.LoadDBSchema(DestinationTableName));

        /// <summary>The last stored record of this pattern's table that a matched record was merged into.</summary>
        [Browsable(false)]
        public DataRow DisjointedParentRow { get; private set; }

        /// <summary>Keeps the stored record that a matched record was merged into as the disjointed parent.</summary>
        public void TrackDisjointedParentRow(DataRow row)
        {
            DisjointedParentRow = row;
        }

        [Browsable(false)] public ObservableCollection<MatchLineViewModel> LineList { get; } = new ObservableCollection<MatchLineViewModel>();
        [Browsable(false)] public ObservableCollection<MatchFieldViewModel> FieldList { get; } = new ObservableCollection<MatchFieldViewModel>();
        [Browsable(false)] public ObservableCollection<MatchIndirectFieldViewModel> IndirectFieldList { get; } = new ObservableCollection<MatchIndirectFieldViewModel>();

        private MatchLineViewModel m_selectedLine;
        [Browsable(false)]
        public MatchLineViewModel SelectedLine
        {
            get { return m_selectedLine; }
            set { SetPropertyField(ref m_selectedLine, value); }
        }

        private DataTable m_matchDataTable;
        /// <summary>
        /// The rows this pattern has parsed so far, one column per field (and the GUID key).
        /// </summary>
        [Browsable(false)]
        public DataTable MatchDataTable
        {
            get { return m_matchDataTable; }
            set { SetPropertyField(ref m_matchDataTable, value); }
        }

        public bool HasMatchData()
        {
            return MatchDataTable != null && MatchDataTable.Rows.Count > 0;
        }

        public MatchLineViewModel AddLine()
        {
            var line = new MatchLineViewModel(this, new DTOMatchPatternLine { GUID = Guid.NewGuid(), MatchPatternGUID = DTO.GUID, LineIdentifierName = "Line " + (LineList.Count + 1) });
            LineList.Add(line);
            RenumberLineSort();
            SelectedLine = line;
            return line;
        }

        /// <summary>
        /// A new field reads from the selected line (else the first line).
        /// </summary>
        public MatchFieldViewModel AddField()
        {
            var line = SelectedLine ?? LineList.FirstOrDefault();
            var field = new MatchFieldViewModel(this, new DTOMatchPatternField { GUID = Guid.NewGuid(), MatchPatternLineGUID = line?.DTO.GUID ?? Guid.Empty, TableName = DestinationTableName });
            FieldList.Add(field);
            RenumberFieldSort();
            return field;
        }

        public MatchIndirectFieldViewModel AddAdvancedField()
        {
            var field = new MatchIndirectFieldViewModel(this, new DTOMatchPatternIndirectField { GUID = Guid.NewGuid(), MatchPatternGUID = DTO.GUID, TableName = DestinationTableName });
            IndirectFieldList.Add(field);
            RenumberAdvancedFieldSort();
            return field;
        }

        public void RenumberLineSort()
        {
            for (int i = 0; i < LineList.Count; i++)
                LineList[i].DTO.LineSortOrder = i + 1;
        }

        public void RenumberFieldSort()
        {
            for (int i = 0; i < FieldList.Count; i++)
                FieldList[i].FieldSortOrder = i + 1;
        }

        public void RenumberAdvancedFieldSort()
        {
            for (int i = 0; i < IndirectFieldList.Count; i++)
                IndirectFieldList[i].DTO.FieldSortOrder = i + 1;
        }

        public void SortLineList(object header)
        {
            if (MatchText.SortByHeader(LineList, header, ref m_lineSort))
                RenumberLineSort();
        }

        public void SortFieldList(object header)
        {
            if (MatchText.SortByHeader(FieldList, header, ref m_fieldSort))
                RenumberFieldSort();
        }

        /// <summary>
        /// The copy takes new GUIDs; its fields keep pointing at the copied lines.
        /// </summary>
        internal MatchPatternViewModel Copy()
        {
            var dto = DTO.Copy();
            dto.GUID = Guid.NewGuid();
            dto.PatternName = DTO.PatternName + " (copy)";
            var copy = new MatchPatternViewModel(Parent, dto);
            var lineMap = new Dictionary<Guid, Guid>();
            foreach (var line in LineList)
            {
                var lineCopy = line.Copy(copy);
                lineMap[line.DTO.GUID] = lineCopy.DTO.GUID;
                copy.LineList.Add(lineCopy);
            }
            foreach (var field in FieldList)
            {
                var fieldDto = field.DTO.Copy();
                fieldDto.GUID = Guid.NewGuid();
                if (lineMap.TryGetValue(fieldDto.MatchPatternLineGUID, out var lineGuid))
                    fieldDto.MatchPatternLineGUID = lineGuid;
                copy.FieldList.Add(new MatchFieldViewModel(copy, fieldDto) { IsDeleted = field.IsDeleted });
            }
            foreach (var field in IndirectFieldList)
                copy.IndirectFieldList.Add(field.Copy(copy));
            return copy;
        }

        private List<MatchLineViewModel> ActiveLines => LineList.Where(l => !l.IsDeleted).ToList();

        /// <summary>
        /// The number of raw lines a record of this pattern takes: Lines_Per_Record when set, else the
        /// highest line number its lines check (a line without a number is checked at its list place).
        /// </summary>
        public int RecordLineCount
        {
            get
            {
                if (LinesPerRecord.HasValue && LinesPerRecord.Value > 0)
                    return LinesPerRecord.Value;
                var lines = ActiveLines;
                int count = 1;
                for (int i = 0; i < lines.Count; i++)
                    count = Math.Max(count, lines[i].RecordLineIndex(i) + 1);
                return count;
            }
        }

        /// <summary>
        /// Checks the raw lines that start a record against every line of the pattern (each against
        /// the raw line of its number). NeedMoreData when fewer lines are given than a record takes.
        /// </summary>
        public MatchResult Match(IList<string> rawLines, out int linesUsed)
        {
            linesUsed = 0;
            int needed = RecordLineCount;
            if (rawLines.Count < needed)
                return MatchResult.NeedMoreData;
            var lines = ActiveLines;
            for (int i = 0; i < lines.Count; i++)
            {
                if (!lines[i].IsMatch(rawLines[lines[i].RecordLineIndex(i)]))
                    return MatchResult.NoMatch;
            }
            linesUsed = needed;
            return MatchResult.Match;
        }

        /// <summary>
        /// Parses the record's raw lines into a new row of MatchDataTable: each field takes the text
        /// at its 1-based start position and length on its line, trimmed; an empty value takes the
        /// field's default. Two fields filling the same column are joined by the later field's
        /// Field_Combine_Option text.
        /// </summary>
        public DataRow AddMatchRow(IList<string> rawLines)
        {
            var fields = FieldList.Where(f => !f.IsDeleted && !string.IsNullOrEmpty(f.FieldName)).ToList();
            if (MatchDataTable == null)
            {
                var table = new DataTable(DestinationTableName ?? string.Empty);
                table.Columns.Add("GUID", typeof(Guid));
                MatchDataTable = table;
            }
            foreach (var field in fields)
            {
                if (!MatchDataTable.Columns.Contains(field.FieldName))
                    MatchDataTable.Columns.Add(field.FieldName, typeof(string));
            }
            var lines = ActiveLines;
            DataRow row = MatchDataTable.NewRow();
            row["GUID"] = Guid.NewGuid();
            foreach (var field in fields)
            {
                int idx = lines.FindIndex(l => l.DTO.GUID == field.DTO.MatchPatternLineGUID);
                string line = rawLines[idx < 0 ? 0 : lines[idx].RecordLineIndex(idx)];
                string value = field.FieldStartPosition.HasValue ? MatchText.Cut(line, field.FieldStartPosition.Value, field.DataLength)?.Trim() : null;
                if (string.IsNullOrEmpty(value))
                    value = field.FieldDefaultValue;
                string existing = row[field.FieldName] as string;
                if (!string.IsNullOrEmpty(existing) && !string.IsNullOrEmpty(value))
                    value = existing + field.FieldCombineOption + value;
                else if (string.IsNullOrEmpty(value))
                    value = existing;
                row[field.FieldName] = (object)value ?? DBNull.Value;
            }
            MatchDataTable.Rows.Add(row);
            return row;
        }
    }

    /// <summary>
    /// One line of a pattern's record; it matches a raw line when all its criteria do.
    /// </summary>
    public class MatchLineViewModel : MatchItemViewModelBase
    {
        private string m_criteriaSort;

        public MatchLineViewModel(MatchPatternViewModel parent, DTOMatchPatternLine dto)
        {
            Parent = parent;
            DTO = dto;
        }

        [Browsable(false)] public MatchPatternViewModel Parent { get; }
        [Browsable(false)] public DTOMatchPatternLine DTO { get; }

        public string LineIdentifierName { get { return DTO.LineIdentifierName; } set { DTO.LineIdentifierName = value; OnPropertyChanged(nameof(LineIdentifierName)); } }
        public short? LineNumber { get { return DTO.LineNumber; } set { DTO.LineNumber = value; OnPropertyChanged(nameof(LineNumber)); } }

        [Browsable(false)] public ObservableCollection<MatchCriteriaViewModel> CriteriaList { get; } = new ObservableCollection<MatchCriteriaViewModel>();

        /// <summary>
        /// 0-based index of the raw line this line checks: its Line_Number when set, else its place
        /// among the pattern's lines.
        /// </summary>
        internal int RecordLineIndex(int place)
        {
            return LineNumber.HasValue && LineNumber.Value > 0 ? LineNumber.Value - 1 : place;
        }

        public MatchCriteriaViewModel AddCriteria()
        {
            var criteria = new MatchCriteriaViewModel(this, new DTOMatchPatternLineCriteria { GUID = Guid.NewGuid(), MatchPatternLineGUID = DTO.GUID, MatchSearchType = MatchCriteriaViewModel.SearchEquals });
            CriteriaList.Add(criteria);
            RenumberCriteriaSort();
            return criteria;
        }

        public void RenumberCriteriaSort()
        {
            for (int i = 0; i < CriteriaList.Count; i++)
                CriteriaList[i].MatchSortOrder = i + 1;
        }

        public void SortCriteriaList(object header)
        {
            if (MatchText.SortByHeader(CriteriaList, header, ref m_criteriaSort))
                RenumberCriteriaSort();
        }

        /// <summary>
        /// True when every criteria not marked deleted matches the raw line (checked in list order).
        /// </summary>
        public bool IsMatch(string rawLine)
        {
            return CriteriaList.Where(c => !c.IsDeleted).All(c => c.IsMatch(rawLine));
        }

        internal MatchLineViewModel Copy(MatchPatternViewModel newParent)
        {
            var dto = DTO.Copy();
            dto.GUID = Guid.NewGuid();
            dto.MatchPatternGUID = newParent.DTO.GUID;
            var copy = new MatchLineViewModel(newParent, dto) { IsDeleted = IsDeleted };
            foreach (var criteria in CriteriaList)
            {
                var cDto = criteria.DTO.Copy();
                cDto.GUID = Guid.NewGuid();
                cDto.MatchPatternLineGUID = dto.GUID;
                copy.CriteriaList.Add(new MatchCriteriaViewModel(copy, cDto) { IsDeleted = criteria.IsDeleted });
            }
            return copy;
        }
    }

    /// <summary>
    /// One condition on a raw line: the search type ("Equals" or "Contains"), the value (as text or
    /// character codes) and an optional 1-based position. Without a position the whole line is
    /// searched; with one, Equals compares the text there and Contains searches from there on.
    /// </summary>
    public class MatchCriteriaViewModel : MatchItemViewModelBase, IMatchCriteria
    {
        public const string SearchEquals = "Equals";
        public const string SearchContains = "Contains";

        public MatchCriteriaViewModel(MatchLineViewModel parent, DTOMatchPatternLineCriteria dto)
        {
            Parent = parent;
            DTO = dto;
        }

        [Browsable(false)] public MatchLineViewModel Parent { get; }
        [Browsable(false)] public DTOMatchPatternLineCriteria DTO { get; }

        public int? MatchPosition { get { return DTO.MatchPosition; } set { DTO.MatchPosition = value; OnPropertyChanged(nameof(MatchPosition)); } }
        public string MatchSearchType { get { return DTO.MatchSearchType; } set { DTO.MatchSearchType = value; OnPropertyChanged(nameof(MatchSearchType)); } }
        public string MatchValue { get { return DTO.MatchValue; } set { DTO.MatchValue = value; OnPropertyChanged(nameof(MatchValue)); } }
        public byte ValueTranslationType { get { return DTO.ValueTranslationType; } set { DTO.ValueTranslationType = value; OnPropertyChanged(nameof(ValueTranslationType)); } }
        public int MatchSortOrder { get { return DTO.MatchSortOrder; } set { DTO.MatchSortOrder = value; OnPropertyChanged(nameof(MatchSortOrder)); } }

        string IMatchCriteria.SearchType => MatchSearchType;
        string IMatchCriteria.RawValue => MatchValue;

        public bool IsMatch(string rawLine)
        {
            string value = MatchText.Translate(MatchValue, (TranslationType)ValueTranslationType) ?? string.Empty;
            string line = rawLine ?? string.Empty;
            string searchType = MatchSearchType?.Trim();
            bool contains = string.Equals(searchType, SearchContains, StringComparison.OrdinalIgnoreCase);
            if (!contains && !string.Equals(searchType, SearchEquals, StringComparison.OrdinalIgnoreCase))
                throw new ApplicationException($"Unknown match search type '{MatchSearchType}'.");
            if (!MatchPosition.HasValue)
                return contains ? line.Contains(value) : line == value;
            if (contains)
                return MatchText.Cut(line, MatchPosition.Value, null)?.Contains(value) ?? false;
            return MatchText.Cut(line, MatchPosition.Value, value.Length) == value;
        }
    }

    /// <summary>
    /// One destination column cut from a line of the pattern's record.
    /// </summary>
    public class MatchFieldViewModel : MatchItemViewModelBase
    {
        public MatchFieldViewModel(MatchPatternViewModel parent, DTOMatchPatternField dto)
        {
            Parent = parent;
            DTO = dto;
        }

        [Browsable(false)] public MatchPatternViewModel Parent { get; }
        [Browsable(false)] public DTOMatchPatternField DTO { get; }

        public string FieldName { get { return DTO.FieldName; } set { DTO.FieldName = value; OnPropertyChanged(nameof(FieldName)); } }
        public int? FieldStartPosition { get { return DTO.FieldStartPosition; } set { DTO.FieldStartPosition = value; OnPropertyChanged(nameof(FieldStartPosition)); } }
        public int? DataLength { get { return DTO.DataLength; } set { DTO.DataLength = value; OnPropertyChanged(nameof(DataLength)); } }
        public string FieldDefaultValue { get { return DTO.FieldDefaultValue; } set { DTO.FieldDefaultValue = value; OnPropertyChanged(nameof(FieldDefaultValue)); } }
        public string FieldCombineOption { get { return DTO.FieldCombineOption; } set { DTO.FieldCombineOption = value; OnPropertyChanged(nameof(FieldCombineOption)); } }
        public int FieldSortOrder { get { return DTO.FieldSortOrder; } set { DTO.FieldSortOrder = value; OnPropertyChanged(nameof(FieldSortOrder)); } }
    }

    /// <summary>
    /// A link between a field of a parent pattern and a field of a child pattern (disjointed records).
    /// </summary>
    public class MatchDisjointedViewModel : MatchItemViewModelBase
    {
        public MatchDisjointedViewModel(MatchSourceViewModel parent, DTOMatchDisjointedRecord dto)
        {
            Parent = parent;
            DTO = dto;
        }

        [Browsable(false)] public MatchSourceViewModel Parent { get; }
        [Browsable(false)] public DTOMatchDisjointedRecord DTO { get; }

        public string ParentTableName { get { return DTO.ParentTableName; } set { DTO.ParentTableName = value; OnPropertyChanged(nameof(ParentTableName)); } }
        public string ParentFieldName { get { return DTO.ParentFieldName; } set { DTO.ParentFieldName = value; OnPropertyChanged(nameof(ParentFieldName)); } }
        public string ChildTableName { get { return DTO.ChildTableName; } set { DTO.ChildTableName = value; OnPropertyChanged(nameof(ChildTableName)); } }
        public string ChildFieldName { get { return DTO.ChildFieldName; } set { DTO.ChildFieldName = value; OnPropertyChanged(nameof(ChildFieldName)); } }
        public int MatchSortOrder { get { return DTO.MatchSortOrder; } set { DTO.MatchSortOrder = value; OnPropertyChanged(nameof(MatchSortOrder)); } }
    }

    /// <summary>
    /// A field of the pattern whose value is set when its criteria match (all of them, or any one).
    /// </summary>
    public class MatchIndirectFieldViewModel : MatchItemViewModelBase
    {
        public MatchIndirectFieldViewModel(MatchPatternViewModel parent, DTOMatchPatternIndirectField dto)
        {
            Parent = parent;
            DTO = dto;
        }

        [Browsable(false)] public MatchPatternViewModel Parent { get; }
        [Browsable(false)] public DTOMatchPatternIndirectField DTO { get; }

        public bool AllCriteriaMustMatch { get { return DTO.AllCriteriaMustMatch; } set { DTO.AllCriteriaMustMatch = value; OnPropertyChanged(nameof(AllCriteriaMustMatch)); } }

        public ObservableCollection<MatchIndirectCriteriaViewModel> CriteriaList { get; } = new ObservableCollection<MatchIndirectCriteriaViewModel>();

        public void RenumberCriteriaSort()
        {
            for (int i = 0; i < CriteriaList.Count; i++)
                CriteriaList[i].DTO.CriteriaSortOrder = i + 1;
        }

        /// <summary>
        /// Adds a copy of the criteria under a new GUID, right after it when insertAfter, else at the end.
        /// </summary>
        public void CopyCriteria(MatchIndirectCriteriaViewModel source, bool insertAfter)
        {
            if (source == null)
                return;
            var dto = source.DTO.Copy();
            dto.GUID = Guid.NewGuid();
            dto.MatchPatternIndirectFieldGUID = DTO.GUID;
            var copy = new MatchIndirectCriteriaViewModel(this, dto);
            int idx = CriteriaList.IndexOf(source);
            if (insertAfter && idx >= 0)
                CriteriaList.Insert(idx + 1, copy);
            else
                CriteriaList.Add(copy);
            RenumberCriteriaSort();
        }

        internal MatchIndirectFieldViewModel Copy(MatchPatternViewModel newParent = null)
        {
            var parent = newParent ?? Parent;
            var dto = DTO.Copy();
            dto.GUID = Guid.NewGuid();
            dto.MatchPatternGUID = parent.DTO.GUID;
            var copy = new MatchIndirectFieldViewModel(parent, dto) { IsDeleted = IsDeleted };
            foreach (var criteria in CriteriaList)
                copy.CopyCriteria(criteria, false);
            return copy;
        }
    }

    public class MatchIndirectCriteriaViewModel : MatchItemViewModelBase
    {
        public MatchIndirectCriteriaViewModel(MatchIndirectFieldViewModel parent, DTOMatchPatternIndirectCriteria dto)
        {
            Parent = parent;
            DTO = dto;
        }

        [Browsable(false)] public MatchIndirectFieldViewModel Parent { get; }
        [Browsable(false)] public DTOMatchPatternIndirectCriteria DTO { get; }
    }

    /// <summary>
    /// A collect source whose raw data this match source processes.
    /// </summary>
    public class CollectSourceAssocViewModel : SimpleBasePropertyManager
    {
        public CollectSourceAssocViewModel(MatchSourceViewModel match, DTOCollectMatchAssoc dto)
        {
            Match = match;
            DTO = dto;
        }

        [Browsable(false)] public MatchSourceViewModel Match { get; }
        [Browsable(false)] public DTOCollectMatchAssoc DTO { get; }

        public Guid CollectSourceGUID { get { return DTO.CollectSourceGUID; } set { DTO.CollectSourceGUID = value; OnPropertyChanged(nameof(CollectSourceGUID)); } }
    }
}
