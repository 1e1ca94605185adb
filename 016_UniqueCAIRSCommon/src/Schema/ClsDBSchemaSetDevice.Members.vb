' Members that the classes of ClsDBSchemaSetDevice.vb use and that none of their parts declares: the
' related schemas the Proposed classes keep, SetButtonFeatureBase's own Fields enum and the members its subclass overrides
' (declared as SetMainBase and SetFeatureGroupBase declare theirs), the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class SetMainBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetMainProposed
        Public Const TblName As String = "SetMainProposed"
        Private m_schFeatureGroup As SetFeatureGroupBase
        Private m_schExtraFieldGroup As SetManagementCustomFieldGroupProposed
    End Class
End Namespace

Namespace Schema
    Partial Class SetFeatureGroupBase
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class SetFeatureGroupProposed
        Public Const TblName As String = "SetFeatureGroupProposed"
    End Class
End Namespace

Namespace Schema
    Partial Class SetButtonFeatureBase
        Private m_DbFields As DBFieldCollection

        ''' <summary>The button feature's own columns, beside SetFeatureBase.CommonFields.</summary>
        Public Enum ButtonFeatureFields
            SetButtonFeatureGroupGUID
        End Enum
        Public MustOverride ReadOnly Property SchemaButtonFeatureGroupBase As SetFeatureGroupBase
        Public MustOverride ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Public MustOverride ReadOnly Property Description() As String
    End Class
End Namespace

Namespace Schema
    Partial Class SetButtonFeatureProposed
        Public Const TblName As String = "SetButtonFeatureProposed"
        Private m_schButton As SetFeatureGroupBase
    End Class
End Namespace
