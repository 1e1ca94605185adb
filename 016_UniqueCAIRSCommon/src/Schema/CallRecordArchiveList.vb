' Defines the column list of the call record archive list view, joining archived call records with
' billing account, subscriber, organization, site, switch and billed history columns. GetFields
' builds the list once, and ViewFields and ViewFieldItem reach it through the shared m_DbFields
' cache, so every caller gets the same collection instance. Each field's name in the view is the
' text of a CallRecordArchiveList.Fields member, which is what ViewFieldItem looks up by.
' MinutesString derives a minutes expression from the archive table's Call_Duration column by
' delegating to CallRecordList.
Imports Unique.CUtil
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View

        Partial Public Class CallRecordArchiveList
            Implements IClsDatabaseView, IClsDataDefinition


            ''' <summary>
            ''' Cache for the view's field list; stays Nothing until ViewFields or ViewFieldItem
            ''' first asks for it, then holds the collection built by GetFields.
            ''' </summary>
            Private m_DbFields As Utilities.DBFieldCollection
            ''' <summary>
            ''' Builds a new collection and stores it in m_DbFields as well as returning it, so
            ''' calling it again replaces the cached list.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                ' The archive table is addressed through CallRecord.Fields, so archive columns are
                ' named with the call record field set while TableName gives the archive table.
                Dim cr = New CallRecordArchive
                Dim ba = New BillingAccount
                Dim su = New SubscriberMain
                Dim org = New OrgData
                Dim st = New Site
                Dim sw = New Switch
                Dim ac = New AuthorizationCode
                Dim bh = New BilledHistory
                m_DbFields = New Utilities.DBFieldCollection

                '*************************
                ' Fields in order of displaydefaultOrder
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Guid), CallRecordArchiveList.Fields.Guid.ToString, GetType(Guid)))
                ' Each DBField pairs a source table and column with the view name taken from the
                ' CallRecordArchiveList.Fields member text, which is the key ViewFieldItem later
                ' searches for.
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.BACGUID), CallRecordArchiveList.Fields.BACGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(ba.TableName, ba.Fn(BillingAccount.Fields.Account_Number), CallRecordArchiveList.Fields.Account_Number.ToString, GetType(String)))
                m_DbFields.Add(New DBField(su.TableName, su.Fn(SubscriberMain.Fields.User_Name), CallRecordArchiveList.Fields.Subscriber.ToString, GetType(String)))
                m_DbFields.Add(New DBField(su.TableName, su.Fn(SubscriberMain.Fields.Guid), CallRecordArchiveList.Fields.SubscriberGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.OrgGUID), CallRecordArchiveList.Fields.OrgGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(org.TableName, org.Fn(OrgData.Fields.Organization_Name), CallRecordArchiveList.Fields.Organization.ToString, GetType(String)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.SiteGUID), CallRecordArchiveList.Fields.SiteGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(st.TableName, st.Fn(Site.Fields.Site), CallRecordArchiveList.Fields.Site.ToString, GetType(String)))
                m_DbFields.Add(New DBField(st.TableName, st.Fn(Site.Fields.Site_Code), CallRecordArchiveList.Fields.Site_Code.ToString, GetType(String)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.SwitchGUID), CallRecordArchiveList.Fields.SwitchGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Call_Date), CallRecordArchiveList.Fields.Call_Date.ToString, GetType(DateTime)))
                ' The same Call_Date column is exposed a second time under the Call_Time name, so
                ' both view columns carry the full DateTime value.
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Call_Date), CallRecordArchiveList.Fields.Call_Time.ToString, GetType(DateTime)))
                ' The Extension column appears in the view as Number, so code reading this view
                ' must use Fields.Number rather than an extension name.
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Extension), CallRecordArchiveList.Fields.Number.ToString, GetType(String)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Call_Type), CallRecordArchiveList.Fields.Call_Type.ToString, GetType(String)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Auth_Code), CallRecordArchiveList.Fields.Auth_Code.ToString, GetType(String)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Country), CallRecordArchiveList.Fields.Country.ToString, GetType(String)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.State), CallRecordArchiveList.Fields.State.ToString, GetType(String)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.City), CallRecordArchiveList.Fields.City.ToString, GetType(String)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Called_Number), CallRecordArchiveList.Fields.Called_Number.ToString, GetType(String)))
                m_DbFields.Add(New DBField(sw.TableName, sw.Fn(Switch.Fields.Switch_Name), CallRecordArchiveList.Fields.Switch.ToString, GetType(String)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Trunk), CallRecordArchiveList.Fields.Trunk.ToString, GetType(String)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Cost), CallRecordArchiveList.Fields.Cost.ToString, GetType(Decimal)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Foreign_Currency), CallRecordArchiveList.Fields.Foreign_Currency.ToString, GetType(Decimal)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Duration), CallRecordArchiveList.Fields.Duration.ToString, GetType(Double)))
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.Call_Duration), CallRecordArchiveList.Fields.Call_Duration.ToString, GetType(Integer)))
                ' This overload reuses the existing CallRecord field definition from the cr
                ' indexer and only gives it the view name, instead of spelling out table, column
                ' and type.
                m_DbFields.Add(cr(CallRecord.Fields.Minutes), CallRecordArchiveList.Fields.Minutes.ToString)
                ' The billed history link GUID is published under the name Billed.
                m_DbFields.Add(New DBField(cr.TableName, cr.Fn(CallRecord.Fields.BilledHistoryGUID), CallRecordArchiveList.Fields.Billed.ToString, GetType(Guid)))
                m_DbFields.Add(cr(CallRecord.Fields.Date_Called), CallRecordArchiveList.Fields.Date_Called.ToString)
                ' Bill_To_Date comes from the BilledHistory definition rather than the call
                ' record.
                m_DbFields.Add(bh(BilledHistory.Fields.Bill_To_Date), CallRecordArchiveList.Fields.Bill_To_Date.ToString)
                m_DbFields.Add(cr(CallRecord.Fields.CallReasonGuid), CallRecordArchiveList.Fields.CallReasonGuid.ToString)
                m_DbFields.Add(cr(CallRecord.Fields.Attempts), CallRecordArchiveList.Fields.Attempts.ToString)
                m_DbFields.Add(cr(CallRecord.Fields.CallSeq), CallRecordArchiveList.Fields.CallSeq.ToString)
                m_DbFields.Add(cr(CallRecord.Fields.ModeName), CallRecordArchiveList.Fields.ModeName.ToString)
                m_DbFields.Add(cr(CallRecord.Fields.DurationGeneratesAction), CallRecordArchiveList.Fields.DurationGeneratesAction.ToString)

                ' The added order is the default display order stated above, so inserting a field
                ' in the middle moves every later column.
                Return m_DbFields
            End Function

            ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Lazy build: the first call fills m_DbFields and later calls return that same
                    ' instance without rebuilding.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Looks a field up by the text of its enum member; this works only because GetFields
            ''' names each field with Fields.X.ToString.
            ''' </summary>
            ReadOnly Property ViewFieldItem(whichField As Fields) As Utilities.DBField
                Get
                    ' Goes through ViewFields so an unfilled cache is built before the lookup.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    ' Both interface names for the view resolve to the same shared view name.
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Fetches the archive Call_Duration column name with Fn's True flag and hands it to
            ''' CallRecordList.MinutesString with False, which produces the minutes expression text.
            ''' </summary>
            Private Function MinutesString() As String
                Dim cr As New CallRecordArchive
                Dim SourceCallDurationField As String
                SourceCallDurationField = cr.Fn(CallRecord.Fields.Call_Duration, True)

                Dim str As String = CallRecordList.MinutesString(SourceCallDurationField, False)

                Return str
            End Function

        End Class
     
    End Class
End Namespace
