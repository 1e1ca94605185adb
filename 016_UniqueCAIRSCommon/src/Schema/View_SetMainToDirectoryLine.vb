' Describes the SetMainToDirectoryLine view, which joins sets to directory lines.
' GetMetaProperties tags the view with the SetManagement action class. GetFields builds its
' columns from SetMain, DirectoryLine and SetType, and each column's view name is resolved through
' this view's own Fn rather than enum ToString.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class View

        Partial Public Class SetMainToDirectoryLine
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Returns a new MetaSchemaProperties on each call whose ActionClass holds the single
            ''' entry "SetManagement".
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim objMetaProps As New Meta.DBSchema.MetaSchemaProperties
                objMetaProps.ActionClass.Add("SetManagement")
                Return objMetaProps
            End Function

            Public Enum Fields
                SetMainGUID
                DirectoryLineGUID
                Set_Category
                SetNumber
                GUID
                JunctionLabel
                Jack
                SetGUID
                SiteGUID
                Button_Number
                NumberPlanMainGUID
            End Enum

            ''' <summary>
            ''' Replaces m_DbFields with a new collection and returns it. Fields are added only for
            ''' SetMainGUID, DirectoryLineGUID, Set_Category and NumberPlanMainGUID.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection
                Dim objSet As New SetMain
                Dim objDirectoryLine As New DirectoryLine
                Dim objSetType As New SetType

                m_DbFields = New DBFieldCollection

                m_DbFields.Add(New DBField(objSet.TableName, objSet.Fn(SetMain.Fields.GUID, False), Fn(Fields.SetMainGUID, False), GetType(Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New DBField(objDirectoryLine.TableName, objDirectoryLine.Fn(DirectoryLine.Fields.GUID, False), Fn(Fields.DirectoryLineGUID, False), GetType(Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                ' Set_Category is read from SetType as a Byte with no dropdown manager attached.
                m_DbFields.Add(New DBField(objSetType.TableName, objSetType.Fn(SetType.Fields.Set_Category, False), Fn(Fields.Set_Category, False), GetType(Byte), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                ' The number plan listing of the directory line (018 SwitchSyncComparison filters by it).
                m_DbFields.Add(New DBField(objDirectoryLine.TableName, objDirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, False), Fn(Fields.NumberPlanMainGUID, False), GetType(Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing))

                Return m_DbFields
            End Function

        End Class

    End Class

End Namespace
