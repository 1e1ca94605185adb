' Defines a view listing distinct rows of set and directory line data. The data is reached from
' DirectoryLine through SetButton to SetMain, with an optional SetType. The select list is
' generated from ViewFields, whose collection is built by GetFields and cached in m_DbFields. Only
' Set_Category is replaced by an expression. Fn and ViewFieldItem address columns by the Fields
' enum member names.
Imports Unique.Utilities
Imports Unique.Meta
Imports SQLSchema = Unique.CAIRS.Common.Schema

Namespace Schema
Partial Public Class View
    Partial Public Class SetMainToDirectoryLine
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Emits one select item per entry of ViewFields in collection order. SELECT DISTINCT
        ''' collapses joined rows whose selected values are identical.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim viewSetType As New SQLSchema.SetType
                Dim selectFieldItem As DBField
                Dim isFirstField As Boolean
                '
                Dim sqlQuery As New System.Text.StringBuilder(1024)
                sqlQuery.Append("SELECT DISTINCT ")
                '
                isFirstField = True
                For Each selectFieldItem In Me.ViewFields
                    If isFirstField = False Then sqlQuery.Append(",")
                    ' Set_Category is matched by enum name. Because SetType is left-joined, a set
                    ' with no type yields NULL there, and the CASE turns that into 0.
                    If selectFieldItem.NameInView = View.SetMainToDirectoryLine.Fields.Set_Category.ToString Then
                        sqlQuery.Append("CASE WHEN " & viewSetType.Fn(SetType.Fields.Set_Category, True) & " IS NULL THEN 0 ")
                        sqlQuery.Append("ELSE " & viewSetType.Fn(SetType.Fields.Set_Category, True) & " END AS " & View.SetMainToDirectoryLine.Fields.Set_Category.ToString)
                    Else
                        ' Every other field renders its own select item from its table, column and
                        ' view name for the given database type.
                        sqlQuery.Append(selectFieldItem.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    End If
                    isFirstField = False
                Next
                '
                sqlQuery.Append(FROM)

                Dim viewSetMain As New SQLSchema.SetMain
                Dim viewDirectoryLine As New SQLSchema.DirectoryLine
                Dim viewSetButton As New SQLSchema.SetButton

                ' The inner joins keep only directory lines whose button and set both exist, while
                ' the left outer join keeps sets without a SetType.
                sqlQuery.Append(viewDirectoryLine.TableName & INNERJOIN & viewSetButton.TableName & [ON] & viewDirectoryLine.Fn(SQLSchema.DirectoryLine.Fields.SetButtonGUID, True) & EQUAL)
                sqlQuery.Append(viewSetButton.Fn(SQLSchema.SetButton.Fields.GUID, True) & INNERJOIN & viewSetMain.TableName & [ON] & viewSetButton.Fn(SQLSchema.SetButton.Fields.SetGUID, True))
                sqlQuery.Append(EQUAL & viewSetMain.Fn(SQLSchema.SetMain.Fields.GUID, True) & " LEFT OUTER JOIN " & viewSetType.TableName & [ON])
                sqlQuery.Append(viewSetMain.Fn(SQLSchema.SetMain.Fields.SetTypeGUID, True) & EQUAL & viewSetType.Fn(SQLSchema.SetType.Fields.GUID, True))
                '
                Return sqlQuery.ToString
            End Get
        End Property


        ''' <summary>
        ''' Returns the enum member name. With includeViewName, the literal prefix
        ''' "SetMainToDirectoryLine." is added rather than ViewName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As View.SetMainToDirectoryLine.Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then Return "SetMainToDirectoryLine." & whichField.ToString Else Return whichField.ToString
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.SetMainToDirectoryLine.Fields) As DBField
            Get
                ' Fills the cache through ViewFields on first use, then looks the field up by enum
                ' name.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' GetFields runs only while m_DbFields is Nothing, so every caller shares one
                ' collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

    End Class
End Class
End Namespace
