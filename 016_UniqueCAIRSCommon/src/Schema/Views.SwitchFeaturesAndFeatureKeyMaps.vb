' Defines four database views over switch features, their feature codes and their feature key map
' entries. Each view is a nested class of View that supplies its column list and the SQL SELECT
' that creates it. The column list is built on first use into m_DbFields and is then reused, both
' for ViewFieldItem lookups and for the select list in CreateViewSelectQueryText. The names in
' each Fields enum serve as the column aliases, so Fn, ViewFieldItem and the alias given when a
' column is added all depend on the same strings. The views differ in how they join:
' SwitchFeatureByType uses a left outer join and keeps features that have no code, while the other
' views use inner joins, and FeatureKeyMapFeaturesDetailed also adds DISTINCT and a category
' filter.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Remedy

Namespace Schema
Partial Public Class View
    Partial Public Class SwitchFeatureByType
        Implements IClsDataDefinition
        Implements IClsDatabaseView
        ''' <summary>
        ''' Column names of this view. ViewFieldItem and Fn use ToString of a member, so renaming a
        ''' member renames the column alias. Feature_GUID is given GUID's value, so the two names
        ''' share the value 1, and numbering resumes from there: Feature_Name is 2 and Switch_Type
        ''' is 6.
        ''' </summary>
        Public Enum Fields
            FeatureCodeGUID
            GUID
            Feature_GUID = GUID
            Feature_Name
            Manufacturer_Feature_Name
            Feature_Category
            Switch_Type
        End Enum

#Region "schema implementation"
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region


        ''' <summary>
        ''' Creates a new collection and assigns it straight to m_DbFields, then returns it, so a
        ''' direct call replaces any cached list. The order of the Add calls sets the column order
        ''' of the select clause. The default indexers of SwitchFeature and SwitchFeatureCode supply
        ''' each source column, and the second argument is its alias in this view.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            Dim asw As New SwitchFeature
            Dim m As New SwitchFeatureCode

            m_DbFields = New Unique.Utilities.DBFieldCollection

            m_DbFields.Add(asw(SwitchFeature.Fields.GUID), SwitchFeatureByType.Fields.GUID.ToString)
            m_DbFields.Add(asw(SwitchFeature.Fields.Feature_Name), SwitchFeatureByType.Fields.Feature_Name.ToString)
            ' The code's GUID is aliased as FeatureCodeGUID so that it does not collide with the
            ' feature's GUID, which was added just above under the name GUID.
            m_DbFields.Add(m(SwitchFeatureCode.Fields.GUID), SwitchFeatureByType.Fields.FeatureCodeGUID.ToString)

            m_DbFields.Add(m(SwitchFeatureCode.Fields.Switch_Type), SwitchFeatureByType.Fields.Switch_Type.ToString)
            m_DbFields.Add(m(SwitchFeatureCode.Fields.Manufacturer_Feature_Name), SwitchFeatureByType.Fields.Manufacturer_Feature_Name.ToString)
            m_DbFields.Add(m(SwitchFeatureCode.Fields.Feature_Category), SwitchFeatureByType.Fields.Feature_Category.ToString)

            Return m_DbFields
        End Function

#Region "IDatabaseView implementation"

        ''' <summary>
        ''' Builds the create-view SQL in three parts: the select clause built from ViewFields, then
        ''' FROM, then the join. The 1024 passed to the StringBuilder is only its starting capacity,
        ''' and the builder grows if the text is longer.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim strSQL As New StringBuilder(1024)
                strSQL.Append(CreateSelectClause(ViewFields, databaseType))
                strSQL.Append(FROM)
                Dim Switch As New SwitchFeature
                Dim m As New SwitchFeatureCode
                ' The left outer join runs from SwitchFeature to SwitchFeatureCode, matching the
                ' feature's GUID to the code's Feature_GUID. A feature with no code therefore
                ' still gives one row, with NULL code columns. A feature with two codes gives two
                ' rows.
                strSQL.Append(ADOMod.SQLLeftOuterJoin(Switch.TableName, Switch.Fn(SwitchFeature.Fields.GUID), m.TableName, m.Fn(SwitchFeatureCode.Fields.Feature_GUID), True))

                Return strSQL.ToString
            End Get
        End Property


        ''' <summary>
        ''' Returns the enum name as the column name. With includeViewName it adds the literal
        ''' prefix "SwitchFeatureByType." rather than ViewName. For example, Fn(Fields.Switch_Type,
        ''' True) gives "SwitchFeatureByType.Switch_Type".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As SwitchFeatureByType.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "SwitchFeatureByType." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property


        ''' <summary>
        ''' Builds the column list once, on the first read, and returns the same cached collection
        ''' on every later read.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Makes sure the list is built, then looks up a column by its enum name. The key is the
        ''' alias given in GetFields, so each member used here needs a matching Add.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As SwitchFeatureByType.Fields) As Unique.Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property


#End Region

    End Class
    Partial Public Class FeatureKeyMapFeaturesDetailed
        Implements IClsDatabaseView
        Implements Utilities.IClsDataDefinition
#Region "Fields"
        ''' <summary>
        ''' Each call returns a new MetaSchemaProperties whose ActionClass holds "Switch". Changes a
        ''' caller makes to it are not kept by this class.
        ''' </summary>
        Public Overloads Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim mdp As New DBSchema.MetaSchemaProperties
            mdp.ActionClass.Add("Switch")
            Return mdp
        End Function
        ''' <summary>
        ''' Fills m_DbFields through ViewFields if it is not set yet, then indexes the collection by
        ''' the enum name of the field.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As FeatureKeyMapFeaturesDetailed.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' This is the default property, so an instance can be indexed by a Fields value.
        ''' includeViewName adds the literal prefix "FeatureKeyMapFeaturesDetailed.".
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "FeatureKeyMapFeaturesDetailed." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        ''' <summary>
        ''' The Category value the view keeps. The Category column holds the feature code's
        ''' category (Unique.DTO.Table.SwitchFeatureCode.FeatureCategory); Feature is its
        ''' User_Feature.
        ''' </summary>
        Public Enum ServiceCategory As Byte
            ''' <summary>
            ''' Converting through CByte ties this value to the feature code category enum, so the
            ''' WHERE clause in CreateViewSelectQueryText always matches that enum's User_Feature
            ''' value.
            ''' </summary>
            Feature = CByte(DTO.Table.SwitchFeatureCode.FeatureCategory.User_Feature)
        End Enum
        ''' <summary>
        ''' The order of members here does not set the column order. Only the Add calls in GetFields
        ''' decide which columns exist and in what order. The spelling FeaureCodeGUID is the alias
        ''' the view actually exposes.
        ''' </summary>
        Public Enum Fields
            FkmGUID
            GUID
            Button_Number
            Button_Type
            FeatureGUID
            Activator
            Indicator
            Group_Number
            Addon_Number
            Ignore_On_Install
            FeaureCodeGUID
            Manufacturer_Feature_Name
            Switch_Type
            Category
            Feature_Name
            Add_Feature_Code
            Delete_Feature_Code
            CODE
            Column
            DisplayOption
            DisplayText
            ExternalData
            FeatureButtonTypeGUID
            GenericData_CAIRS_Only
            PHYS_BUTTON_SORT
            Row
            SetTypeGUID
            SpeedDial
            Text_CAIRS_Only
            feature_status
            ' Defaults the client's FrmSwitchFKM.Features gives a new feature row (through UpdateFieldIfFound);
            ' the view selects no column of these names.
            Invisible
            Required
            fkmfIsRequiredOrig
            MaxLength
        End Enum
#Region "IDatabaseView implementation"

        ''' <summary>
        ''' Writes its own select list rather than calling CreateSelectClause. Each column is
        ''' written by BuildFieldAsNameInViewFieldForSqlQuery for the given database type.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim fkm As New FeatureKeyMapFeatIndex
                Dim pd As New SwitchFeaturesDetailed
                Dim sbSql As New StringBuilder(1500)
                Dim addComma As Boolean
                sbSql.Append("SELECT DISTINCT ")
                For Each fld In ViewFields
                    ' addComma starts False, so the first column has no comma in front of it and
                    ' each later column does. An empty ViewFields would leave "SELECT DISTINCT "
                    ' with no columns.
                    If addComma Then
                        sbSql.Append(",")
                    End If
                    sbSql.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    addComma = True
                Next
                ' The inner join keeps only rows where a detailed switch feature appears on at
                ' least one feature key map entry. Features that are mapped to no button are
                ' dropped.
                sbSql.Append(FROM & pd.ViewName & INNERJOIN & fkm.TableName & [ON])
                sbSql.Append(pd.Fn(View.SwitchFeaturesDetailed.Fields.FeatureGuid, True) & EQUAL & fkm.Fn(FeatureKeyMapFeatIndex.Fields.FeatureGUID, True))

                ' CStr of the Byte enum gives its number, not its name, so the filter compares
                ' Category with a numeric literal. Only user-feature categories survive, and
                ' DISTINCT then merges rows that are identical in every selected column.
                sbSql.Append(WHERE & pd.Fn(View.SwitchFeaturesDetailed.Fields.Category, True) & "=" & CStr(ServiceCategory.Feature))
                Return sbSql.ToString
            End Get
        End Property

#End Region
        ''' <summary>
        ''' The same lazy cache as the other views: the first read calls GetFields, and later reads
        ''' return that same collection.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Adds the key map columns from FeatureKeyMapFeatIndex, then the feature columns from
        ''' SwitchFeaturesDetailed, then constant NULL columns. The order of these calls is the
        ''' column order of the view. The first argument names the source that each column is
        ''' qualified with.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.GUID.ToString, FeatureKeyMapFeaturesDetailed.Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.FkmGUID.ToString, Fields.FkmGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.Button_Number.ToString, Fields.Button_Number.ToString, GetType(Integer)))

            ' Button_Type is exposed as a Byte, and its DropdownManager lets editors show the
            ' button type choices instead of the raw number.
            Dim bttype As New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.Button_Type.ToString, FeatureKeyMapFeaturesDetailed.Fields.Button_Type.ToString, GetType(Byte))
            bttype.DropdownManager = SetTypeButton.DropdownManagerForButtonType()
            m_DbFields.Add(bttype)

            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.FeatureGUID.ToString, Fields.FeatureGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.Activator.ToString, Fields.Activator.ToString, GetType(Boolean)))
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.Indicator.ToString, Fields.Indicator.ToString, GetType(Boolean)))
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.Group_Number.ToString, Fields.Group_Number.ToString, GetType(Integer)))
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.Ignore_On_Install.ToString, Fields.Ignore_On_Install.ToString, GetType(Byte)))
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.Addon_Number.ToString, Fields.Addon_Number.ToString, GetType(Byte)))

            ' The GUID of the detailed feature row is exposed under the alias FeaureCodeGUID. Its
            ' dropdown manager offers manufacturer feature names.
            Dim fcg As New DBField("SwitchFeaturesDetailed", View.SwitchFeaturesDetailed.Fields.GUID.ToString, Fields.FeaureCodeGUID.ToString, GetType(Guid))
            fcg.DropdownManager = New ManufacturerFeatureNameDropdownManager
            m_DbFields.Add(fcg)

            m_DbFields.Add(New DBField("SwitchFeaturesDetailed", View.SwitchFeaturesDetailed.Fields.Feature_Name.ToString, Fields.Feature_Name.ToString, GetType(String)))

            m_DbFields.Add(New DBField("SwitchFeaturesDetailed", View.SwitchFeaturesDetailed.Fields.Manufacturer_Feature_Name.ToString, Fields.Manufacturer_Feature_Name.ToString, GetType(String)))

            ' Switch_Type is also typed Byte here and gets the switch type dropdown from Switch.
            Dim fsw As New DBField("SwitchFeaturesDetailed", View.SwitchFeaturesDetailed.Fields.Switch_Type.ToString, Fields.Switch_Type.ToString, GetType(Byte))
            fsw.DropdownManager = Switch.DropdownManagerForSwitchType()
            m_DbFields.Add(fsw)
            m_DbFields.Add(New DBField("SwitchFeaturesDetailed", View.SwitchFeaturesDetailed.Fields.Category.ToString, Fields.Category.ToString, GetType(Integer)))
            m_DbFields.Add(New DBField("SwitchFeaturesDetailed", View.SwitchFeaturesDetailed.Fields.Add_Feature_Code.ToString, Fields.Add_Feature_Code.ToString, GetType(String)))
            m_DbFields.Add(New DBField("SwitchFeaturesDetailed", View.SwitchFeaturesDetailed.Fields.Delete_Feature_Code.ToString, Fields.Delete_Feature_Code.ToString, GetType(String)))
            ' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.CODE.ToString, GetType(String)))
            ' COLUMN is a reserved word, so its name is bracketed.
            m_DbFields.Add(New DBField(String.Empty, "NULL", "[" & Fields.Column.ToString & "]", GetType(Int32)))
            ' These columns have no source table. Each is the literal NULL, aliased and given a
            ' .NET type, so readers of the view find the column even though every row holds NULL
            ' in it.
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.DisplayOption.ToString, GetType(String)))
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.DisplayText.ToString, GetType(String)))
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.ExternalData.ToString, GetType(String)))
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.FeatureButtonTypeGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.GenericData_CAIRS_Only.ToString, GetType(String)))
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.PHYS_BUTTON_SORT.ToString, GetType(Int32)))
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.Row.ToString, GetType(Int32)))
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.SetTypeGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.SpeedDial.ToString, GetType(String)))
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.Text_CAIRS_Only.ToString, GetType(String)))
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.feature_status.ToString, GetType(String)))
            Return m_DbFields
        End Function
        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region ' IDatabaseView implementation
    End Class

    Partial Public Class FkmFeatures
        Implements Utilities.IClsDataDefinition
        Implements IClsDatabaseView
#Region "Fields"
        ''' <summary>
        ''' Like the other views, this returns a new object each time, with "Switch" as its only
        ''' ActionClass entry.
        ''' </summary>
        Public Overloads Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim mdp As New DBSchema.MetaSchemaProperties
            mdp.ActionClass.Add("Switch")
            Return mdp
        End Function
        ''' <summary>
        ''' This Fn takes no includeViewName argument, so it always returns the bare enum name, for
        ''' example "ButtonNumber".
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property
        ''' <summary>
        ''' The aliases here differ from the source column names in places: ButtonNumber stands for
        ''' Button_Number, and GroupNumber stands for Group_Number. Callers must use these aliases.
        ''' </summary>
        Public Enum Fields
            FkmGUID
            GUID
            ButtonNumber
            Switch_Type
            FeatureCodeFeatureGUID
            Feature_Name
            FeatureKeyMapFeatureGUID
            Manufacturer_Feature_Name
            Activator
            Indicator
            GroupNumber
            Category
            Faulty
            FaultDetails
        End Enum
#End Region
#Region "IDatabaseView implementation"
        ''' <summary>
        ''' Looks a column up by its alias. If the list is not built yet, it builds it through
        ''' ViewFields first.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As FkmFeatures.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Joins three tables with inner joins and no WHERE clause or DISTINCT. A feature appears
        ''' once for each pairing of one of its codes with one key map entry that uses it. For
        ''' example, a feature with 2 codes used on 3 buttons gives 6 rows.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim FeatIndex As New FeatureKeyMapFeatIndex
                Dim FeatureCode As New SwitchFeatureCode
                Dim fd As New SwitchFeature
                Dim sbSql As New StringBuilder(1500)
                Dim addComma As Boolean

                sbSql.Append("SELECT ")
                For Each fld In ViewFields
                    If addComma Then
                        sbSql.Append(",")
                    End If
                    sbSql.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    addComma = True
                Next
                ' The order of the appends produces "FROM SwitchFeature INNER JOIN
                ' SwitchFeatureCode ON feature GUID = code Feature_GUID". The second INNER JOIN is
                ' appended right after that condition.
                sbSql.Append(FROM & fd.TableName() & INNERJOIN & FeatureCode.TableName & [ON])
                sbSql.Append(fd.Fn(SwitchFeature.Fields.GUID, True) & EQUAL)
                sbSql.Append(FeatureCode.Fn(SwitchFeatureCode.Fields.Feature_GUID, True) & INNERJOIN)

                ' The key map table joins on the feature's GUID, not on the code's. This is why
                ' each code of a feature is repeated for every button that feature is mapped to.
                sbSql.Append(FeatIndex.TableName & [ON] & fd.Fn(SwitchFeature.Fields.GUID, True))
                sbSql.Append(EQUAL & FeatIndex.Fn(FeatureKeyMapFeatIndex.Fields.FeatureGUID, True))
                Return sbSql.ToString
            End Get
        End Property
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Builds the columns in select order. Two of the GUID columns also carry a relationship
        ''' object, given as an extra constructor argument.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.GUID.ToString, Fields.GUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.FkmGUID.ToString, Fields.FkmGUID.ToString, GetType(Guid)))
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.Button_Number.ToString, Fields.ButtonNumber.ToString, GetType(Integer)))
            ' Switch_Type is declared Integer in this view, whereas FeatureKeyMapFeaturesDetailed
            ' declares it Byte. Readers get the type declared here.
            m_DbFields.Add(New DBField("SwitchFeatureCode", SwitchFeatureCode.Fields.Switch_Type.ToString, Fields.Switch_Type.ToString, GetType(Integer)))
            ' The code's Feature_GUID is exposed as FeatureCodeFeatureGUID, with the relationship
            ' returned by SwitchFeature.GUIDRelationship.
            m_DbFields.Add(New DBField("SwitchFeatureCode", SwitchFeatureCode.Fields.Feature_GUID.ToString, Fields.FeatureCodeFeatureGUID.ToString, GetType(Guid), SwitchFeature.GUIDRelationship()))
            m_DbFields.Add(New DBField("SwitchFeature", SwitchFeature.Fields.Feature_Name.ToString, Fields.Feature_Name.ToString, GetType(String)))
            ' The key map's FeatureGUID is exposed as FeatureKeyMapFeatureGUID. Its relationship
            ' comes from SwitchFeatureCode.GUIDRelationship, called with Nothing.
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.FeatureGUID.ToString, Fields.FeatureKeyMapFeatureGUID.ToString, GetType(Guid), SwitchFeatureCode.GUIDRelationship(Nothing)))

            m_DbFields.Add(New DBField("SwitchFeatureCode", SwitchFeatureCode.Fields.Manufacturer_Feature_Name.ToString, Fields.Manufacturer_Feature_Name.ToString, GetType(String)))

            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.Activator.ToString, Fields.Activator.ToString, GetType(Boolean)))
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.Indicator.ToString, Fields.Indicator.ToString, GetType(Boolean)))
            m_DbFields.Add(New DBField("FeatureKeyMapFeatIndex", FeatureKeyMapFeatIndex.Fields.Group_Number.ToString, Fields.GroupNumber.ToString, GetType(Integer)))
            m_DbFields.Add(New DBField("SwitchFeatureCode", SwitchFeatureCode.Fields.Feature_Category.ToString, Fields.Category.ToString, GetType(Byte)))
            ' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.Faulty.ToString, GetType(Boolean)))
            ' FaultDetails has no source either. It is selected as a NULL String next to Faulty.
            m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.FaultDetails.ToString, GetType(String)))

            Return m_DbFields
        End Function
        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region ' IDatabaseView implementation
    End Class

    Partial Public Class FkmFeatureManufacturer
        Implements Utilities.IClsDataDefinition
        Implements IClsDatabaseView
#Region "Fields"
        ''' <summary>
        ''' Returns a fresh MetaSchemaProperties whose ActionClass holds "Switch".
        ''' </summary>
        Public Overloads Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim mdp As New DBSchema.MetaSchemaProperties
            mdp.ActionClass.Add("Switch")
            Return mdp
        End Function
        ''' <summary>
        ''' Default indexer that returns the bare enum name of a field, with no view prefix.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property
#End Region
#Region "IDatabaseView implementation"
        ''' <summary>
        ''' Ensures m_DbFields is populated through ViewFields, then indexes the collection by the
        ''' name of the field.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As FkmFeatureManufacturer.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' The select list comes from ViewFields in its stored order, with commas only between
        ''' columns.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim fc As New SwitchFeatureCode
                Dim fd As New SwitchFeature
                Dim sbSql As New StringBuilder(1500)
                Dim addComma As Boolean

                sbSql.Append("SELECT ")
                For Each fld In ViewFields
                    If addComma Then
                        sbSql.Append(",")
                    End If
                    sbSql.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    addComma = True
                Next
                ' The inner join of SwitchFeature to SwitchFeatureCode on GUID = Feature_GUID
                ' gives one row per feature code. Unlike the left join in SwitchFeatureByType, a
                ' feature with no code gives no row here.
                sbSql.Append(FROM & fd.TableName() & INNERJOIN)
                sbSql.Append(fc.TableName & [ON] & fd.Fn(SwitchFeature.Fields.GUID, True))
                sbSql.Append(EQUAL & fc.Fn(SwitchFeatureCode.Fields.Feature_GUID, True))
                Return sbSql.ToString
            End Get
        End Property

#End Region ' IDatabaseView implementation
    End Class

End Class
End Namespace
