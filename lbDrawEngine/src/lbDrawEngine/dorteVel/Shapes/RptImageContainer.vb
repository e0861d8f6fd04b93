Imports lbDrawEngine.elriRel

Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptImageContainer
        Inherits RptContainer ' chứa một hoặc nhiều hình ảnh xếp theo lưới

        Private m_RowSep As Byte = 1, m_ColumnSep As Byte = 1 ' khoảng cách giữa các hàng và cột mặc định là 1 pixel

        Private m_StdImageWidth As Integer = 48
        Private m_StdImageHeight As Integer = 48
        ' size mặc định của hình ảnh
        Private m_DisplayGridRowLine As Byte = 0
        Private m_DisplayGridColLine As Byte = 0 ' hiển thị đường lưới dưới nền

        Private m_GridRowBorder As New Border(Color.LightGray, Border.LineStyle.Solid, Border.LineWeight.Thin) ' màu của đường lưới dòng
        Private m_GridColBorder As New Border(Color.LightGray, Border.LineStyle.Solid, Border.LineWeight.Thin) ' màu của đường lưới cột

        Private m_ColumnsCount As Integer = 1 ' số cột = 1
        Private m_RowsCount As Integer = 1 ' số hàng = 1

        ''' <summary>
        ''' Derives the image size from the current container size, then resizes the container to
        ''' fit exactly. Counts below 1 are clamped to 1, so SafeDiv never sees a zero divisor here.
        ''' </summary>
        Public Sub AutoCalcImageSize(ByVal nRows As Integer, ByVal nColumns As Integer)
            ' tính hàng và cột hình ảnh và đồng thời gọi auto calc để thay đổi kích thước container
            If nRows < 1 Then nRows = 1
            If nColumns < 1 Then nColumns = 1

            m_RowsCount = nRows
            m_ColumnsCount = nColumns ' cập nhật số hàng và số cột

            Dim Ti As Integer = (nColumns * m_StdImageHeight) + m_ColumnSep * (nColumns + 1)
            ' Tổng chiều rộng ảnh
            m_StdImageWidth = CInt(SafeDiv(Width - m_ColumnSep * (nColumns + 1), nColumns)) ' ghi nhớ lại chiều rộng ảnh
            ' chiều cao ảnh
            m_StdImageHeight = CInt(SafeDiv(Height - m_RowSep * (nRows + 1), nRows))
            ' CInt rounding can drop a remainder. In the example 3*32+4 = 100 keeps the width, but
            ' Width 101 would shrink to 100.
            AutoCalcContainerSize(nRows, nColumns)
        End Sub

        ''' <summary>
        ''' Size is n images plus n+1 separators on each axis. With the 48-pixel defaults and one
        ''' cell, that is 48+2 = 50.
        ''' </summary>
        Public Sub AutoCalcContainerSize(ByVal nRows As Integer, ByVal nColumns As Integer)

            If nRows < 1 Then nRows = 1
            If nColumns < 1 Then nColumns = 1

            m_RowsCount = nRows
            m_ColumnsCount = nColumns ' cập nhật số hàng và số cột

            Dim nWidthContainer As Integer = (nColumns * m_StdImageWidth) + m_ColumnSep * (nColumns + 1)
            ' tính chiều cao container cần thiết

            Dim nHeightContainer As Integer = (nRows * m_StdImageHeight) + m_RowSep * (nRows + 1)
            ' Size is assigned only on change, so an exact fit causes no resize.
            If nWidthContainer <> Width OrElse nHeightContainer <> Height Then ' nếu khác với kích thước hiện hành thì 
                Size = New Size(nWidthContainer, nHeightContainer)
            End If
        End Sub

        ''' <summary>
        ''' Returns 0 instead of raising on a zero divisor.
        ''' </summary>
        Private Function SafeDiv(ByVal A As Double, ByVal B As Double) As Double
            If B = 0 Then Return 0
            Return A / B
        End Function

        Public Overrides Function GetIconKey() As String
            Return "ImageContainerIcon"
        End Function

        Public Sub New(ByVal oParentContainer As RptContainerBase, ByVal bAllocID As Boolean, ByVal sName As String)
            MyBase.New(oParentContainer, bAllocID)

            SetDefaultProperties() ' gọi thủ tục đặt giá trị mặc định
            Name = sName
        End Sub

        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)
            SetDefaultProperties() ' gọi thủ tục đặt giá trị mặc định
        End Sub

        ' phương thức đặt giá trị thuộc tính mặc định
        Protected Overrides Sub SetDefaultProperties()
            ' Base defaults come first, so the values set below override them.
            MyBase.SetDefaultProperties() ' gọi các giá trị mặc định của lớp cha 

            Name = "RptImageContainer" ' tên đối tượng

            SetBoundsLRTB(1, 1, 100, 60)

            m_IsLowestContainer = False ' không phải đối tượng thấp nhất
        End Sub

        ' đọc dữ liệu
        Public Overrides Sub Read(ByVal rd As IO.BinaryReader)
            ' Field order and widths (two bytes, two Int32) must mirror Write. Row and column
            ' counts are not stored.
            MyBase.Read(rd)
            m_RowSep = rd.ReadByte() ' phần cách hàng
            m_ColumnSep = rd.ReadByte() ' phần cách cột
            m_StdImageWidth = rd.ReadInt32() ' độ rộng hình ảnh
            m_StdImageHeight = rd.ReadInt32() ' chiều cao hình ảnh
        End Sub

        ' ghi dữ liệu định nghĩa obj
        Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
            MyBase.Write(wt)
            wt.Write(m_RowSep) ' phần cách hàng
            wt.Write(m_ColumnSep) ' phần cách cột
            wt.Write(m_StdImageWidth) ' độ rộng hình ảnh
            wt.Write(m_StdImageHeight) ' chiều cao hình ảnh
        End Sub

        Protected Overrides Sub OnBeforePaint(ByVal sender As Object, ByVal e As ReportDrawArgs)

        End Sub

    End Class
End Namespace
