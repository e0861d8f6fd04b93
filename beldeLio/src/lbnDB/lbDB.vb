' Declares enumerations for command kinds, column and value data types, image formats and
' providers. It also declares two interfaces, one for column metadata and one for SQL command
' text.
Imports System.Data.SqlClient

Namespace lbnDB
    ''' <summary>
    ''' This Friend enum numbers its members like SCT_Select to SCT_Delete in lbeSQLCmdType, which
    ''' adds SCT_Procedure as 4.
    ''' </summary>
    Friend Enum lbeCmdType As Byte
        CT_Select = 0
        CT_Update = 1
        CT_Insert = 2
        CT_Delete = 3
    End Enum

    Public Enum lbeColumnDataType
        dtString
        dtNString
        dtNumeric
        dtDate
        dtImage
        dtVarBinary
        dtGuid
        dtVariant
    End Enum

    ''' <summary>
    ''' Members have no explicit values, so they count up from dtVariant = 0. Inserting a member
    ''' shifts every later number.
    ''' </summary>
    Public Enum lbeDataType As Byte
        dtVariant
        Binary
        VarBinary
        Bit
        Image
        NText
        Text
        UniqueIdentifier
        dtInt
        dtLong
        dtDouble
        dtSingle
        DateTime
        dtDate
        File
        LongVarBinary
        Numeric
        [Decimal]
        SmallDateTime
    End Enum

    Public Enum lbeImageFormat As Byte
        Bmp
        Jpeg
        Emf
        Icon
        Exif
        Gif
        MemoryBmp
        Png
        Tiff
        Wmf
    End Enum

    Public Enum lbeProviderType As Byte
        PT_MSSQL = 0
        PT_AccessDB = 1
    End Enum


    Public Enum lbeSQLCmdType
        SCT_Select = 0
        SCT_Update = 1
        SCT_Insert = 2
        SCT_Delete = 3
        SCT_Procedure = 4
    End Enum

    ''' <summary>
    ''' Every property is WriteOnly, so a holder of this interface can set a column's types and size
    ''' but never read them back.
    ''' </summary>
    Public Interface IColumnProperty
        WriteOnly Property DataTypeOfMe() As lbeColumnDataType
        WriteOnly Property DataTypeInVB() As Type
        WriteOnly Property DataTypeInSQL() As SqlDbType
        WriteOnly Property DataSize() As Integer
    End Interface

    ''' <summary>
    ''' Only update, delete and insert text are declared here. There is no select text.
    ''' </summary>
    Public Interface ISQLCmdText
        Property UpdateCmdText() As String
        Property DeleteCmdText() As String
        Property InsertCmdText() As String
    End Interface
End Namespace
