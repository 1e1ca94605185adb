' Lets a user describe a range of switch port names with a mask plus beginning and ending names,
' and then either generate new port detail records or delete matching existing ones.
' PortRangeSpecification holds one in-memory range row that the form edits. It checks the mask
' against both names, and it either expands the range into a port detail DataSet or builds a
' search over existing ports. Expansion works like an odometer: NumberRangeText steps decimal or
' hex digit groups from right to left and carries into the next group when one wraps. A
' PortRangeActionBase subclass, chosen by PortRangeAction, decides whether preview and save insert
' or delete, and it shows the specification's warning event in a message box.
Option Strict On
Option Explicit On

Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Microsoft.SqlServer.MessageBox
Imports Infragistics.Win.UltraWinGrid

#Region " Class Frm Switch Port Add Range "
Public Class FrmSwitchPortAddRange

#Region " Class Port Range Specification "
    ''' <summary>
    ''' Owns the range row and all mask rules. ValidateRange must pass before
    ''' GenerateRecordsFromRange walks the names, and GenerateRecordsFromRange calls it itself.
    ''' </summary>
    Public Class PortRangeSpecification

#Region " Class Allowed Mask Characters "
        ''' <summary>
        ''' Mask symbols that are accepted. Two literal kinds require the same character at that
        ''' position in both names. Two group starters choose decimal or hex. Three continuation
        ''' symbols each extend the group started before them by one digit. Any other symbol is
        ''' rejected by both ValidateRange and GetNextPortName.
        ''' </summary>
        Private Class AllowedMaskCharacters
            Public Const LiteralSymbol As Char = " "c
            Public Const LiteralText As Char = Chr(65)
            Public Const NumberStart As Char = Chr(78)
            Public Const HexStart As Char = Chr(72)
            Public Const SecondDigit As Char = Chr(50)
            Public Const ThirdDigit As Char = Chr(51)
            Public Const FourthDigit As Char = Chr(52)
        End Class
#End Region

#Region " Class Number Range Text "
        ''' <summary>
        ''' Holds the start, end and current text of one digit group while the mask is walked.
        ''' ValidateRange appends digits left to right, and GetNextPortName inserts them right to
        ''' left.
        ''' </summary>
        Private Class NumberRangeText
            Public Enum NumberFormat
                Hex
                StandardBase10
            End Enum

            ''' <summary>
            ''' Used only as the initial capacity of the three builders.
            ''' </summary>
            Private m_maskLength As Integer

            ''' <summary>
            ''' With p_doInitialize False the builders stay Nothing, so IsInitialized is False and
            ''' range checks are skipped until a group starter calls InitializeNumberRangeObjects.
            ''' </summary>
            Public Sub New(ByVal p_maskLength As Integer, ByVal p_doInitialize As Boolean)
                m_maskLength = p_maskLength

                If p_doInitialize Then
                    InitializeNumberRangeObjects()
                End If
            End Sub

            Public StartNumber As System.Text.StringBuilder
            Public EndNumber As System.Text.StringBuilder
            Public CurrentNumber As System.Text.StringBuilder
            ''' <summary>
            ''' InitializeNumberRangeObjects does not reset this flag, so it persists across all
            ''' groups of one GetNextPortName call. Once a group advances, every group to its left
            ''' keeps its current value.
            ''' </summary>
            Public StopIncrementing As Boolean

            Public ReadOnly Property IsInitialized() As Boolean
                Get
                    Return Not StartNumber Is Nothing
                End Get
            End Property

            Public Sub InitializeNumberRangeObjects()
                StartNumber = New System.Text.StringBuilder(m_maskLength)
                EndNumber = New System.Text.StringBuilder(m_maskLength)
                CurrentNumber = New System.Text.StringBuilder(m_maskLength)
            End Sub

            ''' <summary>
            ''' After this, IsInitialized is False, so a following range check returns early; a
            ''' literal uses this to close a group.
            ''' </summary>
            Public Sub DestroyNumberRangeObjects()
                StartNumber = Nothing
                EndNumber = Nothing
                CurrentNumber = Nothing
            End Sub

            Public Sub AppendStartAndEndDigit(ByVal chrStart As Char, ByVal chrEnd As Char)
                StartNumber.Append(chrStart)
                EndNumber.Append(chrEnd)
            End Sub

            Public Sub InsertStartEndAndCurrentDigit(ByVal chrStart As Char, ByVal chrEnd As Char, ByVal chrCurrent As Char, Optional ByVal index As Integer = 0)
                StartNumber.Insert(index, chrStart)
                EndNumber.Insert(index, chrEnd)
                CurrentNumber.Insert(index, chrCurrent)
            End Sub

            ''' <summary>
            ''' Compares the whole group as one number, not digit by digit. Decimal start "19" and
            ''' end "20" passes even though the last digit falls, while start "20" and end "15"
            ''' throws.
            ''' </summary>
            Public Sub ValidateEndNumberIsEqualOrGreaterThanStartNumber(ByVal format As NumberFormat)
                If Not IsInitialized Then Return

                Dim strStartNumber As String = StartNumber.ToString()
                Dim strEndNumber As String = EndNumber.ToString()

                If GetNumberByFormat(strStartNumber, format) > GetNumberByFormat(strEndNumber, format) Then
                    Throw New ApplicationException("Invalid number range:  " & strStartNumber & " in starting port is greater than " & strEndNumber & " in ending port.")
                End If
            End Sub

            Private Function GetFormatNumberPrefix(ByVal format As NumberFormat) As String
                Dim strReturnValue As String

                If format = NumberFormat.Hex Then
                    strReturnValue = "&H"
                Else
                    strReturnValue = String.Empty
                End If

                Return strReturnValue
            End Function

            ''' <summary>
            ''' Prefixing "&amp;H" lets CLng parse hex text, so "1F" becomes "&amp;H1F", which is
            ''' 31. Decimal text is converted as it is.
            ''' </summary>
            Private Function GetNumberByFormat(ByVal rawNumberText As String, ByVal format As NumberFormat) As Long
                Return CLng(GetFormattedNumberText(rawNumberText, format))
            End Function

            Private Function GetFormattedNumberText(ByVal rawNumberText As String, ByVal format As NumberFormat) As String
                Return GetFormatNumberPrefix(format) & rawNumberText
            End Function

            ''' <summary>
            ''' Hex returns uppercase digits without leading zeros, so a short result is padded with
            ''' '0' back to the group width; a longer result is returned unshortened. For example,
            ''' hex 15 at width 2 is "F", padded to two characters.
            ''' </summary>
            Private Function FormatNumberAsRawText(ByVal number As Long, ByVal format As NumberFormat, ByVal length As Integer) As String
                Dim strResultText As String

                If format = NumberFormat.Hex Then
                    strResultText = Hex(number)
                Else
                    strResultText = number.ToString()
                End If

                If strResultText.Length < length Then
                    strResultText = StringManip.PadRightJustified(strResultText, length, "0"c, False)
                End If

                Return strResultText
            End Function

            Private Function IncrementTextNumber(ByVal rawNumberText As String, ByVal format As NumberFormat, ByVal incBy As Long) As String
                Dim lngNumber As Long = GetNumberByFormat(rawNumberText, format)
                Dim lngNewNumber As Long = lngNumber + incBy

                Return FormatNumberAsRawText(lngNewNumber, format, rawNumberText.Length)
            End Function

            ''' <summary>
            ''' Returns the current text unchanged when a group to the right already advanced, or
            ''' when start equals end (a fixed group that passes the carry left). Otherwise it adds
            ''' one. Decimal current "07" within "00".."15" gives "08" and sets StopIncrementing.
            ''' Current "15" gives 16, which is above 15, so it returns the start "00" and leaves
            ''' the flag False, carrying into the group to the left.
            ''' </summary>
            Public Function GetNextNumber(ByVal format As NumberFormat) As String
                Dim strCurrentNumber As String = CurrentNumber.ToString()

                If StopIncrementing Then Return strCurrentNumber
                If StartNumber.ToString() = EndNumber.ToString() Then Return strCurrentNumber

                Dim strNextNumber As String = IncrementTextNumber(strCurrentNumber, format, 1L)

                If GetNumberByFormat(strNextNumber, format) > GetNumberByFormat(EndNumber.ToString(), format) Then
                    Return StartNumber.ToString()
                End If

                StopIncrementing = True

                Return strNextNumber
            End Function
        End Class
#End Region

#Region " Warning Event Arguments "
        Public Class WarningEventArgs
            Inherits EventArgs

            Public Sub New(ByVal p_warningText As String)
                WarningText = p_warningText
            End Sub

            Public Property WarningText() As String
                Get
                    Return m_warningText
                End Get
                Set(ByVal value As String)
                    m_warningText = value
                End Set
            End Property
            Private m_warningText As String
        End Class
#End Region

        ''' <summary>
        ''' Raised by GenerateRecordsFromRange when the record cap cuts a range short;
        ''' PortRangeActionBase turns it into a message box.
        ''' </summary>
        Public Event WarningNotification(ByVal sender As Object, ByVal e As WarningEventArgs)

#Region " Constructor "
        ''' <summary>
        ''' Builds a dataset from the SwitchManagePortRange schema with constraints off and adds
        ''' exactly one row; every other member reads that row through m_helpRange.Values. The
        ''' group's saved mask is copied only when it is not empty. Start option and bad flag are
        ''' preset, so the search and the generated records have values even if the user never edits
        ''' them.
        ''' </summary>
        Public Sub New(ByVal p_helpPortGroup As Common.Helpers.Switch.Port.Group)
            MyBase.New()

            m_helpPortGroup = p_helpPortGroup

            Dim infoPortRange As New Common.Schema.InMemory.SwitchManagePortRange
            Dim dsPortRange As DataSet = Common.Schema.Utility.GetDatasetFromSchema(infoPortRange, False, False)
            dsPortRange.EnforceConstraints = False

            m_helpRange = New Common.Helpers.Switch.Port.ManageRange(dsPortRange)

            m_helpRange.NewRow()

            If m_helpPortGroup.Values.PortRangeMask <> String.Empty Then
                m_helpRange.Values.PortMask = m_helpPortGroup.Values.PortRangeMask
            End If

            m_helpRange.Values.StartOption = Common.Schema.PortDetail.StartOption.UserDefined
            m_helpRange.Values.Bad = False

            m_helpRange.AddCurrentRow()
        End Sub
#End Region

        Private m_helpRange As Common.Helpers.Switch.Port.ManageRange
        Private m_helpPortGroup As Common.Helpers.Switch.Port.Group

        Public ReadOnly Property PortGroupGUID() As System.Guid
            Get
                Return m_helpPortGroup.Values.GUID
            End Get
        End Property

        Public ReadOnly Property DataSetForRange() As System.Data.DataSet
            Get
                Return m_helpRange.Table.DataSet
            End Get
        End Property

        ''' <summary>
        ''' Matches existing port details with the same card type, start option, bad flag, card name
        ''' and service type whose port name lies between the beginning and ending names. The name
        ''' bounds are plain string comparisons, so they do not follow the mask's group-by-group
        ''' stepping.
        ''' </summary>
        Public Function BuildPortDetailSearch() As Search.Group
            Dim grpSearch As New Search.Group()
            Dim infoPortDetail As New Common.Schema.PortDetail
            grpSearch.AddItemToSearch(New Search.Item(infoPortDetail.Fn(Common.Schema.PortDetail.Fields.Card_Type, False), "=", CByte(m_helpRange.Values.CardType), DbType.Byte))
            grpSearch.AddItemToSearch(New Search.Item(infoPortDetail.Fn(Common.Schema.PortDetail.Fields.Start_Option, False), "=", CByte(m_helpRange.Values.StartOption), DbType.Byte))
            grpSearch.AddItemToSearch(New Search.Item(infoPortDetail.Fn(Common.Schema.PortDetail.Fields.Bad, False), "=", m_helpRange.Values.Bad, DbType.Boolean))
            grpSearch.AddItemToSearch(New Search.Item(infoPortDetail.Fn(Common.Schema.PortDetail.Fields.Card_Name, False), "=", m_helpRange.Values.CardName, DbType.String))
            grpSearch.AddItemToSearch(New Search.Item(infoPortDetail.Fn(Common.Schema.PortDetail.Fields.Port_Name, False), ">=", m_helpRange.Values.BeginningPortName, DbType.String))
            grpSearch.AddItemToSearch(New Search.Item(infoPortDetail.Fn(Common.Schema.PortDetail.Fields.Port_Name, False), "<=", m_helpRange.Values.EndingPortName, DbType.String))
            grpSearch.AddItemToSearch(New Search.Item(infoPortDetail.Fn(Common.Schema.PortDetail.Fields.Multi_Mode_Service_Type, False), "=", CByte(m_helpRange.Values.MultiModeServiceType), DbType.Byte))

            Return grpSearch
        End Function

        ''' <summary>
        ''' Walks the mask and both names in parallel and throws ApplicationException at the first
        ''' violation. A group starter checks the group before it, switches the format and starts
        ''' fresh buffers. Continuation symbols check their placement and digit validity, then
        ''' extend the group. The last group is checked after the loop because no literal or starter
        ''' follows to close it.
        ''' </summary>
        Public Sub ValidateRange()
            Dim strMask As Char() = m_helpRange.Values.PortMask.ToCharArray()
            Dim strStartNumber As Char() = m_helpRange.Values.BeginningPortName.ToCharArray()
            Dim strEndNumber As Char() = m_helpRange.Values.EndingPortName.ToCharArray()

            ' Equal lengths let every later step index all three arrays by the same position.
            If strMask.Length = 0 Then Throw New ApplicationException("The mask is not filled out.")
            If strMask.Length <> strStartNumber.Length Then Throw New ApplicationException("The length of the mask must be the same as the length of the beginning range.")
            If strMask.Length <> strEndNumber.Length Then Throw New ApplicationException("The length of the mask must be the same as the length of the ending range.")

            ' format and lastMaskChr carry state between positions: the active group's base, and
            ' the previous mask symbol used by the continuation rules.
            Dim format As NumberRangeText.NumberFormat
            Dim lastMaskChr As Char
            Dim rangeText As New NumberRangeText(strMask.Length, False)

            For index As Integer = 0 To strMask.Length - 1
                Dim maskCharacter As Char = strMask(index)
                Dim startChr As Char = strStartNumber(index)
                Dim endChr As Char = strEndNumber(index)

                Select Case maskCharacter
                    'If the character is a literal, the beginning and ending range values must the same.
                    'Reset any number ranges.
                    Case AllowedMaskCharacters.LiteralSymbol, AllowedMaskCharacters.LiteralText
                        If startChr <> endChr Then
                            Throw New ApplicationException("The start range character, " & startChr.ToString() & " does not match the end range character, " & endChr.ToString())
                        End If

                        ' Checks the group that this literal closes before discarding it; if no
                        ' group is open, the call returns early.
                        rangeText.ValidateEndNumberIsEqualOrGreaterThanStartNumber(format)
                        rangeText.DestroyNumberRangeObjects()

                    'Hex values for each character must be a hex character.
                    'For all characters, the end range is greater than or equal to the start range.
                    Case AllowedMaskCharacters.HexStart ' "H"c
                        ' Runs before format changes, so the previous group is compared in its own
                        ' base; a decimal group followed by a hex group is checked as decimal.
                        rangeText.ValidateEndNumberIsEqualOrGreaterThanStartNumber(format)

                        format = NumberRangeText.NumberFormat.Hex

                        ValidateIsHexCharacter(startChr)
                        ValidateIsHexCharacter(endChr)

                        ' Fresh builders drop the previous group's digits so each group is
                        ' compared on its own.
                        rangeText.InitializeNumberRangeObjects()
                        rangeText.AppendStartAndEndDigit(startChr, endChr)

                    'Numeric values for each character must be numeric.
                    'For all characters, the end range is greater than or equal to the start range.
                    Case AllowedMaskCharacters.NumberStart ' "N"c
                        rangeText.ValidateEndNumberIsEqualOrGreaterThanStartNumber(format)

                        format = NumberRangeText.NumberFormat.StandardBase10

                        ValidateNumericCharacter(startChr)
                        ValidateNumericCharacter(endChr)

                        rangeText.InitializeNumberRangeObjects()
                        rangeText.AppendStartAndEndDigit(startChr, endChr)

                    ' Continuation digits are checked in the active group's base, so a hex digit
                    ' is accepted only inside a group started as hex.
                    Case AllowedMaskCharacters.SecondDigit
                        ValidateDigitMaskAndLiterals(maskCharacter, startChr, endChr, lastMaskChr, format)
                        rangeText.AppendStartAndEndDigit(startChr, endChr)

                    Case AllowedMaskCharacters.ThirdDigit
                        ValidateDigitMaskAndLiterals(maskCharacter, startChr, endChr, lastMaskChr, format)
                        rangeText.AppendStartAndEndDigit(startChr, endChr)

                    Case AllowedMaskCharacters.FourthDigit
                        ValidateDigitMaskAndLiterals(maskCharacter, startChr, endChr, lastMaskChr, format)
                        rangeText.AppendStartAndEndDigit(startChr, endChr)

                    Case Else
                        Throw New ApplicationException(maskCharacter.ToString() & " is not a valid mask character.")
                End Select

                ' Remembered for the next position, whose continuation rule looks only at the
                ' directly preceding mask symbol.
                lastMaskChr = maskCharacter
            Next

            rangeText.ValidateEndNumberIsEqualOrGreaterThanStartNumber(format)
        End Sub

#Region " Validate Digit Mask And Literals "
        Private Sub ValidateDigitMaskAndLiterals(ByVal chrMask As Char, ByVal chrStart As Char, ByVal chrEnd As Char, ByVal lastMaskChr As Char, ByVal format As NumberRangeText.NumberFormat)
            ValidateRange_ValidateLastDigit(chrMask, lastMaskChr, format)
            ValidateRange_ValidateRangeDigit(chrStart, format)
            ValidateRange_ValidateRangeDigit(chrEnd, format)
        End Sub
#End Region

#Region " Validate Range And Literals "
        ''' <summary>
        ''' SecondDigit must directly follow a group starter. Any other continuation symbol is
        ''' parsed as an integer and must be directly preceded by a mask symbol whose integer value
        ''' is one lower, so continuation symbols form an unbroken ascending run after their
        ''' starter.
        ''' </summary>
        Private Sub ValidateRange_ValidateLastDigit(ByVal chrDigit As Char, ByVal lastMaskChr As Char, ByVal format As NumberRangeText.NumberFormat)
            If chrDigit = AllowedMaskCharacters.SecondDigit Then
                Select Case lastMaskChr
                    Case AllowedMaskCharacters.HexStart, AllowedMaskCharacters.NumberStart
                    Case Else
                        Throw New ApplicationException("The " & AllowedMaskCharacters.SecondDigit.ToString() & " character must be preceeded by either " & AllowedMaskCharacters.HexStart.ToString() & " or " & AllowedMaskCharacters.NumberStart.ToString())
                End Select
            Else
                Dim digit As Integer = CInt(chrDigit.ToString()) - 1

                If CInt(lastMaskChr.ToString()) <> digit Then
                    Throw New ApplicationException("The " & chrDigit.ToString() & " character must be preceeded by " & digit.ToString())
                End If
            End If
        End Sub

        ''' <summary>
        ''' The base comes from the most recent group starter, so the same continuation symbol
        ''' accepts hex letters in one group and only decimal digits in another.
        ''' </summary>
        Private Sub ValidateRange_ValidateRangeDigit(ByVal chrDigit As Char, ByVal format As NumberRangeText.NumberFormat)
            If format = NumberRangeText.NumberFormat.Hex Then
                ValidateIsHexCharacter(chrDigit)
            Else
                ValidateNumericCharacter(chrDigit)
            End If
        End Sub
#End Region

#Region " Validate Numeric Character "
        Private Sub ValidateNumericCharacter(ByVal chrToTest As Char)
            If Not IsNumeric(chrToTest) Then
                Throw New ApplicationException(chrToTest.ToString() & " is not a valid numeric digit.")
            End If
        End Sub
#End Region

#Region " Validate Is Hex Character "
        Private Sub ValidateIsHexCharacter(ByVal chrToTest As Char)
            If Not IsHexCharacter(chrToTest) Then
                Throw New ApplicationException(chrToTest.ToString() & " is not a valid Hexidecimal digit.")
            End If
        End Sub

        ''' <summary>
        ''' VB's IsNumeric accepts "&amp;H"-prefixed hexadecimal text, so a single character passes
        ''' only when it is a hex digit.
        ''' </summary>
        Private Function IsHexCharacter(ByVal chrToTest As Char) As Boolean
            Return IsNumeric("&H" & chrToTest.ToString())
        End Function
#End Region

        ''' <summary>
        ''' Emits one port detail row per name, starting at the beginning name and stepping with
        ''' GetNextPortName until it returns empty after the ending name. Each row copies every
        ''' column the range row shares with the port detail table, then gets a new GUID, this
        ''' group's GUID, its name and the range's service type. When the beginning name equals the
        ''' ending name, exactly one row is produced.
        ''' </summary>
        Public Function GenerateRecordsFromRange() As DataSet
            ValidateRange()

            Dim infoPortDetail As New Common.Schema.PortDetail
            Dim dsPorts As DataSet = Common.Schema.Utility.GetDatasetFromSchema(infoPortDetail, False, False)
            Dim portHelper As New Common.Helpers.Switch.Port.Detail(dsPorts)
            Dim maskChars As Char() = m_helpRange.Values.PortMask.ToCharArray()
            Dim startNumber As Char() = m_helpRange.Values.BeginningPortName.ToCharArray()
            Dim endNumber As Char() = m_helpRange.Values.EndingPortName.ToCharArray()
            Dim mstServiceType As Common.Schema.PortDetail.MultiModeServiceType = m_helpRange.Values.MultiModeServiceType

            Dim strPortName As String = New String(startNumber)
            Dim intRecordsInserted As Integer = 0

            ' The loop stops after 5000 rows, but the warning is raised only if another name was
            ' still pending, so a range of exactly 5000 names finishes without a warning.
            Const intMaxRecords As Integer = 5000

            While strPortName <> String.Empty
                portHelper.NewRow()

                ' Columns are matched by name; columns that exist only in the range table are
                ' skipped.
                For Each columnHelper As DataColumn In m_helpRange.Table.Columns
                    If Not portHelper.Table.Columns.Contains(columnHelper.ColumnName) Then
                        Continue For
                    End If

                    portHelper.CurrentRow(columnHelper.ColumnName) = m_helpRange.CurrentRow(columnHelper)
                Next

                portHelper.Values.GUID = Guid.NewGuid()
                portHelper.Values.PortGroupGUID = m_helpPortGroup.Values.GUID
                portHelper.Values.PortName = strPortName
                portHelper.Values.MultiModeServiceType = mstServiceType

                portHelper.AddCurrentRow()

                strPortName = GetNextPortName(strPortName, startNumber, endNumber, maskChars)

                intRecordsInserted += 1

                If intRecordsInserted >= intMaxRecords AndAlso strPortName <> String.Empty Then
                    RaiseEvent WarningNotification(Me, New WarningEventArgs("Too many results in range.  Only the first 5000 port names were generated."))
                    Exit While
                End If
            End While

            Return dsPorts
        End Function

        ''' <summary>
        ''' Builds the successor name right to left in one pass, or returns empty once the current
        ''' name equals the ending name, ignoring case. Take a two-digit decimal group, a literal
        ''' and a one-digit decimal group, with beginning "01-1" and ending "02-3". From "01-3", the
        ''' right group wraps 3 to its start 1 and carries, the literal is copied, and the left
        ''' group steps "01" to "02", giving "02-1".
        ''' </summary>
        Private Function GetNextPortName(ByVal currentPortName As String, ByVal startRange As Char(), ByVal endRange As Char(), ByVal mask As Char()) As String
            If String.Equals(currentPortName, New String(endRange), StringComparison.OrdinalIgnoreCase) Then Return String.Empty

            Dim portChars As Char() = currentPortName.ToCharArray()
            Dim sbNewPort As System.Text.StringBuilder = New System.Text.StringBuilder(currentPortName.Length)
            ' One instance serves all groups, so its StopIncrementing flag can pass the "already
            ' advanced" state leftwards.
            Dim rangeText As New NumberRangeText(mask.Length, True)

            For index As Integer = mask.Length - 1 To 0 Step -1
                Dim maskCharacter As Char = mask(index)
                Dim startChr As Char = startRange(index)
                Dim endChr As Char = endRange(index)
                Dim currentChr As Char = portChars(index)

                Select Case maskCharacter
                    Case AllowedMaskCharacters.LiteralSymbol, AllowedMaskCharacters.LiteralText
                        ' Copies the ending name's character; validation guarantees it equals the
                        ' beginning name's character.
                        sbNewPort.Insert(0, endChr)

                    Case AllowedMaskCharacters.HexStart
                        rangeText.InsertStartEndAndCurrentDigit(startChr, endChr, currentChr, 0)
                        sbNewPort.Insert(0, rangeText.GetNextNumber(NumberRangeText.NumberFormat.Hex))

                        ' A starter is the leftmost symbol of its group, so once its value is
                        ' emitted the buffers are cleared for the group to the left.
                        rangeText.InitializeNumberRangeObjects()

                    Case AllowedMaskCharacters.NumberStart
                        rangeText.InsertStartEndAndCurrentDigit(startChr, endChr, currentChr, 0)
                        sbNewPort.Insert(0, rangeText.GetNextNumber(NumberRangeText.NumberFormat.StandardBase10))

                        rangeText.InitializeNumberRangeObjects()

                    ' Continuation digits are only buffered here; the group's value is emitted
                    ' when its starter is reached further left.
                    Case AllowedMaskCharacters.SecondDigit, AllowedMaskCharacters.ThirdDigit, AllowedMaskCharacters.FourthDigit
                        rangeText.InsertStartEndAndCurrentDigit(startChr, endChr, currentChr, 0)

                    Case Else
                        Throw New ApplicationException(maskCharacter.ToString() & " is not a valid mask character.")
                End Select
            Next

            ' Built only by inserting at index 0, so the characters end up in mask order even
            ' though the loop runs backwards.
            Return sbNewPort.ToString()

        End Function
    End Class
#End Region

#Region " Port Range Action Manager "
    Public Enum PortRangeAction
        AddRange
        DeleteRange
    End Enum

    Private Interface IPortRangeActionManager
        Sub GeneratePreview(ByVal grdPreview As GridControl)
        Sub SaveRange()
    End Interface

    ''' <summary>
    ''' Each manager owns its own PortRangeSpecification built from the port group, and the form
    ''' reaches it through RangeResult. Declaring it WithEvents lets the base handle
    ''' WarningNotification for both subclasses.
    ''' </summary>
    Private MustInherit Class PortRangeActionBase
        Implements IPortRangeActionManager

        Public ReadOnly Property RangeResult() As PortRangeSpecification
            Get
                Return m_rangeResult
            End Get
        End Property
        Private WithEvents m_rangeResult As PortRangeSpecification

        Public Sub New(ByVal p_helpPortGroup As Common.Helpers.Switch.Port.Group)
            MyBase.New()

            m_rangeResult = New PortRangeSpecification(p_helpPortGroup)
        End Sub

        Public MustOverride Sub GeneratePreview(ByVal grdPreview As GridControl) Implements IPortRangeActionManager.GeneratePreview
        Public MustOverride Sub SaveRange() Implements IPortRangeActionManager.SaveRange

        Private Sub m_rangeResult_WarningNotification(ByVal sender As Object, ByVal e As PortRangeSpecification.WarningEventArgs) Handles m_rangeResult.WarningNotification
            DisplayMessage.Show(e.WarningText, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

    End Class

    Private Class PortAddRangeManager
        Inherits PortRangeActionBase

        Public Sub New(ByVal p_helpPortGroup As Common.Helpers.Switch.Port.Group)
            MyBase.New(p_helpPortGroup)
        End Sub

        ''' <summary>
        ''' Generation reruns on each preview, so the grid shows the range as it is currently
        ''' entered.
        ''' </summary>
        Public Overrides Sub GeneratePreview(ByVal grdPreview As GridControl)
            Dim dsPortsPreview As DataSet = RangeResult.GenerateRecordsFromRange()
            grdPreview.InitControl(dsPortsPreview)
        End Sub

        ''' <summary>
        ''' Records are regenerated rather than taken from the preview, so they get new GUIDs. The
        ''' dataset is handed to the "PortDetail.INSERT" model state through the controller.
        ''' </summary>
        Public Overrides Sub SaveRange()
            Dim dsPortRange As DataSet = RangeResult.GenerateRecordsFromRange()
            Dim mcPortRange As New ModelState("PortDetail.INSERT")
            mcPortRange.HashTable("DataSet") = dsPortRange
            WinController.TransferControl(mcPortRange)
        End Sub
    End Class

    Private Class PortDeleteRangeManager
        Inherits PortRangeActionBase

        Private m_treeDeletePreview As ControlUtilities.GridTreeController.UniqueGridTreeController

        Public Sub New(ByVal p_helpPortGroup As Common.Helpers.Switch.Port.Group)
            MyBase.New(p_helpPortGroup)
        End Sub

        Public Overrides Sub GeneratePreview(ByVal grdPreview As GridControl)
            ' Disposes the earlier tree controller so each preview replaces, rather than adds, a
            ' controller on the grid.
            ObjectHelper.DisposeExistingObject(m_treeDeletePreview)
            m_treeDeletePreview = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdPreview.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("PortDetail.LIST"))

            Dim lstParams As New List(Of UniqueModelStateItem)
            ' The preview lists ports of this group that match the range search.
            lstParams.Add(New UniqueModelStateItem("GUID", RangeResult.PortGroupGUID, DbType.Guid))
            lstParams.Add(New UniqueModelStateItem("SearchController_SearchGroup", RangeResult.BuildPortDetailSearch()))

            m_treeDeletePreview.LoadData(lstParams)
        End Sub

        Public Overrides Sub SaveRange()
            Dim grpSearch As Search.Group = RangeResult.BuildPortDetailSearch()
            Dim infoPortDetail As New Common.Schema.PortDetail
            ' Adds the port group's GUID to the range criteria so the delete covers only this
            ' group's ports.
            grpSearch.AddItemToSearch(New Search.Item(infoPortDetail.Fn(Common.Schema.PortDetail.Fields.PortGroupGUID, False), "=", RangeResult.PortGroupGUID, DbType.Guid))

            Dim mcDeleteRange As New ModelState("PortDetail.DELETE.RangeBySearch")
            mcDeleteRange.HashTable("SearchController_SearchGroup") = grpSearch
            WinController.TransferControl(mcDeleteRange)

            ' The count is read from "ReturnValue" in the same hashtable after the transfer
            ' returns.
            Dim intNumDeleted As Integer = CInt(mcDeleteRange.HashTable("ReturnValue"))
            DisplayMessage.ShowMessage(intNumDeleted.ToString() & " port(s) were deleted successfully.", MsgBoxStyle.Information)
        End Sub

    End Class

    ''' <summary>
    ''' Sets the window caption and OK button text for the chosen action before returning its
    ''' manager; any other value throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Function NewPortRangeActionManager(ByVal p_helpPortGroup As Common.Helpers.Switch.Port.Group, ByVal p_portRangeAction As PortRangeAction) As PortRangeActionBase
        Select Case p_portRangeAction
            Case PortRangeAction.AddRange
                Me.Text = "Add Port Range"
                btnOK.Text = "&Add Range"
                Return New PortAddRangeManager(p_helpPortGroup)

            Case PortRangeAction.DeleteRange
                Me.Text = "Delete Port Range"
                btnOK.Text = "&Delete Range"
                Return New PortDeleteRangeManager(p_helpPortGroup)

            Case Else
                Throw New ArgumentOutOfRangeException("p_portRangeAction", p_portRangeAction.ToString(), "The value, " & p_portRangeAction.ToString() & " was not recognized.")
        End Select
    End Function
#End Region

    Private m_portRangeActionManager As PortRangeActionBase
    Private Property PortRangeActionManager() As PortRangeActionBase
        Get
            Return m_portRangeActionManager
        End Get

        Set(ByVal value As PortRangeActionBase)
            m_portRangeActionManager = value
        End Set
    End Property


    ''' <summary>
    ''' Chains to the private constructor so the designer controls exist before the factory sets
    ''' their text. The range dataset is then handed to amcPortRange with 0 as its second argument,
    ''' and three lookup columns are flagged as preloaded dropdowns.
    ''' </summary>
    Public Sub New(ByVal p_helpPortGroup As Common.Helpers.Switch.Port.Group, ByVal p_portRangeAction As PortRangeAction)
        Me.New()

        PortRangeActionManager = NewPortRangeActionManager(p_helpPortGroup, p_portRangeAction)

        Dim dsRange As DataSet = RangeResult.DataSetForRange
        amcPortRange.Initialize(dsRange, 0, False)

        Display.Properties.ColumnDropdownIsPreloaded(dsRange.Tables(0).Columns(Common.Schema.PortDetail.Fields.Card_Type.ToString())) = True
        Display.Properties.ColumnDropdownIsPreloaded(dsRange.Tables(0).Columns(Common.Schema.PortDetail.Fields.Start_Option.ToString())) = True
        Display.Properties.ColumnDropdownIsPreloaded(dsRange.Tables(0).Columns(Common.Schema.PortDetail.Fields.Multi_Mode_Service_Type.ToString())) = True

    End Sub

    ''' <summary>
    ''' Valid only after the public constructor has set the manager; before that,
    ''' PortRangeActionManager is Nothing.
    ''' </summary>
    Public ReadOnly Property RangeResult() As PortRangeSpecification
        Get
            Return PortRangeActionManager.RangeResult
        End Get
    End Property

    Private Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ReturnRangeIfGood()
    End Sub

    ''' <summary>
    ''' Closing with OK does not save anything; this separate public call has the manager regenerate
    ''' or search from the range row.
    ''' </summary>
    Public Sub SaveRange()
        PortRangeActionManager.SaveRange()
    End Sub

#Region " Validate Range "
    ''' <summary>
    ''' Returns False after the required-field check fails. Mask problems instead throw from
    ''' RangeResult.ValidateRange and reach the callers' Catch.
    ''' </summary>
    Private Function ValidateRange() As Boolean
        Me.amcPortRange.UpdateActiveCell()

        If Not amcPortRange.ValidateAMCData(True, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.") Then
            Return False
        End If

        RangeResult.ValidateRange()

        Return True
    End Function

    ''' <summary>
    ''' On any exception the dialog stays open and DialogResult is left unchanged.
    ''' </summary>
    Private Sub ReturnRangeIfGood()
        Try
            If Not ValidateRange() Then Return

            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch exError As Exception
            DisplayMessage.ShowErrorForm(Me, exError, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
#End Region

    Private Sub btnGeneratePreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGeneratePreview.Click
        GeneratePreview()
    End Sub

#Region " Generate Preview "
    ''' <summary>
    ''' Uses the same validation as OK, then lets the manager fill the grid: generated rows for add,
    ''' matching existing ports for delete.
    ''' </summary>
    Private Sub GeneratePreview()
        Try
            If Not ValidateRange() Then Return

            PortRangeActionManager.GeneratePreview(grdPreview)
        Catch exError As Exception
            DisplayMessage.ShowErrorForm(Me, exError, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
#End Region

End Class

#End Region
