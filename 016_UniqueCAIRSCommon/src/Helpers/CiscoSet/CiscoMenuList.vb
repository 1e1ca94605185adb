' Gives typed, property-based access to the columns of a DataTable shaped by the CiscoMenuList
' view schema, in place of raw DataRow indexing by name. After the base table is set up,
' AfterTableInitialized builds one FieldPositionClass that looks up every column's ordinal once.
' Each FieldValueClass pairs that shared position map with a single DataRow and reads or writes
' that row through the cached ordinals, turning DBNull into empty strings for the optional text
' columns. Assigning CurrentRow rebuilds the Values wrapper, while GetRowValues and
' GetAllRowValues build wrappers for other rows without changing CurrentRow. The position map has
' to exist before any wrapper is built, because each wrapper keeps the map instance it was given.
Imports Unique.CAIRS.Common.Schema.View

Namespace Helpers.CiscoSet

#Region "Class: CiscoMenuList"

   Public Class CiscoMenuList
      Inherits TableHelperBase(Of Schema.View.CiscoMenuList)

      ''' <summary>
      ''' Takes the table from the row itself, so a Nothing row throws NullReferenceException while
      ''' p_drData.Table is evaluated, before any other constructor runs.
      ''' </summary>
      Public Sub New(p_drData As DataRow)
         Me.New(p_drData, p_drData.Table)
      End Sub

      Public Sub New(p_dtData As DataTable)
         MyBase.New(p_dtData)
      End Sub

      ''' <summary>
      ''' Which table is picked out of the DataSet is left to the base constructor.
      ''' </summary>
      Public Sub New(p_ds As DataSet)
         MyBase.New(p_ds)
      End Sub

      ''' <summary>
      ''' The table is set up first and the row assigned only afterwards, because the CurrentRow
      ''' setter wraps the row with m_pos, which only AfterTableInitialized assigns. Nothing checks
      ''' that p_drData actually belongs to p_dtData.
      ''' </summary>
      Public Sub New(p_drData As DataRow, p_dtData As DataTable)
         Me.New(p_dtData)
         Me.CurrentRow = p_drData
      End Sub

      Public Sub New(p_sch As Schema.View.CiscoMenuList, p_dtData As DataTable)
         MyBase.New(p_sch, p_dtData)
      End Sub

      Public Sub New()
         MyBase.New()
      End Sub

      ''' <summary>
      ''' m_pos is assigned only here, and every FieldValueClass made later shares this one
      ''' instance. A wrapper built before a rebuild keeps the old map and its old ordinals.
      ''' </summary>
      Protected Overrides Sub AfterTableInitialized()
         m_pos = New FieldPositionClass(Me)
      End Sub

      ''' <summary>
      ''' Overridden so that the typed wrapper always follows the current row. The base row is
      ''' stored first, then a fresh FieldValueClass is built for it. Clearing the row to Nothing
      ''' also clears Values.
      ''' </summary>
      Public Overrides Property CurrentRow As DataRow
         Get
            Return MyBase.CurrentRow
         End Get
         Set(value As DataRow)
            MyBase.CurrentRow = value
            If (value Is Nothing) Then
               m_values = Nothing
            Else
               m_values = New FieldValueClass(m_pos, value)
            End If
         End Set
      End Property

      ''' <summary>
      ''' The cached wrapper for CurrentRow. It is Nothing until a row is assigned, and again after
      ''' the row is cleared, so callers must check it before reading fields.
      ''' </summary>
      Public ReadOnly Property Values As FieldValueClass
         Get
            Return m_values
         End Get
      End Property

      ''' <summary>
      ''' Column ordinals shared by every wrapper that this helper creates.
      ''' </summary>
      Private m_pos As FieldPositionClass
      Private m_values As FieldValueClass

      ''' <summary>
      ''' Builds a wrapper for any row and leaves CurrentRow alone. The row is not checked against
      ''' Table. A row from a table whose columns are in a different order would be read through the
      ''' wrong ordinals.
      ''' </summary>
      Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
         Return New FieldValueClass(m_pos, p_drData)
      End Function

      ''' <summary>
      ''' Wraps every row of Table in collection order, and an empty table gives an empty list. Rows
      ''' marked deleted but not yet accepted are still included, and reading a field of such a row
      ''' throws DeletedRowInaccessibleException, so filter with IsDeleted first.
      ''' </summary>
      Public Function GetAllRowValues() As List(Of FieldValueClass)
         Dim lst As New List(Of FieldValueClass)
         For Each dr As DataRow In Me.Table.Rows
            lst.Add(GetRowValues(dr))
         Next
         Return lst
      End Function

#Region "Class: PositionClass"

      ''' <summary>
      ''' Looks up each column's ordinal in the parent's table once, at construction, so that later
      ''' reads index the row by number instead of by name.
      ''' </summary>
      Public Class FieldPositionClass

         Inherits PositionBase(Of CiscoMenuList)

         ''' <summary>
         ''' Friend, so only code in this assembly, such as AfterTableInitialized, can build a
         ''' position map.
         ''' </summary>
         Friend Sub New(p_parent As CiscoMenuList)
            MyBase.New(p_parent)
            SetPositionValues()
         End Sub

         ''' <summary>
         ''' The ordinals are read only once. Columns added, removed or reordered in the table
         ''' afterwards are not reflected in this map.
         ''' </summary>
         Private Sub SetPositionValues()
            Dim sch As New DTO.View.CiscoMenuList.SchemaName
            ' With no parent table this returns before anything is looked up, so every position
            ' keeps the Integer default of 0. Every field of a wrapper would then address column
            ' 0.
            If (Parent.Table Is Nothing) Then Return
            ' Each column name comes from the view's schema-name object, and GetColumnPosition's
            ' result is stored as the index later used on the DataRow.
            m_posGUID = GetColumnPosition(sch.FnGUID(False))
            m_posCUCMGUID = GetColumnPosition(sch.FnCUCMGUID(False))
            m_posSwitchGUID = GetColumnPosition(sch.FnSwitchGUID(False))
            m_posSwitch_Name = GetColumnPosition(sch.FnSwitchName(False))
            m_posMAC_Address = GetColumnPosition(sch.FnMACAddress(False))
            m_posPhone_Model = GetColumnPosition(sch.FnPhoneModel(False))
            m_posPhone_Template = GetColumnPosition(sch.FnPhoneTemplate(False))
            m_posDirectory_Number = GetColumnPosition(sch.FnDirectoryNumber(False))
            m_posButton_Number = GetColumnPosition(sch.FnButtonNumber(False))
            m_posEnd_User = GetColumnPosition(sch.FnEndUser(False))
            m_posDevice_Name = GetColumnPosition(sch.FnDeviceName(False))
            m_posDescription = GetColumnPosition(sch.FnDescription(False))
            m_posDevice_Pool = GetColumnPosition(sch.FnDevicePool(False))
            m_posIP_Address = GetColumnPosition(sch.FnIPAddress(False))
            m_posCUCM_Miscellaneous_1 = GetColumnPosition(sch.FnCUCMMiscellaneous1(False))
            m_posCUCM_Miscellaneous_2 = GetColumnPosition(sch.FnCUCMMiscellaneous2(False))
            m_posCUCM_Miscellaneous_3 = GetColumnPosition(sch.FnCUCMMiscellaneous3(False))
            m_posCUCM_Miscellaneous_4 = GetColumnPosition(sch.FnCUCMMiscellaneous4(False))
            m_posCUCM_Miscellaneous_5 = GetColumnPosition(sch.FnCUCMMiscellaneous5(False))
         End Sub

         ''' <summary>
         ''' One ordinal per exposed column, nineteen in all, and SetPositionValues is the only code
         ''' that writes them.
         ''' </summary>
         Private m_posGUID As Integer
         Private m_posCUCMGUID As Integer
         Private m_posSwitchGUID As Integer
         Private m_posSwitch_Name As Integer
         Private m_posMAC_Address As Integer
         Private m_posPhone_Model As Integer
         Private m_posPhone_Template As Integer
         Private m_posDirectory_Number As Integer
         Private m_posButton_Number As Integer
         Private m_posEnd_User As Integer
         Private m_posDevice_Name As Integer
         Private m_posDescription As Integer
         Private m_posDevice_Pool As Integer
         Private m_posIP_Address As Integer
         Private m_posCUCM_Miscellaneous_1 As Integer
         Private m_posCUCM_Miscellaneous_2 As Integer
         Private m_posCUCM_Miscellaneous_3 As Integer
         Private m_posCUCM_Miscellaneous_4 As Integer
         Private m_posCUCM_Miscellaneous_5 As Integer

         ''' <summary>
         ''' Read-only, so wrappers can use the ordinals but never change them; each accessor below
         ''' has the same form.
         ''' </summary>
         Public ReadOnly Property PosGUID As Integer
            Get
               Return m_posGUID
            End Get
         End Property

         Public ReadOnly Property PosCUCMGUID As Integer
            Get
               Return m_posCUCMGUID
            End Get
         End Property

         Public ReadOnly Property PosSwitchGUID As Integer
            Get
               Return m_posSwitchGUID
            End Get
         End Property

         Public ReadOnly Property PosSwitch_Name As Integer
            Get
               Return m_posSwitch_Name
            End Get
         End Property

         Public ReadOnly Property PosMAC_Address As Integer
            Get
               Return m_posMAC_Address
            End Get
         End Property

         Public ReadOnly Property PosPhone_Model As Integer
            Get
               Return m_posPhone_Model
            End Get
         End Property

         Public ReadOnly Property PosPhone_Template As Integer
            Get
               Return m_posPhone_Template
            End Get
         End Property

         Public ReadOnly Property PosDirectory_Number As Integer
            Get
               Return m_posDirectory_Number
            End Get
         End Property

         Public ReadOnly Property PosButton_Number As Integer
            Get
               Return m_posButton_Number
            End Get
         End Property

         Public ReadOnly Property PosEnd_User As Integer
            Get
               Return m_posEnd_User
            End Get
         End Property

         Public ReadOnly Property PosDevice_Name As Integer
            Get
               Return m_posDevice_Name
            End Get
         End Property

         Public ReadOnly Property PosDescription As Integer
            Get
               Return m_posDescription
            End Get
         End Property

         Public ReadOnly Property PosDevice_Pool As Integer
            Get
               Return m_posDevice_Pool
            End Get
         End Property

         Public ReadOnly Property PosIP_Address As Integer
            Get
               Return m_posIP_Address
            End Get
         End Property

         Public ReadOnly Property PosCUCM_Miscellaneous_1 As Integer
            Get
               Return m_posCUCM_Miscellaneous_1
            End Get
         End Property

         Public ReadOnly Property PosCUCM_Miscellaneous_2 As Integer
            Get
               Return m_posCUCM_Miscellaneous_2
            End Get
         End Property

         Public ReadOnly Property PosCUCM_Miscellaneous_3 As Integer
            Get
               Return m_posCUCM_Miscellaneous_3
            End Get
         End Property

         Public ReadOnly Property PosCUCM_Miscellaneous_4 As Integer
            Get
               Return m_posCUCM_Miscellaneous_4
            End Get
         End Property

         Public ReadOnly Property PosCUCM_Miscellaneous_5 As Integer
            Get
               Return m_posCUCM_Miscellaneous_5
            End Get
         End Property

      End Class

#End Region 'EndRegion "Class: PositionClass"

#Region "Class: FieldValueClass"

      ''' <summary>
      ''' Binds one DataRow to the shared position map and converts between raw column values and
      ''' typed properties. It keeps a reference to the row, so every setter writes straight into
      ''' that row of the table.
      ''' </summary>
      Public Class FieldValueClass

         ''' <summary>
         ''' True for a row that was deleted in the table but not yet accepted. The current version
         ''' of such a row cannot be read, so check this before touching the other properties.
         ''' </summary>
         Public ReadOnly Property IsDeleted() As Boolean
            Get
               Return m_drCurrent.RowState = DataRowState.Deleted
            End Get
         End Property

         ''' <summary>
         ''' Both arguments are stored as given. A Nothing row or position map only fails on the
         ''' first property access.
         ''' </summary>
         Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
            m_pos = p_pos
            m_drCurrent = p_drCurrent
         End Sub

         Private m_pos As FieldPositionClass
         Private m_drCurrent As DataRow

         ''' <summary>
         ''' A required column: the getter uses DirectCast, so a DBNull value throws
         ''' InvalidCastException instead of returning Guid.Empty. CUCMGUID and SwitchGUID behave
         ''' the same way.
         ''' </summary>
         Public Property GUID() As Guid
            Get
               Return DirectCast(m_drCurrent(m_pos.PosGUID), Guid)
            End Get
            Set(value As Guid)
               m_drCurrent(m_pos.PosGUID) = value
            End Set
         End Property

         Public Property CUCMGUID() As Guid
            Get
               Return DirectCast(m_drCurrent(m_pos.PosCUCMGUID), Guid)
            End Get
            Set(value As Guid)
               m_drCurrent(m_pos.PosCUCMGUID) = value
            End Set
         End Property

         Public Property SwitchGUID() As Guid
            Get
               Return DirectCast(m_drCurrent(m_pos.PosSwitchGUID), Guid)
            End Get
            Set(value As Guid)
               m_drCurrent(m_pos.PosSwitchGUID) = value
            End Set
         End Property

         ''' <summary>
         ''' Read with DirectCast, so a DBNull value throws InvalidCastException. Unlike the
         ''' optional text properties, the setter writes whatever it is given without mapping empty
         ''' strings.
         ''' </summary>
         Public Property Switch_Name() As String
            Get
               Return DirectCast(m_drCurrent(m_pos.PosSwitch_Name), String)
            End Get
            Set(value As String)
               m_drCurrent(m_pos.PosSwitch_Name) = value
            End Set
         End Property

         ''' <summary>
         ''' Treats an empty string and DBNull as the same value. The getter returns String.Empty
         ''' for DBNull, and the setter stores DBNull for both "" and Nothing, because VB string
         ''' comparison treats Nothing as empty. For example, setting "" and reading back gives "",
         ''' while " " is stored and returned unchanged. ToString also lets a non-string column be
         ''' read as text.
         ''' </summary>
         Public Property MAC_Address() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosMAC_Address) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosMAC_Address).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosMAC_Address) = value
               Else
                  m_drCurrent(m_pos.PosMAC_Address) = DBNull.Value
               End If
            End Set
         End Property

         ''' <summary>
         ''' Same required form as Switch_Name: a DBNull value throws InvalidCastException, and so
         ''' does Phone_Template below.
         ''' </summary>
         Public Property Phone_Model() As String
            Get
               Return DirectCast(m_drCurrent(m_pos.PosPhone_Model), String)
            End Get
            Set(value As String)
               m_drCurrent(m_pos.PosPhone_Model) = value
            End Set
         End Property

         Public Property Phone_Template() As String
            Get
               Return DirectCast(m_drCurrent(m_pos.PosPhone_Template), String)
            End Get
            Set(value As String)
               m_drCurrent(m_pos.PosPhone_Template) = value
            End Set
         End Property

         Public Property Directory_Number() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosDirectory_Number) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosDirectory_Number).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosDirectory_Number) = value
               Else
                  m_drCurrent(m_pos.PosDirectory_Number) = DBNull.Value
               End If
            End Set
         End Property

         ''' <summary>
         ''' DirectCast needs the boxed value to be exactly Integer. Both DBNull and a column held
         ''' as another numeric type, such as Short or Long, throw InvalidCastException.
         ''' </summary>
         Public Property Button_Number() As Integer
            Get
               Return DirectCast(m_drCurrent(m_pos.PosButton_Number), Integer)
            End Get
            Set(value As Integer)
               m_drCurrent(m_pos.PosButton_Number) = value
            End Set
         End Property

         ''' <summary>
         ''' Uses the same empty-to-DBNull mapping as MAC_Address, and so does every later string
         ''' property in this class.
         ''' </summary>
         Public Property End_User() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosEnd_User) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosEnd_User).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosEnd_User) = value
               Else
                  m_drCurrent(m_pos.PosEnd_User) = DBNull.Value
               End If
            End Set
         End Property

         Public Property Device_Name() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosDevice_Name) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosDevice_Name).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosDevice_Name) = value
               Else
                  m_drCurrent(m_pos.PosDevice_Name) = DBNull.Value
               End If
            End Set
         End Property

         ''' <summary>
         ''' Like the columns around it, this round-trips an empty value as DBNull. Whitespace is
         ''' neither trimmed nor treated as empty.
         ''' </summary>
         Public Property Description() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosDescription) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosDescription).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosDescription) = value
               Else
                  m_drCurrent(m_pos.PosDescription) = DBNull.Value
               End If
            End Set
         End Property

         Public Property Device_Pool() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosDevice_Pool) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosDevice_Pool).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosDevice_Pool) = value
               Else
                  m_drCurrent(m_pos.PosDevice_Pool) = DBNull.Value
               End If
            End Set
         End Property

         Public Property IP_Address() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosIP_Address) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosIP_Address).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosIP_Address) = value
               Else
                  m_drCurrent(m_pos.PosIP_Address) = DBNull.Value
               End If
            End Set
         End Property

         ''' <summary>
         ''' The five miscellaneous columns share one shape: each reads DBNull as "" and clears to
         ''' DBNull when set to an empty string or Nothing.
         ''' </summary>
         Public Property CUCM_Miscellaneous_1() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosCUCM_Miscellaneous_1) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosCUCM_Miscellaneous_1).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosCUCM_Miscellaneous_1) = value
               Else
                  m_drCurrent(m_pos.PosCUCM_Miscellaneous_1) = DBNull.Value
               End If
            End Set
         End Property

         Public Property CUCM_Miscellaneous_2() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosCUCM_Miscellaneous_2) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosCUCM_Miscellaneous_2).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosCUCM_Miscellaneous_2) = value
               Else
                  m_drCurrent(m_pos.PosCUCM_Miscellaneous_2) = DBNull.Value
               End If
            End Set
         End Property

         Public Property CUCM_Miscellaneous_3() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosCUCM_Miscellaneous_3) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosCUCM_Miscellaneous_3).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosCUCM_Miscellaneous_3) = value
               Else
                  m_drCurrent(m_pos.PosCUCM_Miscellaneous_3) = DBNull.Value
               End If
            End Set
         End Property

         Public Property CUCM_Miscellaneous_4() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosCUCM_Miscellaneous_4) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosCUCM_Miscellaneous_4).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosCUCM_Miscellaneous_4) = value
               Else
                  m_drCurrent(m_pos.PosCUCM_Miscellaneous_4) = DBNull.Value
               End If
            End Set
         End Property

         Public Property CUCM_Miscellaneous_5() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosCUCM_Miscellaneous_5) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosCUCM_Miscellaneous_5).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosCUCM_Miscellaneous_5) = value
               Else
                  m_drCurrent(m_pos.PosCUCM_Miscellaneous_5) = DBNull.Value
               End If
            End Set
         End Property

      End Class

#End Region 'EndRegion "Class: FieldValueClass"

   End Class

#End Region 'EndRegion "Class: CiscoMenuList"

End Namespace
