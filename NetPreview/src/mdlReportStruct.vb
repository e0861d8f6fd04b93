Option Strict On
Option Explicit On

Imports System.IO

Friend Module mdlReportStruct
	'-------------------------------------------------------------------------------- 
	' Comments   : 报表结构定义 
	'-------------------------------------------------------------------------------- 

	Public Const C_CurrentVersion As Integer = 2

#Region " 记录定义 "

	Public Const C_BEG_Rec_Len As Integer = 80
	Public Const C_Idx_Rec_Len As Integer = 8

	Public Const C_Beg_File_Rec As Integer = 10001 '文件头 
	Public Const C_Report_Info As Integer = 10002 '报表信息 
	Public Const C_Event As Integer = 20 '事件 
	Public Const C_PageContent As Integer = 10003 '页面内容（主要是几何元素信息，文本内容） 
	Public Const C_Page_Info As Integer = 105 '页面信息（主要是页大小，页内容边缘距离，页眉页脚高度） 
	Public Const C_Setup_Info As Integer = 106
	Public Const C_Page_End As Integer = 30 '页面结束（标志一页信息记录结束） 
	Public Const C_Page_Exit As Integer = 31
	Public Const C_Pic_Info As Integer = 25


#End Region

	''' <summary>
	''' Record codes written before the blocks of a page.
	''' </summary>
	Public Enum RecordType As Integer
		PageInfo = C_Page_Info
		PageSetupInfo = C_Setup_Info
		ShapeList = C_PageContent
	End Enum

	Public Enum ExcelRecordType As Integer
		Endfile = &HA
		PageEnd = C_Page_End
		SST = &HFC
	End Enum

	Public Enum OPCODE As Integer
		S_SHAPE = C_Event
	End Enum

	''' <summary>
	''' type1/type2 codes of containers and grid rows.
	''' </summary>
	Public Enum TReportItemType As Byte
		rtTContainer = C_Container
	End Enum

	Public Enum TContainerType As Byte
		ctContainer = 0
		ctGrid = C_Grid
	End Enum

	Public Const C_DrawMode As Byte = 1
	Public Const C_DrawStyle As Byte = 3
	Public Const C_DrawWidth As Byte = 4
	Public Const C_FillStyle As Byte = 5
	Public Const C_FontBold As Byte = 6 ' 粗体 
	Public Const C_FontItalic As Byte = 7 ' 斜体 
	Public Const C_FontName As Byte = 8
	Public Const C_FontSize As Byte = 9
	Public Const C_FontStrikethru As Byte = 10
	Public Const C_FontUnderLine As Byte = 11
	Public Const C_ForeColor As Byte = 12
	Public Const C_LineColor As Byte = 13
	Public Const C_SepChars As Byte = 14 ' Word WordWrap

	''' <summary> 
	''' 枚举报表类型 
	''' </summary> 
	Public Const C_FontStyle As Byte = 1 '字体属性 
	Public Const C_AddTable As Byte = 2 '添加表格 
	Public Const C_Text As Byte = 3 '文本 
	Public Const C_RotateText As Byte = 4
	Public Const C_Shape As Byte = 5 '其它形状 
	Public Const C_MergeCell As Byte = 6 '表格单元合并，只用于AddCellBorder指令设置单元背景时指定合并宽、高 
	Public Const C_WordWrapLine As Byte = 7 '表格和文本的自动换行 
	Public Const C_Grid As Byte = 8

	Public Const C_Container As Byte = 253 '文档节: 一页由4个节组成 
	Public Const C_Page As Byte = 254


	Public Const C_AloneGridRow As Byte = 1 '单独一行（不在 Grid 内） 
	Public Const C_GridRow As Byte = 2 '在 Grid 内的行 
	Public Const C_GridOneself As Byte = 3 '本身就是 Grid，只在 Grid 内显示，可跨行、列合并，日期建议用此属性 

	Public Const C_Line As Byte = 1 '线条 
	Public Const C_Rect As Byte = 2 '矩形 
	Public Const C_FormField As Byte = 3 '窗体域 
	Public Const C_RoundRectangle As Byte = 4 ' RoundRectangle 
	Public Const C_Ellipse As Byte = 5 ' Ellipse 
	Public Const C_TextPath As Byte = 8 ' TextPath 
	Public Const C_Image As Byte = 9 '图片 

	Public Const C_BoxOutText As Byte = 6 '外框文字 
	Public Const C_BoxOutTextEx As Byte = 7 '外框文字 

	Public Const C_Part As Byte = 1

	Public Const C_MutilLine As Byte = 1 '多行 
	Public Const C_SingleLine As Byte = 2 '单行 
	Public Const C_MutilLineEx As Byte = 3 '多行 

	Public Const C_RotateBoxText As Byte = 1 '旋转文字 
	Public Const C_CircleText As Byte = 2 'PathText 文字 
	Public Const C_PrintText As Byte = 3 '普通文字 

	' Cell Constants 
	Public Const CELL_INDENT_SIZE As Byte = 1
	Public Const CELL_XY_PAD As Byte = 1

	Public Structure RECORD_TYPE
		Implements IReadWrite

		Public opcode As Int32 '数据块开始标志 
		Public length As Int32 '数据块长度 
		Public type1 As Byte '数据块具体类型，1.合并表格，2.添加表格 
		Public type2 As Byte '数据块具体类型，1.合并表格，2.添加表格 

		Public Sub Read(ByVal rd As BinaryReader) Implements IReadWrite.Read
			opcode = rd.ReadInt32()
			length = rd.ReadInt32()
			type1 = rd.ReadByte()
			type2 = rd.ReadByte()
		End Sub

		Public Sub Write(ByVal wt As BinaryWriter) Implements IReadWrite.Write
			wt.Write(opcode)
			wt.Write(length)
			wt.Write(type1)
			wt.Write(type2)
		End Sub

	End Structure

	Public Structure FILE_PAGE_INDEX

		''' <summary> 
		''' 索引表定义 
		''' 对文件内的页的偏移进行索引 
		''' </summary> 
		Public PageIndex As Integer '页码 
		Public PageStartPos As Integer '页开始位置 

		Public Sub Read(ByVal rd As BinaryReader)
			PageIndex = rd.ReadInt32()
			PageStartPos = rd.ReadInt32()
		End Sub

		Public Sub Write(ByVal wt As BinaryWriter)
			wt.Write(PageIndex)
			wt.Write(PageStartPos)
		End Sub

		Public Function Size() As Integer
			Return C_Idx_Rec_Len
		End Function
	End Structure


	Public Structure PAGE_INFO
		Public HeaderHeight As Single '页眉高度 
		Public FooterHeight As Single '页脚高度 

		Public Sub Read(ByVal rd As BinaryReader)
			HeaderHeight = rd.ReadSingle()
			FooterHeight = rd.ReadSingle()
		End Sub

		Public Sub Write(ByVal wt As BinaryWriter)
			wt.Write(HeaderHeight)
			wt.Write(FooterHeight)
		End Sub
	End Structure

End Module
