' Loads a fixed set of small icon resources as bitmaps into the base class's key-sorted image
' table, and sets 18 by 18 as the size used when that table becomes a Windows Forms ImageList. The
' base class reads the table by key or by sorted index, so positions follow key order, not the
' order of these Add calls.
Imports System.Drawing

Public Class SmallImageList
    Inherits TImageList

    Public Sub New(ByVal oIconMgr As IconManager)
        MyBase.New(oIconMgr)


        ' Each key must be unique, because SortedList.Add throws on a duplicate key. Every key
        ' added here can be found through the base Item, Contains and SafeGetImage lookups.
        m_KeyList.Add("商品小.ico", My.Resources.商品小.ToBitmap)
        m_KeyList.Add("套餐小.ico", My.Resources.套餐小.ToBitmap)
        m_KeyList.Add("特价小.ico", My.Resources.特价小.ToBitmap)
        m_KeyList.Add("参数设置小.ico", My.Resources.参数设置小.ToBitmap)
        m_KeyList.Add("积分扣除小.ico", My.Resources.积分扣除小.ToBitmap)
        m_KeyList.Add("快速积分小.ico", My.Resources.快速积分小.ToBitmap)
        m_KeyList.Add("库存管理小.ico", My.Resources.库存管理小.ToBitmap)
        m_KeyList.Add("积分折扣小.ico", My.Resources.积分折扣小.ToBitmap)
        m_KeyList.Add("会员管理小.ico", My.Resources.会员管理小.ToBitmap)
        m_KeyList.Add("当日提醒小.ico", My.Resources.当日提醒小.ToBitmap)
        m_KeyList.Add("系统维护小.ico", My.Resources.系统维护小.ToBitmap)
        m_KeyList.Add("储值换现金小.ico", My.Resources.储值换现金小.ToBitmap)
        m_KeyList.Add("会员充次小.ico", My.Resources.会员充次小.ToBitmap)
        m_KeyList.Add("积分换储值小.ico", My.Resources.积分换储值小.ToBitmap)
        m_KeyList.Add("产品类别设置小.ico", My.Resources.产品类别设置小.ToBitmap)
        m_KeyList.Add("单位维护小.ico", My.Resources.单位维护小.ToBitmap)
        m_KeyList.Add("统计分析小.ico", My.Resources.统计分析小.ToBitmap)
        m_KeyList.Add("刷新小.ico", My.Resources.刷新小.ToBitmap)
        m_KeyList.Add("换班小.ico", My.Resources.换班小.ToBitmap)
        m_KeyList.Add("打印设置小.ico", My.Resources.打印设置小.ToBitmap)
        m_KeyList.Add("LtdSmall.ico", My.Resources.LtdSmall.ToBitmap)
        m_KeyList.Add("店面设置小.ico", My.Resources.店面设置小.ToBitmap)
        m_KeyList.Add("加盟店小.ico", My.Resources.加盟店小.ToBitmap)
        m_KeyList.Add("执行.ico", My.Resources.执行.ToBitmap)
        m_KeyList.Add("停止.ico", My.Resources.停止.ToBitmap)
        m_KeyList.Add("抹零小.ico", My.Resources.抹零小.ToBitmap)
        m_KeyList.Add("开钱箱小.ico", My.Resources.开钱箱小.ToBitmap)
        m_KeyList.Add("产品折扣小.ico", My.Resources.产品折扣小.ToBitmap)
        m_KeyList.Add("产品小.ico", My.Resources.产品小.ToBitmap)
        m_KeyList.Add("礼品信息小.ico", My.Resources.礼品信息小.ToBitmap)


    End Sub ' New()

    Public Overrides ReadOnly Property StdImageSize() As System.Drawing.Size
        Get
            ' SysImageList uses this size only when it first builds and caches its ImageList.
            Return New System.Drawing.Size(18, 18)
        End Get
    End Property

    Public ReadOnly Property TaskImage() As System.Drawing.Image
        Get
            ' ToBitmap makes a new bitmap on each read, separate from the one stored under this
            ' resource's key.
            Return My.Resources.刷新小.ToBitmap
        End Get
    End Property

End Class ' SmallImageList
