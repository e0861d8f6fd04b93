Namespace lbnDB
Public Class CFormItem
    Public LabelText As String = ""
    Public Sub New(Optional ByVal sLabelText As String = "")
        LabelText = sLabelText
    End Sub
End Class

''' <summary>
''' Holds two sets of connection settings plus a view suffix, persists them to a binary file through
''' Read and Write, and lets the user edit them in a logon dialog. EncryptedSave picks the file
''' layout, so the reading instance must use the same setting as the writing one.
''' </summary>
Public Class CConnectInfo
    Implements beldeLio.IReadWrite
    Public AccessDBFileName As String = "", ServerName As String = "", UserID As String = "", Pwd As String = "", InitDatabase As String = ""
    Public Server2 As String = "", User2 As String = "", Pwd2 As String = "", InitDatabase2 As String = "", ScalaViewPostfix As String = "H100VIEW"
    Public FileName As String = ""
    Public DefaultDatabase As String = ""
    Public Changed As Boolean = False
    Public EncryptedSave As Boolean = True
    ''' <summary>
    ''' Each of these items is set only by SetVisibleOfServer2, from a non-empty label; HasServer2
    ''' checks whether any of them exists.
    ''' </summary>
    Public FormItem_Server2 As CFormItem, FormItem_User2 As CFormItem
    Public FormItem_Pwd2 As CFormItem, FormItem_InitDatabase2 As CFormItem, FormItem_ScalaViewPostfix As CFormItem
#Region " Inherited IReadWrite "
    Private Const C_HeadMark As Integer = 1009876
    Private Const C_HeaderText As String = "conection version 1.0"
    ''' <summary>
    ''' Resets the nine connection strings only. AccessDBFileName, FileName, DefaultDatabase,
    ''' Changed and the form items keep their values.
    ''' </summary>
    Public Sub Clear()
        ServerName = "" : UserID = "" : Pwd = "" : InitDatabase = ""
        Server2 = "" : User2 = "" : Pwd2 = "" : InitDatabase2 = "" : ScalaViewPostfix = ""
    End Sub
    Public Sub Read(rd As System.IO.BinaryReader) Implements beldeLio.IReadWrite.Read
        ' Plain layout: nine length-prefixed strings, in the same order Write uses. Reordering
        ' either list alone shifts every later field.
        If EncryptedSave = False Then
            ServerName = rd.ReadString
            UserID = rd.ReadString
            Pwd = rd.ReadString
            InitDatabase = rd.ReadString
            Server2 = rd.ReadString
            User2 = rd.ReadString
            Pwd2 = rd.ReadString
            InitDatabase2 = rd.ReadString
            ScalaViewPostfix = rd.ReadString
            Return
        End If

        Dim iHeadMark As Integer = 0
        ' A stream shorter than five bytes cannot hold the four-byte mark and a string, so the
        ' settings are blanked instead. Length needs a seekable stream, such as the FileStream
        ' from ReadFile.
        If rd.BaseStream.Length < 5 Then
            Clear() : Return
        End If
        iHeadMark = rd.ReadInt32
        ' With any other mark nothing is read and all fields keep their earlier values.
        If iHeadMark = C_HeadMark Then
            Dim ciphered_text As String = rd.ReadString, as_text As String = ""
            Decipher("654321", ciphered_text, as_text)
            ' Pieces are positional: piece 0 is the header text and pieces 1 to 9 map to the
            ' fields in Write's order. A value that itself contained "|" would split and shift
            ' every later field. If there are fewer than ten pieces, the fields past the end keep
            ' their earlier values.
            Dim vArray() As String = as_text.Split("|")
            Dim i As Integer
            For i = 0 To vArray.GetUpperBound(0)
                Select Case i
                    Case 0
                    Case 1 : ServerName = Trim(vArray(i))
                    Case 2 : UserID = Trim(vArray(i))
                    Case 3 : Pwd = Trim(vArray(i))
                    Case 4 : InitDatabase = Trim(vArray(i))
                    Case 5 : Server2 = Trim(vArray(i))
                    Case 6 : User2 = Trim(vArray(i))
                    Case 7 : Pwd2 = Trim(vArray(i))
                    Case 8 : InitDatabase2 = Trim(vArray(i))
                    Case 9 : ScalaViewPostfix = Trim(vArray(i))
                End Select
            Next i
        End If
    End Sub
    Public Sub Write(wt As System.IO.BinaryWriter) Implements beldeLio.IReadWrite.Write
        If EncryptedSave = False Then
            wt.Write(ServerName)
            wt.Write(UserID)
            wt.Write(Pwd)
            wt.Write(InitDatabase)
            wt.Write(Server2)
            wt.Write(User2)
            wt.Write(Pwd2)
            wt.Write(InitDatabase2)
            wt.Write(ScalaViewPostfix)
            Return
        End If

        ' Joins the header and nine fields with "|" into ten pieces, matching the index mapping in
        ' Read. to_text must start empty because Cipher appends to it.
        Dim to_text As String = "", as_text As String = C_HeaderText & "|" & ServerName & "|" & UserID & "|" & Pwd & "|" & InitDatabase
        as_text = as_text & "|" & Server2 & "|" & User2 & "|" & Pwd2 & "|" & InitDatabase2 & "|" & ScalaViewPostfix
        ' Cipher keeps only characters 32 to 126, so any other character in a field is lost when
        ' saving.
        Cipher("654321", as_text, to_text)
        wt.Write(C_HeadMark)
        wt.Write(to_text)
    End Sub
#End Region
#Region " encrypt / decrypt "
    '-----------
    ' Encipher
    '-----------
    Public Sub Cipher(ByVal password As String, _
     ByVal from_text As String, _
     ByRef to_text As String)

        ' Get the password's numeric value.
        Dim code As Integer
        ' The same password always gives the same code, so Decipher can reseed identically.
        code = NumericPassword(password)

        ' Get the RNG seed value.
        Rnd(-1)
        ' Rnd(-1) followed by Randomize(code) resets the VB generator to a sequence fixed by code.
        ' Decipher repeats both calls, so it draws the same r for each kept character in the same
        ' order.
        Randomize(code)

        ' Encode the plaintext.
        Dim text_len As Short = Len(from_text)
        ' Appends to the caller's to_text without clearing it first. Characters outside 32 to 126
        ' are skipped and consume no random number.
        For i As Short = 1 To text_len
            ' Get the next character from the plaintext.
            Dim ch As Short = Asc(Mid$(from_text, CInt(i), 1))

            ' Encode this character if it is printable.
            If (ch >= 32) And (ch <= 126) Then
                ' Translate into the range [0, 94].
                ch = ch - 32

                ' Translate using the random number generator.
                Dim r As Integer = Int(96 * Rnd())
                ' r ranges from 0 to 95. For example, 'A' (65) becomes 33; with r = 70, (33 + 70)
                ' Mod 95 = 8, and 8 + 32 = 40 gives '('.
                ch = (ch + r) Mod 95

                ' Translate back into the range [32, 126].
                ch = ch + 32

                ' Add the character to the ciphertext.
                to_text = to_text & Chr(ch)
            End If
        Next i
    End Sub

    ' Decipher.
    Public Sub Decipher(ByVal password As String, _
     ByVal from_text As String, ByRef to_text As String)
        ' Get the password's numeric value.
        Dim code As Integer = NumericPassword(password)

        ' Get the RNG seed value.
        Rnd(-1)
        ' Must reproduce Cipher's reseeding exactly, or every r differs and the text comes out
        ' scrambled.
        Randomize(code)

        ' Decode the ciphertext.
        Dim text_len As Short = Len(from_text)
        ' Unlike Cipher, this starts the output fresh.
        to_text = ""

        ' Characters outside 32 to 126 are dropped and draw no random number, which keeps the r
        ' sequence aligned with Cipher for the kept characters.
        For i As Short = 1 To text_len
            ' Get the next character from the ciphertext.
            Dim ch As Short = Asc(Mid$(from_text, CInt(i), 1))

            ' Decode this character if it is printable.
            If (ch >= 32) And (ch <= 126) Then
                ' Translate into the range [0, 94].
                ch = ch - 32

                ' Translate using the random number generator.
                Dim r As Integer = Int(96 * Rnd())
                ' VB Mod keeps the sign of the dividend, so the result can be negative. From
                ' Cipher's example: 8 - 70 = -62, and -62 Mod 95 = -62.
                ch = (ch - r) Mod 95
                ' Continuing the example: -62 + 95 = 33, and 33 + 32 = 65 gives 'A' back.
                If ch < 0 Then ch = ch + 95

                ' Translate back into the range [32, 126].
                ch = ch + 32

                ' Add the character to the plaintext.
                to_text = to_text & Chr(ch)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Folds the password characters into one Integer seed. Each character is XORed in at two bit
    ''' offsets: the first steps by 7 modulo 19, the second by 13 modulo 23. The largest term, 255 *
    ''' 2^22, still fits in an Integer.
    ''' </summary>
    Private Function NumericPassword(ByVal password As String) As Integer
        Dim pass_code, shift_value1, shift_value2 As Integer
        Dim i As Short
        Dim ch As Integer
        Dim pass_len As Short = Len(password)
        For i = 1 To pass_len
            ch = Asc(Mid$(password, CInt(i), 1))
            ' The power gives a Double, which is converted back to an integer for the Xor.
            pass_code = pass_code Xor ch * 2 ^ shift_value1
            pass_code = pass_code Xor ch * 2 ^ shift_value2
            shift_value1 = (shift_value1 + 7) Mod 19
            shift_value2 = (shift_value2 + 13) Mod 23
        Next i
        Return (pass_code)
    End Function
#End Region
    ''' <summary>
    ''' Replaces any existing file with the output of Write. Any error only raises a message box and
    ''' is not passed to the caller.
    ''' </summary>
    Public Sub SaveFile(ByVal sFile As String)
        Try
            If System.IO.File.Exists(sFile) = True Then System.IO.File.Delete(sFile)
            Dim fs As System.IO.FileStream = New System.IO.FileStream(sFile, IO.FileMode.Create, IO.FileAccess.Write)
            Dim wt As System.IO.BinaryWriter = New System.IO.BinaryWriter(fs)
            ' The writer and stream are closed only on success. If Write throws, they are left for
            ' the garbage collector.
            Write(wt) : wt.Close() : fs.Close() : fs.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub ReadFile(ByVal sFile As String)
        ' FileName is recorded even when the file is missing or fails to load.
        FileName = sFile
        Try
            ' A missing file is not an error: the current values stay as they are.
            If System.IO.File.Exists(sFile) <> True Then Return
            Using fs As System.IO.FileStream = New System.IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.Read)
                Dim wt As System.IO.BinaryReader = New System.IO.BinaryReader(fs)
                Read(wt) : wt.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True, and sets Changed, for any dialog result other than Cancel, including results
    ''' other than OK. oParent is passed to ShowDialog as the owner.
    ''' </summary>
    Public Function EditConnectInfo(Optional ByVal oParent As Object = Nothing) As Boolean
        Dim oFrm As New lbfrmSetProgramLogon, result As Windows.Forms.DialogResult
        oFrm.Init(Me, False)
        If oParent Is Nothing Then
            result = oFrm.ShowDialog()
        Else
            result = oFrm.ShowDialog(oParent)
        End If
        ' Changed is overwritten on every call, so a Cancel here clears an earlier True.
        If result <> Windows.Forms.DialogResult.Cancel Then
            Changed = True
        Else
            Changed = False
        End If
        Return Changed
    End Function
    ''' <summary>
    ''' Opens the same dialog with Init's second argument set to True; the dialog result is ignored
    ''' and Changed is not touched.
    ''' </summary>
    Public Sub DisplayConnectInfo(Optional ByVal oParent As Object = Nothing)
        Dim oFrm As New lbfrmSetProgramLogon, result As Windows.Forms.DialogResult
        oFrm.Init(Me, True)
        If oParent Is Nothing Then
            result = oFrm.ShowDialog()
        Else
            result = oFrm.ShowDialog(oParent)
        End If
    End Sub
    Public Sub SetValues(ByVal sServerName As String, ByVal sUserID As String, ByVal sPwd As String, ByVal sInitDatabase As String)
        ServerName = sServerName
        UserID = sUserID
        Pwd = sPwd
        InitDatabase = sInitDatabase
    End Sub
    Public Sub SetValueOfServer2(ByVal sServer2 As String, ByVal sUser2 As String, ByVal sPwd2 As String, _
                                 ByVal sInitDatabase2 As String, ByVal sScalaViewPostfix As String)
        Me.Server2 = sServer2
        Me.User2 = sUser2
        Pwd2 = sPwd2
        InitDatabase2 = sInitDatabase2
        ScalaViewPostfix = sScalaViewPostfix
    End Sub
    ''' <summary>
    ''' Rebuilds the form items: every item is cleared first, then one is created for each non-empty
    ''' label. Nothing strings have length 0, so they count as empty.
    ''' </summary>
    Public Sub SetVisibleOfServer2(ByVal lblServer2 As String, ByVal lblUser2 As String, ByVal lblPwd2 As String, _
                                   ByVal lblInitDatabase2 As String, ByVal lblScalaViewPostfix As String)
        ClearFormItems()
        If Len(lblServer2) > 0 Then FormItem_Server2 = New CFormItem(lblServer2)
        If Len(lblUser2) > 0 Then FormItem_User2 = New CFormItem(lblUser2)
        If Len(lblPwd2) > 0 Then FormItem_Pwd2 = New CFormItem(lblPwd2)
        If Len(lblInitDatabase2) > 0 Then FormItem_InitDatabase2 = New CFormItem(lblInitDatabase2)
        If Len(lblScalaViewPostfix) > 0 Then FormItem_ScalaViewPostfix = New CFormItem(lblScalaViewPostfix)
    End Sub
    ''' <summary>
    ''' True as soon as any second-server form item exists, that is, when SetVisibleOfServer2 got at
    ''' least one non-empty label.
    ''' </summary>
    Public Function HasServer2() As Boolean
        If FormItem_Server2 IsNot Nothing Then Return True
        If FormItem_User2 IsNot Nothing Then Return True
        If FormItem_Pwd2 IsNot Nothing Then Return True
        If FormItem_InitDatabase2 IsNot Nothing Then Return True
        If FormItem_ScalaViewPostfix IsNot Nothing Then Return True
        Return False
    End Function
    Private Sub ClearFormItems()
        FormItem_Server2 = Nothing
        FormItem_User2 = Nothing
        FormItem_Pwd2 = Nothing
        FormItem_InitDatabase2 = Nothing
        FormItem_ScalaViewPostfix = Nothing
    End Sub
End Class


''' <summary>
''' Parses parameter markers out of SourceSql and rebuilds the SQL by replacing each marker with its
''' Value. Derived classes fill the values through UpdateParamValues.
''' </summary>
Public MustInherit Class CDynamicSqlBase
    Protected m_SourceSql As String = ""
    Protected m_ParamFields As New lbnDB.CParamFieldCollection
    Public MustOverride Sub UpdateParamValues(ByVal eValueOption As Enums.lbeValueOption)

    Public Property SourceSql() As String
        Get
            Return m_SourceSql
        End Get
        Set(ByVal Value As String)
            ' Assigning the same text again skips the reparse, so values already set on
            ' ParamFields survive.
            If m_SourceSql <> Value Then
                m_SourceSql = Value
                ProcessSourceSql()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds ParamFields from every match of CParamField.ParamFdRegularPattern, in the order the
    ''' matches occur. Any previous fields and their values are discarded.
    ''' </summary>
    Protected Sub ProcessSourceSql()
        Dim Regex As New Text.RegularExpressions.Regex(CParamField.ParamFdRegularPattern, _
         Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Multiline), Matchs As Text.RegularExpressions.MatchCollection
        Dim oParamField As CParamField, oMatchItem As Text.RegularExpressions.Match
        Matchs = Regex.Matches(m_SourceSql)
        m_ParamFields.Clear()
        Dim s As String = ""
        For i As Integer = 0 To Matchs.Count - 1
            oParamField = New CParamField : oMatchItem = Matchs.Item(i)
            oParamField.Name = oMatchItem.Value
            oParamField.StartPosition = oMatchItem.Index
            oParamField.MatchValue = oMatchItem.Value : oParamField.Length = oParamField.MatchValue.Length
            ' Each marker needs at least three characters before it, or Substring throws. When no
            ' "=" is found there, at least six are needed for the next check.
            oParamField.Value = "" : s = m_SourceSql.Substring(oParamField.StartPosition - 3, 3)
            ' CompareMethod.Text makes the checks case-insensitive. For a marker after "Name LIKE
            ' ", the three characters before it ("KE ") hold no "=", and the six (" LIKE ") hold
            ' "like", so IsLikeParam becomes True.
            If InStr(s, "=", CompareMethod.Text) > 0 Then
                oParamField.IsLikeParam = False
            Else
                s = m_SourceSql.Substring(oParamField.StartPosition - 6, 6)
                If InStr(s, "like", CompareMethod.Text) > 0 Then
                    oParamField.IsLikeParam = True
                Else
                    oParamField.IsLikeParam = False
                End If
            End If
            m_ParamFields.Add(oParamField)
        Next i
    End Sub
    Public ReadOnly Property ParamFields() As CParamFieldCollection
        Get
            Return m_ParamFields
        End Get
    End Property
    ''' <summary>
    ''' Sets the field directly rather than through SourceSql, so no reparse runs.
    ''' </summary>
    Public Sub Clear()
        m_SourceSql = ""
        m_ParamFields.Clear()
    End Sub
    ''' <summary>
    ''' Markers with an unset Value (still "") are simply removed from the result.
    ''' </summary>
    Public Overridable Function GetDestinationSql() As String
        Dim sSql As String = m_SourceSql
        Dim oParamField As CParamField
        ' Replaces from the last marker back to the first so earlier StartPositions stay valid.
        ' For example, with markers of length 4 at 10 and 30, filling the one at 10 with an
        ' 8-character value first would move the second marker to 34.
        For i As Integer = m_ParamFields.Count - 1 To 0 Step -1
            oParamField = m_ParamFields.Item(i)
            sSql = sSql.Remove(oParamField.StartPosition, oParamField.Length) _
             .Insert(oParamField.StartPosition, oParamField.Value)
        Next i
        Return sSql
    End Function
End Class


End Namespace


Namespace elriRel
''' <summary>
''' Exposes a Style's fore color and font through IFont. Every get and set goes straight to the
''' wrapped Style, so the wrapped Style must have a Font or the font members throw.
''' </summary>
Public Class OuterStyle
    Implements beldeLio.elriRel.IFont
    Private m_ObjectStyle As Style
    Public Sub New(ByVal value As Style)
        m_ObjectStyle = value
    End Sub

    ''' <summary>
    ''' Not part of IFont; it forwards to the wrapped Style.
    ''' </summary>
    Public Property ForeColor() As System.Drawing.Color
        Get
            Return m_ObjectStyle.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_ObjectStyle.ForeColor = Value
        End Set
    End Property

    Public Property Name() As String Implements IFont.Name
        Get
            Return m_ObjectStyle.Font.FontName
        End Get
        Set(ByVal Value As String)
            m_ObjectStyle.Font.FontName = Value
        End Set
    End Property

    Public Property Size() As Integer Implements IFont.Size
        Get
            Return m_ObjectStyle.Font.FontSize
        End Get
        Set(ByVal Value As Integer)
            m_ObjectStyle.Font.FontSize = Value
        End Set
    End Property

    Public Property FontStyle() As System.Drawing.FontStyle Implements IFont.FontStyle
        Get
            Return m_ObjectStyle.Font.FontStyle
        End Get
        Set(ByVal Value As System.Drawing.FontStyle)
            m_ObjectStyle.Font.FontStyle = Value
        End Set
    End Property
End Class

' ******************************************************************************************************
' Class Name            Style
' Description:          describes the style of an object
' Properties
' Methods
'    CopyFrom
'    SetBorders
' Members:
'    m_ForeColor                    of type Color
'    m_Font                         of type CFont
'    m_Alignment                    of type Alignment
'    m_Interior                     of type Interior
'    m_FormatText                   of type String
'    m_LeftBorder                   of type Border
'    m_TopBorder                    of type Border
'    m_RightBorder                  of type Border
'    m_BottomBorder                 of type Border
' Constructors:
'   1. New(bCreateObjects)
'   2. New(oStyle)
'   3. New(font, backColor, alignment, interior, format, borders...)
' Notes:
' Update History:
'   8/4/2005                         1.0.0
' ******************************************************************************************************
Public Class Style
    Implements IReadWrite

#Region " members "
    Friend m_ForeColor As System.Drawing.Color = System.Drawing.Color.Black
    Friend m_Font As CFont
    Friend m_Alignment As Alignment
    Friend m_Interior As Interior
    Friend m_LeftBorder As Border
    Friend m_TopBorder As Border
    Friend m_RightBorder As Border
    Friend m_BottomBorder As Border
    ''' <summary>
    ''' Lazy cache built by the Borders property; Read and Clear reset it to Nothing.
    ''' </summary>
    Private m_Borders As Borders
    Friend m_FormatText As String = ""
    ''' <summary>
    ''' Set to 1 by every constructor and by Clear; saved as a single byte by Write.
    ''' </summary>
    Friend m_ButtonEnabled As Byte = 1

#End Region

#Region " Public Constants and Shared Variables "
    Public Const DEFAULTFont_NAME As String = "Verdana"
    Public Const DEFAULTFont_SIZE As Single = 9
    Public Const DEFAULT_EXCEL_Format As String = "General"
    Public Shared ReadOnly DefaultFont As CFont = New CFont(DEFAULTFont_NAME, DEFAULTFont_SIZE, FontStyle.Regular)
    Public Shared ReadOnly DefaultAlignment As Alignment = New Alignment()
    Public Shared ReadOnly DefaultForeColor As Color = Color.Black
    Public Shared ReadOnly DefaultBorderColor As Color = Color.Gray
    Public Shared ReadOnly DefaultInterior As Interior = New Interior()
    ''' <summary>
    ''' Shared fields initialise in the order written, and New(True) reads DefaultBorderColor and
    ''' DefaultForeColor. This line must stay after those two, or the default style would pick up
    ''' empty colors.
    ''' </summary>
    Public Shared ReadOnly DefaultStyle As Style = New Style(True)
#End Region

#Region " Constructors and Standard Methods "
    ''' <summary>
    ''' True builds a full default: font, four thin gray continuous borders, a solid white interior,
    ''' and left/center alignment. False leaves all those objects Nothing, for Clone to fill.
    ''' </summary>
    Public Sub New(ByVal bCreateObjects As Boolean)
        If bCreateObjects Then
            m_Font = New CFont(DEFAULTFont_NAME, DEFAULTFont_SIZE, FontStyle.Regular)
            m_LeftBorder = New Border(DefaultBorderColor, Border.LineStyle.Continuous, Border.LineWeight.Thin)
            m_TopBorder = New Border(DefaultBorderColor, Border.LineStyle.Continuous, Border.LineWeight.Thin)
            m_RightBorder = New Border(DefaultBorderColor, Border.LineStyle.Continuous, Border.LineWeight.Thin)
            m_BottomBorder = New Border(DefaultBorderColor, Border.LineStyle.Continuous, Border.LineWeight.Thin)
            m_Interior = New Interior(Color.White, Color.White, elriRel.Interior.PatternStyle.Solid)
            m_Alignment = New Alignment(Enums.HorizontalAlignment.Left, Enums.VerticalAlignment.Center, 0, False)
        End If

        m_ForeColor = DefaultForeColor
        m_ButtonEnabled = 1
    End Sub
    Public Sub New(ByVal oStyle As Style)
        ' Clone receives Me ByRef, but Me is never Nothing, so this only runs CopyFrom. If oStyle
        ' is Nothing, nothing is copied and every object field stays Nothing.
        Clone(oStyle, Me)
    End Sub

    Public ReadOnly Property Borders() As Borders
        Get
            If m_Borders Is Nothing Then
                ' Built once from the border objects present at the time; later border changes
                ' must reset m_Borders, as Read and Clear do.
                m_Borders = New Borders(LeftBorder, TopBorder, RightBorder, BottomBorder)
            End If
            Return m_Borders
        End Get
    End Property
    ''' <summary>
    ''' Copies values into this style's own objects through each type's Clone, rather than sharing
    ''' the source's objects. A Nothing source is ignored.
    ''' </summary>
    Public Sub CopyFrom(ByVal oSourStyle As Style)
        If oSourStyle Is Nothing Then Exit Sub
        ForeColor = oSourStyle.ForeColor
        FormatText = oSourStyle.FormatText
        ButtonEnabled = oSourStyle.ButtonEnabled
        CFont.Clone(oSourStyle.Font, m_Font)
        Alignment.Clone(oSourStyle.Alignment, m_Alignment)
        Interior.Clone(oSourStyle.Interior, m_Interior)
        Border.Clone(oSourStyle.LeftBorder, m_LeftBorder)
        Border.Clone(oSourStyle.TopBorder, m_TopBorder)
        Border.Clone(oSourStyle.RightBorder, m_RightBorder)
        Border.Clone(oSourStyle.BottomBorder, m_BottomBorder)
    End Sub

    Public Shared Sub Clone(ByVal oSourStyle As Style, ByRef oDestStyle As Style)
        If oSourStyle Is Nothing Then Exit Sub
        ' Only a Nothing destination is replaced, with an empty New(False) style, before CopyFrom
        ' runs.
        If oDestStyle Is Nothing Then oDestStyle = New Style(False)
        oDestStyle.CopyFrom(oSourStyle)
    End Sub
#End Region

#Region "IReadWrite"
    ''' <summary>
    ''' Reads exactly what Write writes: the ARGB color, then seven flag-and-object pairs (font,
    ''' alignment, interior, left, top, right, bottom), then the button byte. A false flag leaves
    ''' the current object in place rather than clearing it.
    ''' </summary>
    Public Sub Read(rd As System.IO.BinaryReader) Implements IReadWrite.Read
        m_Borders = Nothing
        m_ForeColor = System.Drawing.Color.FromArgb(rd.ReadInt32)
        Dim bHasObj As Boolean = rd.ReadBoolean
        If bHasObj Then
            m_Font = New CFont
            m_Font.Read(rd)
        End If
        bHasObj = rd.ReadBoolean
        If bHasObj Then
            m_Alignment = New Alignment
            m_Alignment.Read(rd)
        End If
        bHasObj = rd.ReadBoolean
        If bHasObj Then
            m_Interior = New Interior
            m_Interior.Read(rd)
        End If

        bHasObj = rd.ReadBoolean
        If bHasObj Then
            m_LeftBorder = New Border
            m_LeftBorder.Read(rd)
        End If
        bHasObj = rd.ReadBoolean
        If bHasObj Then
            m_TopBorder = New Border
            m_TopBorder.Read(rd)
        End If
        bHasObj = rd.ReadBoolean
        If bHasObj Then
            m_RightBorder = New Border
            m_RightBorder.Read(rd)
        End If
        bHasObj = rd.ReadBoolean
        If bHasObj Then
            m_BottomBorder = New Border
            m_BottomBorder.Read(rd)
        End If

        m_ButtonEnabled = rd.ReadByte
    End Sub

    ''' <summary>
    ''' Each nested object is preceded by a Boolean presence flag so Read knows whether to construct
    ''' and read it. FormatText is not part of the stream.
    ''' </summary>
    Public Sub Write(wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        wt.Write(m_ForeColor.ToArgb)
        Dim bHasObj As Boolean = (m_Font IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_Font.Write(wt)
        bHasObj = (m_Alignment IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_Alignment.Write(wt)
        bHasObj = (m_Interior IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_Interior.Write(wt)

        bHasObj = (m_LeftBorder IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_LeftBorder.Write(wt)
        bHasObj = (m_TopBorder IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_TopBorder.Write(wt)
        bHasObj = (m_RightBorder IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_RightBorder.Write(wt)
        bHasObj = (m_BottomBorder IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_BottomBorder.Write(wt)

        wt.Write(m_ButtonEnabled)
    End Sub
#End Region

    ''' <summary>
    ''' Resets to an empty style: the fore color is black and ButtonEnabled is 1, and every nested
    ''' object is Nothing. FormatText keeps its value.
    ''' </summary>
    Public Sub Clear()
        m_Borders = Nothing
        m_Font = Nothing
        m_ForeColor = DefaultForeColor
        m_Alignment = Nothing
        m_Interior = Nothing
        m_LeftBorder = Nothing
        m_TopBorder = Nothing
        m_RightBorder = Nothing
        m_BottomBorder = Nothing
        m_ButtonEnabled = 1
    End Sub
    Public Sub CreateDefaultFont()
        m_Font = New CFont(DEFAULTFont_NAME, DEFAULTFont_SIZE, FontStyle.Regular)
    End Sub
    ''' <summary>
    ''' Stores the passed objects as the style's parts, with the fore color set to black. backColor,
    ''' both diagonal borders and notAllocEvent are not stored.
    ''' </summary>
    Public Sub New(ByVal font As CFont, ByVal backColor As System.Drawing.Color, _
                   ByVal alignment As Alignment, ByVal interior As Interior, ByVal format As String, _
                   ByVal leftBorder As Border, ByVal rightBorder As Border, _
                   ByVal topBorder As Border, ByVal bottomBorder As Border, _
                   ByVal diagonalLeftBorder As Border, ByVal diagonalRightBorder As Border, _
                    Optional ByVal notAllocEvent As Byte = 0)
        m_Font = font
        m_ForeColor = Color.Black
        m_FormatText = format
        m_Alignment = alignment
        m_Interior = interior
        m_LeftBorder = leftBorder
        m_RightBorder = rightBorder
        m_TopBorder = topBorder
        m_BottomBorder = bottomBorder
        m_ButtonEnabled = 1
    End Sub

#Region " properties "
    Public ReadOnly Property Alignment() As Alignment
        Get
            Return m_Alignment
        End Get
    End Property

    Public ReadOnly Property Font() As CFont
        Get
            Return m_Font
        End Get
    End Property

    Public Property ForeColor() As System.Drawing.Color
        Get
            Return m_ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_ForeColor = Value
        End Set
    End Property

    Public Property ButtonEnabled() As Byte
        Get
            Return m_ButtonEnabled
        End Get
        Set(ByVal Value As Byte)
            m_ButtonEnabled = Value
        End Set
    End Property

    Public ReadOnly Property Interior() As Interior
        Get
            Return m_Interior
        End Get
    End Property

    Public ReadOnly Property LeftBorder() As Border
        Get
            Return m_LeftBorder
        End Get
    End Property

    Public ReadOnly Property TopBorder() As Border
        Get
            Return m_TopBorder
        End Get
    End Property

    Public ReadOnly Property RightBorder() As Border
        Get
            Return m_RightBorder
        End Get
    End Property

    Public ReadOnly Property BottomBorder() As Border
        Get
            Return m_BottomBorder
        End Get
    End Property

    Public Property FormatText() As String
        Get
            Return m_FormatText
        End Get
        Set(ByVal Value As String)
            m_FormatText = Value
        End Set
    End Property
#End Region

#Region " methods "

    ''' <summary>
    ''' Each digit of the string sets one border's weight, in the order left, top, right, bottom.
    ''' Characters after the fourth are ignored. The border objects must exist, as after New(True),
    ''' or the first assignment throws.
    ''' </summary>
    Public Sub SetBorders(Optional ByVal sBorders As String = "111100")
        ' A non-numeric string, including an empty one, leaves all borders unchanged.
        If Not IsNumeric(sBorders) Then
            Exit Sub
        End If

        Dim i As Integer = 0, values() As String, oBorder As Border
        ReDim values(Len(sBorders) - 1)
        For i = 0 To UBound(values)
            values(i) = Mid(sBorders, (i + 1), 1)
        Next i

        For i = 0 To UBound(values)
            If i = 0 Then
                oBorder = LeftBorder
            ElseIf i = 1 Then
                oBorder = TopBorder
            ElseIf i = 2 Then
                oBorder = RightBorder
            ElseIf i = 3 Then
                oBorder = BottomBorder
            Else
                ' With the default "111100", the loop sets the four borders from "1111" and stops
                ' here at the fifth character.
                Exit Sub
            End If

            ' The digit character converts to the LineWeight value. Any weight other than None
            ' also makes the line continuous.
            oBorder.Weight = values(i)
            If oBorder.Weight <> Border.LineWeight.None Then oBorder.Style = Border.LineStyle.Continuous
            ' A "0" digit hides the border by setting its style to None, after the weight has been
            ' set.
            If values(i) = "0" Then oBorder.Style = Border.LineStyle.None

        Next i
    End Sub
#End Region
End Class
End Namespace
