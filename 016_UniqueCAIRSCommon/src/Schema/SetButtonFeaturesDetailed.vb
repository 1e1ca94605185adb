' Describes a database view that links set buttons to switch features through their feature codes.
' It supplies both the view's column list and the SELECT text that creates the view. ViewFields
' builds the column collection once through GetFields and caches it in m_DbFields.
' CreateViewSelectQueryText, ViewFieldItem and both interfaces read that same cached collection.
' Fn and the Fields enum give callers the alias each column is published under, so a result column
' can be named without a string literal.
Imports System.Text
Imports Unique.Utilities


Namespace Schema
Partial Public Class View

    Partial Public Class SetButtonFeaturesDetailed
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Methods"
        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, with "Switch" as its one action class,
        ''' so changes a caller makes do not carry into later calls.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties

            props.ActionClass.Add("Switch")

            Return props
        End Function
#End Region

#Region "Properties"
        ''' <summary>
        ''' Default property, so view(Fields.Category) yields "Category", the same alias GetFields
        ''' gives the Feature_Category column; no table or view prefix is added.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                ' Looks a column up by its alias; the collection holds only the aliases GetFields
                ' adds, GUID through SwitchFeatureCodeGUID.
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim m As New SetButton
                Dim sbf As New SetButtonFeatures
                Dim sfc As New SwitchFeatureCode
                Dim sf As New SwitchFeature
                Dim dbf As DBField
                Dim started As Boolean
                Dim sbQuery As New StringBuilder(1500)

                sbQuery.Append("SELECT ")
                ' The started flag puts a comma before every column but the first, so three
                ' columns give "SELECT a,b,c" with no leading or trailing comma.
                For Each dbf In ViewFields
                    If started Then sbQuery.Append(",")
                    sbQuery.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))

                    started = True
                Next
                ' SetButtonFeatures is the driving table. SetButton joins on
                ' SetButtonFeatures.SetButtonGUID = SetButton.GUID, SwitchFeatureCode joins on
                ' SetButtonFeatures.SwitchFeatureCodeGUID = SwitchFeatureCode.GUID, and
                ' SwitchFeature joins on SwitchFeatureCode.Feature_GUID = SwitchFeature.GUID. Each
                ' join column is requested with Fn's second argument True, unlike the False used
                ' in GetFields.
                sbQuery.Append(FROM & sbf.TableName & INNERJOIN)
                sbQuery.Append(m.TableName & [ON] & sbf.Fn(SetButtonFeatures.Fields.SetButtonGUID, True) & EQUAL)
                sbQuery.Append(m.Fn(SetButton.Fields.GUID, True) & INNERJOIN)
                sbQuery.Append(sfc.TableName & [ON] & sbf.Fn(SetButtonFeatures.Fields.SwitchFeatureCodeGUID, True) & EQUAL)
                sbQuery.Append(sfc.Fn(SwitchFeatureCode.Fields.GUID, True) & INNERJOIN)
                sbQuery.Append(sf.TableName & [ON] & sfc.Fn(SwitchFeatureCode.Fields.Feature_GUID, True) & EQUAL)
                sbQuery.Append(sf.Fn(SwitchFeature.Fields.GUID, True))

                Return sbQuery.ToString
            End Get
        End Property
        ''' <summary>
        ''' Builds the list on first read and then returns the cached collection, so every caller
        ''' gets the same instance.
        ''' </summary>
        Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If IsNothing(m_DbFields) Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Each DBField gives its source table, its column in that table, the alias it takes in the
        ''' view, and its .NET type. The Add order becomes the SELECT column order. The view's GUID
        ''' is the feature code's GUID, not the link row's, and Feature_Category is exposed as
        ''' Category.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim sbf As New SetButtonFeatures
            Dim sfc As New SwitchFeatureCode
            Dim sf As New SwitchFeature

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.GUID, False), Fields.GUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(sbf.TableName, sbf.Fn(SetButtonFeatures.Fields.SetButtonFeaturesGUID, False), Fields.SetButtonFeaturesGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(sbf.TableName, sbf.Fn(SetButtonFeatures.Fields.SwitchFeatureGUID, False), Fields.SwitchFeatureGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(sbf.TableName, sbf.Fn(SetButtonFeatures.Fields.SetButtonGUID, False), Fields.SetButtonGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(sf.TableName, sf.Fn(SwitchFeature.Fields.Feature_Name, False), Fields.Feature_Name.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Manufacturer_Feature_Name, False), Fields.Manufacturer_Feature_Name.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(sbf.TableName, sbf.Fn(SetButtonFeatures.Fields.Switch_Feature_Text, False), Fields.Switch_Feature_Text.ToString, GetType(System.String)))
            ' Switch_Type and Category are added as plain Byte columns, with no dropdown manager
            ' attached in this view.
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Switch_Type, False), Fields.Switch_Type.ToString, GetType(System.Byte)))
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Feature_Category, False), Fields.Category.ToString, GetType(System.Byte)))
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Add_Feature_Code, False), Fields.Add_Feature_Code.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(sfc.TableName, sfc.Fn(SwitchFeatureCode.Fields.Delete_Feature_Code, False), Fields.Delete_Feature_Code.ToString, GetType(System.String)))
            m_DbFields.Add(New DBField(sbf.TableName, sbf.Fn(SetButtonFeatures.Fields.SwitchFeatureCodeGUID, False), Fields.SwitchFeatureCodeGUID.ToString, GetType(System.Guid)))

            Return m_DbFields
        End Function
        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Members up to SwitchFeatureCodeGUID match the aliases GetFields adds; the names after it
        ''' have no column in this view's list.
        ''' </summary>
        Public Enum Fields
            GUID
            SetButtonFeaturesGUID
            SwitchFeatureGUID
            SetButtonGUID
            Feature_Name
            Manufacturer_Feature_Name
            Switch_Feature_Text
            Switch_Type
            Category
            Add_Feature_Code
            Delete_Feature_Code
            SwitchFeatureCodeGUID
            NAME
            FeatureButtonTypeGUID
            ButtonGUID
            FeatureCategoryType
            SetButton_GUID
            FeatureCode
        End Enum
    End Class


End Class
End Namespace
