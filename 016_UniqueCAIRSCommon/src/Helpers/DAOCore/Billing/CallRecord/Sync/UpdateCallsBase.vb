' Shared code for commands that write owner fields onto call records in batches. Subclasses build
' the statement in ConfigureBuilder. They usually chain ConfigureBuilder_BuildUpdate,
' ConfigureBuilder_AddExtensionUpdated, ConfigureBuilder_AddFromClause,
' ConfigureBuilder_AddApplyClause and ConfigureBuilder_AddWhereClause, in that order, to produce
' UPDATE TOP(500) ... SET ... FROM ... APPLY (account lookup) ... WHERE .... UpdateCalls then runs
' that single statement again and again until a batch changes fewer than 500 rows.
' IsForFailedCalls switches between a first pass over unprocessed calls (Extension_Updated is
' null) and a retry pass over calls marked failed (Extension_Updated is false), and changing it
' rebuilds the command.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting.System
Imports Unique.CAIRS.Common.Helpers.DAOCore.Organizational
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Helpers.DAOCore.Billing.CallRecord.Sync

    Partial Friend MustInherit Class UpdateCallsBase

        Inherits BaseSchemaCommand(Of Schema.CallRecord)

        Protected Sub New(ByVal props As CallUpdateProperties)
            MyBase.New()
            ' Properties is assigned before InitCommand because builder helpers such as
            ' GetSettingUsePrimaryBillingSiteInNumberPlanForCallRecordUpdate log through it.
            Me.Properties = props
            InitCommand()
        End Sub

        Friend Property Properties As CallUpdateProperties
            Get
                Return m_props
            End Get
            Private Set(ByVal value As CallUpdateProperties)
                m_props = value
            End Set
        End Property

        Private m_props As CallUpdateProperties

        ''' <summary>
        ''' Rows changed by one UPDATE statement (TOP); UpdateCalls repeats until a batch is smaller.
        ''' </summary>
        Protected Const mc_BlockSize As Integer = 500

        Public Property IsForFailedCalls As Boolean
            Get
                Return m_updateFailedCalls
            End Get
            Set(ByVal value As Boolean)
                m_updateFailedCalls = value
                ' Disposing and re-initialising the command makes the next UpdateCalls run SQL
                ' built for the new mode.
                DoDispose()
                InitCommand()
            End Set
        End Property

        Private m_updateFailedCalls As Boolean

        Public Sub UpdateCalls()
            Properties.UpdateProgressMessage("Running process, " + GetProcessName() + " for calls that " + If(IsForFailedCalls, "previously failed to update.", "have not been updated."))
            ' Each UpdateCalls call opens its own connection and keeps it for the whole batch
            ' loop.
            Using cnx = DAOManager.CreateConnectionManager(ConnectionInitializationBehavior.OpenNewConnection)
                cnx.LinkToCommand(m_dbCommand)
                Dim result As Integer
                Do
                    result = DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
                    Properties.IncProgress(result)
                Loop While result >= mc_BlockSize
            End Using

        End Sub

        Protected Sub ConfigureBuilder_BuildUpdate(ByVal sqlBuilder As ICommandBuilder, ByVal schAccount As IUpdateCalls)
            With sqlBuilder
                .AddUpdateClause()
                .AddTopClause(mc_BlockSize)
                .Add(Sch.TableName)
                .AddSetClause()
                .AddCompareFieldExpression(Sch.Fn(Schema.CallRecord.Fields.OrgGUID), "=", schAccount.FnOrganizationGUID(True))
                .AddCommaToSQLText()
                If (schAccount.HasBACGuid) Then
                    .AddCompareFieldExpression(Sch.Fn(Schema.CallRecord.Fields.BACGUID), "=", schAccount.FnBACGuid(True))
                    .AddCommaToSQLText()
                End If
                .AddCompareFieldExpression(Sch.Fn(Schema.CallRecord.Fields.SubscriberGUID), "=", schAccount.FnSubscriberGUID(True))
                ' The site is written only when the account listing has a site column and the
                ' primary-billing-site setting is off.
                If schAccount.HasSiteGuid AndAlso Not GetSettingUsePrimaryBillingSiteInNumberPlanForCallRecordUpdate() Then
                    .AddCommaToSQLText()
                    ConfigureBuilder_AddSiteUpdated(sqlBuilder, schAccount.FnSiteGUID(True))
                End If
                If (schAccount.HasCustomerCodeGUID) Then
                    .AddCommaToSQLText()
                    .AddCompareFieldExpression(Sch.Fn(Schema.CallRecord.Fields.CustomerCodeGUID), "=", schAccount.FnCustomerCodeGUID(True))
                End If
                ' The SET list is joined with commas by hand. This trailing comma expects the
                ' caller to append the Extension_Updated assignment next.
                .AddCommaToSQLText()
            End With
        End Sub

        Protected Function GetSettingUsePrimaryBillingSiteInNumberPlanForCallRecordUpdate() As Boolean
            ' The setting is read once per instance and cached in a nullable Boolean. Later calls
            ' reuse it, including after a change to IsForFailedCalls rebuilds the command.
            If m_UsePrimaryBillingSiteInNumberPlanForCallRecordUpdate IsNot Nothing Then
                Return m_UsePrimaryBillingSiteInNumberPlanForCallRecordUpdate.Value
            End If

            Using setting = New LoadValueByName()
                ' A missing setting counts as False.
                Dim UsePrimaryBillingSiteInNumberPlanForCallRecordUpdate As Boolean = setting.GetValueAsBoolean("Use Primary Billing Site in Number Plan for Call Record Update", False)
                Properties.UpdateProgressMessage("Checked setting. Use Primary Billing Site in Number Plan for Call Record Update option is " + UsePrimaryBillingSiteInNumberPlanForCallRecordUpdate.ToString(), DTO.Table.ServiceManagerLogging.NotificationLevel.Detailed)
                m_UsePrimaryBillingSiteInNumberPlanForCallRecordUpdate = UsePrimaryBillingSiteInNumberPlanForCallRecordUpdate
            End Using
            Return m_UsePrimaryBillingSiteInNumberPlanForCallRecordUpdate.Value
        End Function

        Private m_UsePrimaryBillingSiteInNumberPlanForCallRecordUpdate As Boolean?

        Protected Sub ConfigureBuilder_AddSiteUpdated(ByVal sqlBuilder As ICommandBuilder, ByVal fnRequiredSiteField As String)
            sqlBuilder.Add(Sch.Fn(Schema.CallRecord.Fields.SiteGUID))
            sqlBuilder.AddRawSQLText("=")
            ' Keeps the call's current site when the account row has none: SiteGUID = CASE WHEN
            ' account site IS NOT NULL THEN account site ELSE current site END.
            sqlBuilder.AddRawSQLText(" CASE WHEN ")
            sqlBuilder.AddSQLNullExpression(fnRequiredSiteField, " IS NOT ")
            sqlBuilder.AddRawSQLText(" THEN ")
            sqlBuilder.Add(fnRequiredSiteField)
            sqlBuilder.AddRawSQLText(" ELSE ")
            sqlBuilder.Add(Sch.Fn(Schema.CallRecord.Fields.SiteGUID, True))
            sqlBuilder.AddRawSQLText(" END ")
        End Sub

        Protected Sub ConfigureBuilder_AddExtensionUpdated(ByVal sqlBuilder As ICommandBuilder, ByVal fnRequiredAccountFullField As String)
            sqlBuilder.Add(Sch.Fn(Schema.CallRecord.Fields.Extension_Updated))
            sqlBuilder.AddRawSQLText("=")
            ' The retry pass uses CROSS APPLY, so every row it updates has a matching account and
            ' is marked 1.
            If IsForFailedCalls = True Then
                sqlBuilder.AddRawSQLText("1")
            Else
                ' The first pass uses OUTER APPLY. A call with no matching account sees a null
                ' account field and is marked 0, which makes it a candidate for the retry pass.
                sqlBuilder.AddRawSQLText(" CASE WHEN ")
                sqlBuilder.AddSQLNullExpression(fnRequiredAccountFullField, " IS ")
                sqlBuilder.AddRawSQLText(" THEN ")
                sqlBuilder.AddRawSQLText("0")
                sqlBuilder.AddRawSQLText(" ELSE ")
                sqlBuilder.AddRawSQLText("1")
                sqlBuilder.AddRawSQLText(" END ")
            End If

        End Sub

        Protected Sub ConfigureBuilder_AddFromClause(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddFromClause()
            sqlBuilder.Add(Sch.TableName)
        End Sub

        Protected Sub ConfigureBuilder_AddApplyClause(ByVal sqlBuilder As ICommandBuilder, ByVal schAccount As IUpdateCalls)
            ' CROSS APPLY updates only calls that have an account match, so failed calls that
            ' still have none stay at 0 and are not counted.
            If IsForFailedCalls = True Then
                sqlBuilder.AddCrossApplyClause()
            Else
                sqlBuilder.AddOuterApplyClause()
            End If

            sqlBuilder.AddRawSQLText("(")
            ConfigureBuilder_CreateSelectFromAccount(sqlBuilder)
            sqlBuilder.AddRawSQLText(") AS ")
            sqlBuilder.AddRawSQLText(schAccount.TableOrViewName)
        End Sub

        Protected MustOverride Sub ConfigureBuilder_CreateSelectFromAccount(ByVal sqlBuilder As ICommandBuilder)

        Protected Sub ConfigureBuilder_AddWhereClause(ByVal sqlBuilder As ICommandBuilder)
            Dim fnExtensionUpdated = Sch.Fn(Schema.CallRecord.Fields.Extension_Updated)
            With sqlBuilder
                .AddWhereClause()
                ' The SET writes 0 or 1, so a first-pass row leaves IS NULL and a retry row leaves
                ' = False. That is what lets the batch loop finish.
                If IsForFailedCalls = True Then
                    .AddSQLExpression(fnExtensionUpdated, "=", False, DbType.Boolean)
                Else
                    .AddSQLNullExpression(fnExtensionUpdated, " IS ")
                End If
                ' The WHERE clause already holds a condition at this point, so overrides must
                ' begin with AND.
                ConfigureBuilder_AddWhereClause_AddCustomSearch(sqlBuilder)
            End With
        End Sub

        Protected MustOverride Sub ConfigureBuilder_AddWhereClause_AddCustomSearch(ByVal sqlBuilder As ICommandBuilder)

        Protected MustOverride Function GetProcessName() As String

    End Class
End Namespace
