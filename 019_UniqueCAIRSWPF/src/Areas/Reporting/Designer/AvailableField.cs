using System.Data;
using Unique.Bindable;
using Unique.CAIRS.WPF.Areas.Reporting;
using Unique.Framework.SystemSetting.Data;
using Unique.Meta.DBSchema;
using Unique.Model;

namespace Unique.Meta.Report.ViewModel
{
    /// <summary>
    /// A field of an included source, offered for the report's display, sort and search. A field
    /// that a report names but that cannot be found stands with no source and an ErrorState.
    /// </summary>
    public class AvailableField : SimpleBasePropertyManager
    {
        public AvailableField(AvailableSource source, FieldDefinition field)
        {
            Source = source;
            Field = field;
        }

        public AvailableSource Source { get; private set; }

        public FieldDefinition Field { get; private set; }

        string m_caption;
        /// <summary>The caption the designer gives the field (resolved once).</summary>
        public string Caption
        {
            get
            {
                if (m_caption == null)
                {
                    m_caption = Source?.Owner?.ResolveCaption(this);
                    if (string.IsNullOrEmpty(m_caption)) m_caption = Field?.Caption;
                    if (string.IsNullOrEmpty(m_caption)) m_caption = Field?.Name;
                    if (string.IsNullOrEmpty(m_caption)) m_caption = ErrorState?.Message ?? string.Empty;
                }
                return m_caption;
            }
        }

        /// <summary>The text a field button shows (FieldSelectionItemControl): the caption.</summary>
        public string Label
        {
            get { return Caption; }
        }

        /// <summary>The field's definition: caption, column name and data type.</summary>
        public string Description
        {
            get { return Field?.ToString(); }
        }

        /// <summary>The kind of value the field holds, as the function builder names kinds.</summary>
        public string ItemTypeDescription
        {
            get
            {
                if (string.IsNullOrEmpty(Field?.DataType)) return string.Empty;
                switch (Field.GetDbType())
                {
                    case DbType.String:
                    case DbType.StringFixedLength:
                    case DbType.AnsiString:
                    case DbType.AnsiStringFixedLength:
                    case DbType.Xml:
                        return "Text";
                    case DbType.Date:
                    case DbType.DateTime:
                    case DbType.DateTime2:
                    case DbType.DateTimeOffset:
                    case DbType.Time:
                        return "Date or time";
                    case DbType.Boolean:
                        return "Yes/No";
                    case DbType.Byte:
                    case DbType.SByte:
                    case DbType.Int16:
                    case DbType.Int32:
                    case DbType.Int64:
                    case DbType.UInt16:
                    case DbType.UInt32:
                    case DbType.UInt64:
                    case DbType.Decimal:
                    case DbType.Double:
                    case DbType.Single:
                    case DbType.Currency:
                    case DbType.VarNumeric:
                        return "Number";
                    default:
                        return Field.GetDbType().ToString();
                }
            }
        }

        /// <summary>The one-letter mark of ItemTypeDescription a field button shows.</summary>
        public string ItemTypeCode
        {
            get
            {
                var description = ItemTypeDescription;
                return string.IsNullOrEmpty(description) ? string.Empty : description.Substring(0, 1);
            }
        }

        bool m_IsSelected;
        /// <summary>The field is used by the report (display, sort or search).</summary>
        public bool IsSelected
        {
            get { return m_IsSelected; }
            set { SetPropertyField(ref m_IsSelected, value, "IsSelected"); }
        }

        GoodBadItemModel m_ErrorState;
        /// <summary>The error entry of a field the report names but the sources lack.</summary>
        public GoodBadItemModel ErrorState
        {
            get { return m_ErrorState; }
            set { SetPropertyField(ref m_ErrorState, value, "ErrorState"); }
        }

        bool m_translationLoaded;
        FieldTranslation m_translation;
        /// <summary>
        /// The translation of the field's raw value (FieldDefinition.TranslationKey) from the
        /// translations loaded at start-up; null when the field has none.
        /// </summary>
        public FieldTranslation Translation
        {
            get
            {
                if (!m_translationLoaded)
                {
                    m_translationLoaded = true;
                    var key = Field?.TranslationKey;
                    Unique.DTO.Table.SystemMetadataMain.DTOBasic dto;
                    if (!string.IsNullOrEmpty(key) && ApplicationData.MetaTranslationData != null &&
                        ApplicationData.MetaTranslationData.TryGetValue(key, out dto))
                    {
                        m_translation = FieldTranslation.DeserializeJSON(dto.JSONStandard);
                    }
                }
                return m_translation;
            }
        }

        /// <summary>The schema key of the field's source.</summary>
        public string SchemaKey
        {
            get { return Source?.Source?.SchemaKey; }
        }

        /// <summary>"Source.Field", as FieldBase names a stored field.</summary>
        public string FullyQualifiedName
        {
            get { return SchemaKey + "." + Field?.Name; }
        }

        /// <summary>The field as a report stores it: its source path, definition and caption.</summary>
        public FieldBase Export()
        {
            return new FieldBase
            {
                Source = Source?.Source?.Export(),
                Definition = Field,
                Caption = Caption
            };
        }

        public override string ToString()
        {
            return Caption;
        }
    }
}
