' Wraps an OleDbCommand for running update statements over an OLE DB connection. The constructor
' asks the DB object for a command built from the SQL after OnGetUpdatingSql has processed it.
' Parameters are then added or refreshed by name, with values passed through SafeValue. The typed
' overload also maps the library's data types to OleDbType and turns images and files into byte
' arrays. ExecuteNonQuery then runs the command.
Imports System.Data.OleDb


Namespace lbnDB
Public Class lbcCommand_OleDB
    Inherits lbcCommandBase
    Protected m_UpdatingCommand As OleDbCommand = Nothing
    Public Sub New(ByVal oDB As lbcDBBase, ByVal sUpdatingSQL As String)
        MyBase.New(oDB, sUpdatingSQL)
        ' The SQL passes through OnGetUpdatingSql before the command is created, so GetCommandText
        ' returns the processed text rather than sUpdatingSQL.
        m_UpdatingCommand = DB.CreateCommand(OnGetUpdatingSql(sUpdatingSQL))
    End Sub
    Public Overrides Function GetCommandText() As String
        Return m_UpdatingCommand.CommandText
    End Function
    ''' <summary>
    ''' Calling again with the same name overwrites the existing parameter's value instead of adding
    ''' a duplicate, so one command can be run repeatedly with new values. OleDbCommand binds
    ''' parameters by position, so the order of the first calls fixes the binding order.
    ''' </summary>
    Public Overrides Sub AddParamWithValue(ByVal paramName As String, ByVal paramValue As Object)
        paramName = GenParamName(paramName)
        If Not m_UpdatingCommand.Parameters.Contains(paramName) Then
            m_UpdatingCommand.Parameters.AddWithValue(paramName, SafeValue(paramValue))
        Else
            m_UpdatingCommand.Parameters(paramName).Value = SafeValue(paramValue)
        End If
    End Sub

    Public Overrides Sub AddParamWithValue(ByVal paramName As String, ByVal paramValue As Object, ByVal eParamType As lbnDB.lbeDataType)
        paramName = GenParamName(paramName)
        Dim oParameter As OleDbParameter = Nothing

        If Not m_UpdatingCommand.Parameters.Contains(paramName) Then
            oParameter = m_UpdatingCommand.Parameters.Add(paramName, GetOleDataType(eParamType))
        Else
            oParameter = m_UpdatingCommand.Parameters(paramName)
            ' A reused parameter also gets its type reset, in case eParamType differs from the
            ' earlier call.
            oParameter.OleDbType = GetOleDataType(eParamType)
        End If
        Select Case eParamType
            Case lbnDB.lbeDataType.Image
                ' Images are stored as BMP-encoded bytes; files are stored as the bytes
                ' CFile.ReadFileToByteArray returns for paramValue.
                oParameter.Value = SafeValue(CFile.ImageToByteArray(CType(paramValue, Image), lbnDB.lbeImageFormat.Bmp))
            Case lbnDB.lbeDataType.File
                oParameter.Value = SafeValue(CFile.ReadFileToByteArray(paramValue))
            Case Else
                oParameter.Value = SafeValue(paramValue)
        End Select
    End Sub
    Public Overrides ReadOnly Property UpdatingCommand() As Object
        Get
            Return m_UpdatingCommand
        End Get
    End Property
    Public Overrides Function ExecuteNonQuery() As Integer
        Return m_UpdatingCommand.ExecuteNonQuery()
    End Function
    ''' <summary>
    ''' Bit maps to TinyInt, Numeric to BigInt, Image and File both to VarBinary, SmallDateTime to
    ''' DBDate, and any type not listed to VarChar.
    ''' </summary>
    Private Function GetOleDataType(ByVal eDataType As lbeDataType) As OleDbType
        Select Case eDataType
            Case lbeDataType.dtVariant
                Return OleDbType.Variant
            Case lbeDataType.Binary
                Return OleDbType.Binary
            Case lbeDataType.Varbinary
                Return OleDbType.VarBinary
            Case lbeDataType.Bit
                Return OleDbType.TinyInt
            Case lbeDataType.Image, lbeDataType.File
                Return OleDbType.VarBinary
            Case lbeDataType.LongVarBinary
                Return OleDbType.LongVarBinary
            Case lbeDataType.NText
                Return OleDbType.LongVarWChar
            Case lbeDataType.Text
                Return OleDbType.LongVarChar
            Case lbeDataType.dtLong
                Return OleDbType.BigInt
            Case lbeDataType.dtInt
                Return OleDbType.Integer
            Case lbeDataType.Numeric
                Return OleDbType.BigInt
            Case lbeDataType.decimal
                Return OleDbType.Decimal
            Case lbeDataType.dtSingle
                Return OleDbType.Single
            Case lbeDataType.dtDouble
                Return OleDbType.Double
            Case lbeDataType.UniqueIdentifier
                Return OleDbType.Guid
            Case lbeDataType.SmallDateTime
                Return OleDbType.DBDate
            Case lbeDataType.DateTime, lbeDataType.dtDate
                Return OleDbType.Date
            Case Else
                Return OleDbType.VarChar
        End Select
    End Function

End Class
End Namespace
