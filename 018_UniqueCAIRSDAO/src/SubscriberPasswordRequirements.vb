' Data-access class for the single-row table of subscriber password requirements. DoSelect reads
' the row whose ID is 0 and writes a default row when none exists, so the table is never empty. It
' then marks columns read-only or visible, strips underscores from the column names and returns
' the DataSet through the model state. DoUpdate saves edits without a display.
Imports Unique
Imports Unique.Security.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.Modules.Security
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Extensions
Imports System.Data.Common
Imports Unique.CUtil


Public Class SubscriberPasswordRequirements
    Inherits DAOBase

    Private Shared m_actionClass As Actions.SubscriberPasswordRequirements

    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Actions.SubscriberPasswordRequirements
        Dim daoSettings As New DAOBaseHelper(m_actionClass, _
            "Subscriber Password Requirements")

        daoSettings.SourceSchema = New Schema.SubscriberPasswordRequirements

        Return daoSettings

    End Function

    Protected Overrides Sub DoSelect(p_modelState As ModelState)
        ' NOTE: because it is a single record table, we are going to add a default record to ensure there is never a blank table.. 
        Const key As Byte = 0
        Dim passwordSchema As New Schema.SubscriberPasswordRequirements()
        Dim search As New Search.Item(passwordSchema.Fn(Schema.SubscriberPasswordRequirements.Fields.ID), "=", key, DbType.Byte)
        Dim dt As DataTable = MyBase.DoSelectWithoutDisplay( _
                 passwordSchema.TableName, search, True)
        If dt.Rows.Count = 0 Then
            ' The seeded defaults allow passwords of 14 to 50 characters and require at least 2
            ' each of digits, lowercase letters, uppercase letters and special characters. The
            ' allowed special characters are listed with spaces between them.
            Dim dr As DataRow = dt.NewRow()
            dr(passwordSchema.Fn(Schema.SubscriberPasswordRequirements.Fields.ID)) = key
            dr(passwordSchema.Fn(Schema.SubscriberPasswordRequirements.Fields.Maximum_Length)) = 50
            dr(passwordSchema.Fn(Schema.SubscriberPasswordRequirements.Fields.Minimum_Length)) = 14
            dr(passwordSchema.Fn(Schema.SubscriberPasswordRequirements.Fields.Number_Of_Numeric_Characters)) = 2
            dr(passwordSchema.Fn(Schema.SubscriberPasswordRequirements.Fields.Number_Of_Lowercase_Letters)) = 2
            dr(passwordSchema.Fn(Schema.SubscriberPasswordRequirements.Fields.Number_Of_Uppercase_Letters)) = 2
            dr(passwordSchema.Fn(Schema.SubscriberPasswordRequirements.Fields.Number_Of_Special_Characters)) = 2
            dr(passwordSchema.Fn(Schema.SubscriberPasswordRequirements.Fields.Special_Characters)) = "@ # $ % ^ ! & + = ( )"
            dt.Rows.Add(dr)
            ' The row is saved before AcceptChanges because AcceptChanges clears the row's Added
            ' state, which a change-based save relies on.
            MyBase.DoUpdateWithoutDisplay(dt)
            dt.AcceptChanges()
        End If
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        ' Special characters are shown but cannot be edited. ID is read-only but is still made
        ' visible.
        Properties.ColumnReadOnly(dt.Columns(passwordSchema.Fn(Schema.SubscriberPasswordRequirements.Fields.Special_Characters))) = True
        Properties.ColumnReadOnly(dt.Columns(passwordSchema.Fn(Schema.SubscriberPasswordRequirements.Fields.ID))) = True
        Properties.ColumnVisible(dt.Columns(passwordSchema.Fn(Schema.SubscriberPasswordRequirements.Fields.ID))) = True
        ' This must run after the column properties are set, because those lookups use the
        ' schema's underscored column names.
        Unique.CAIRS.Common.Display.Utilities.RemoveUnderscoresFromColumnNames(ds)
        p_modelState.HashTable("DataSet") = ds
    End Sub


    Protected Overrides Sub DoUpdate(p_modelState As ModelState)
        ' Edits are saved through the base class without building a display afterwards.
        MyBase.DoUpdateWithoutDisplay(p_modelState, "SubscriberPasswordRequirements", False)
    End Sub
End Class
