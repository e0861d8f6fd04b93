Imports System.Text
Imports lbDrawEngine.lbnUtilities
Imports priraRex.lbnFiles
Namespace lbDrawEngine.LbnCodeHelper.CodeConvert
''' <summary>
''' Only the ID, name and note go through Read/Write. FormulaText is kept apart, in the root file's
''' long-buffer storage, through VBConvertFormulaList.
''' </summary>
Public Class VBConvertFormula
    Implements IReadWrite
    Public FormulaID As Long = 0  '函数ID号
    Public Name As String = ""     '名称
    Public Note As String = ""     '描述
    Public FormulaText As String = ""    '代码
    Public TextChanged As Boolean = False   '代码文本是否改变
    ''' <summary>
    ''' The field order (Int64, then two strings) must stay the same as in Write.
    ''' </summary>
    Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        FormulaID = rd.ReadInt64
        Name = rd.ReadString
        Note = rd.ReadString
    End Sub
    Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        wt.Write(FormulaID)
        wt.Write(Name)
        wt.Write(Note)
    End Sub
End Class
''' <summary>
''' Formulas are keyed by FormulaID and persisted as one named subfile inside the root file given to
''' the constructor.
''' </summary>
Public Class VBConvertFormulaList
    Inherits MyKeyListBase(Of Long, VBConvertFormula)
    Implements IReadWrite
    Private m_RootFile As priraRex.lbnFiles.FRootFile = Nothing
    Private m_SubFileName As String = "_VBConvert_Formula_Head_File_"
    ''' <summary>
    ''' Set when Read throws. SaveTo then refuses to write, so a partly read list cannot overwrite
    ''' the stored subfile.
    ''' </summary>
    Private m_ReadFailed As Boolean = False
    ''' <summary>
    ''' This offset is added to FormulaID to form the storage key for formula text, so ID 5 maps to
    ''' key 99910000000005.
    ''' </summary>
    Public Const C_StartKeyID = 99910000000000
    ReadOnly Property SubFileName() As String
        Get
            Return m_SubFileName
        End Get
    End Property
    ''' <summary>
    ''' The format is an Int32 count followed by that many items. An item whose ID is already
    ''' present is dropped, so the first one wins. On any exception, the items read so far stay, the
    ''' failure flag is set and a message box is shown instead of rethrowing.
    ''' </summary>
    Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        Me.Clear()
        m_ReadFailed = False
        Try
            Dim iCount As Int32 = rd.ReadInt32
            Dim oItem As VBConvertFormula
            For i As Integer = 0 To iCount - 1
                oItem = New VBConvertFormula()
                oItem.Read(rd)
                If Not ContainsKey(oItem.FormulaID) Then
                    Add(oItem.FormulaID, oItem)
                End If
            Next
        Catch ext As Exception
            m_ReadFailed = True
            MsgBox(ext.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        Dim iCount As Int32 = Count
        ' The count comes first so that Read knows how many items follow.
        wt.Write(iCount)
        For i As Int32 = 0 To UBound
            Values(i).Write(wt)
        Next
    End Sub
    ''' <summary>
    ''' The subfile is loaded only if the root file already has one with this name; otherwise the
    ''' list starts empty.
    ''' </summary>
    Sub New(ByVal oRootFile As FRootFile)
        m_RootFile = oRootFile
        If oRootFile.SubFileManager.SubfileInfoList.ContainsName(Me.SubFileName) Then
            Dim oSubFile As priraRex.lbnFiles.FSubfile = oRootFile.SubFileManager.OpenExist(Me.SubFileName)
            Dim rd As System.IO.BinaryReader = oSubFile.OpenBinaryReader()
            Me.Read(rd)
            rd.Close()
        End If
    End Sub
    Public Sub SaveTo()
        If m_ReadFailed Then Return
        Dim oSubFile As priraRex.lbnFiles.FSubfile = RootFile.SubFileManager.OpenOrCreate(Me.SubFileName)
        Dim wt As System.IO.BinaryWriter = oSubFile.OpenBinaryWriter(False)
        Me.Write(wt)
        wt.Flush()
        wt.Close()
    End Sub
    ReadOnly Property RootFile() As FRootFile
        Get
            Return m_RootFile
        End Get
    End Property
    ''' <summary>
    ''' Looks up the buffer under FormulaID plus the offset and decodes it with Encoding.Default. It
    ''' returns an empty string when no buffer is stored. SaveFormulaText must keep using the same
    ''' encoding and key.
    ''' </summary>
    Function GetFormulaText(ByVal oFormula As VBConvertFormula) As String
        Dim sCode() As Byte = Nothing
        If RootFile.sysobjects_storage.GetLongBuffer(oFormula.FormulaID + C_StartKeyID, sCode) Then
            Return Text.Encoding.Default.GetString(sCode)
        End If
        Return ""
    End Function
    Sub SaveFormulaText(ByVal oFormula As VBConvertFormula)
        Dim sCode() As Byte = Text.Encoding.Default.GetBytes(oFormula.FormulaText)
        RootFile.sysobjects_storage.SetLongBuffer(oFormula.FormulaID + C_StartKeyID, sCode)
    End Sub
    ''' <summary>
    ''' Returns the highest FormulaID, or 0 when the list is empty or every ID is 0 or below.
    ''' </summary>
    Function GetMaxID() As Long
        Dim iMax As Long = 0
        Dim oItem As VBConvertFormula
        For i As Int32 = 0 To UBound
            oItem = Values(i)
            If iMax < oItem.FormulaID Then iMax = oItem.FormulaID
        Next
        Return iMax
    End Function
End Class
End Namespace
