''' <summary>
''' Declares lbeProductIcon, whose only member is Product with value 0, and LargeImageList, a
''' TImageList of 48×48 images. Its constructor first hands the IconManager to the base constructor,
''' then fills the inherited m_KeyList. Each entry pairs a file-style key ending in ".ico" with the
''' bitmap converted from an embedded icon resource. Keys mostly match their resource names, but
''' "商品管理.ico" uses the 消费项目 resource, so two keys yield the same picture. The last four keys use
''' the same Big resources that CSpecialIcons returns. StdImageSize builds a new 48×48 Size on every
''' read rather than storing one.
''' </summary>
Public Enum lbeProductIcon
    Product = 0
End Enum


Public Class LargeImageList
    Inherits TImageList
    Public Sub New(ByVal oIconMgr As IconManager)
        MyBase.New(oIconMgr)

        m_KeyList.Add("服务与支持.ico", My.Resources.服务与支持.ToBitmap)
        m_KeyList.Add("会员管理.ico", My.Resources.会员管理.ToBitmap)
        m_KeyList.Add("商品管理.ico", My.Resources.消费项目.ToBitmap)
        m_KeyList.Add("统计报表.ico", My.Resources.统计报表.ToBitmap)
        m_KeyList.Add("系统设置.ico", My.Resources.系统设置.ToBitmap)
        m_KeyList.Add("消费积分.ico", My.Resources.消费积分.ToBitmap)
        m_KeyList.Add("店面设置.ico", My.Resources.店面设置.ToBitmap)
        m_KeyList.Add("会员登记.ico", My.Resources.会员登记.ToBitmap)
        m_KeyList.Add("会员信息.ico", My.Resources.会员信息.ToBitmap)
        m_KeyList.Add("礼品信息.ico", My.Resources.礼品信息.ToBitmap)
        m_KeyList.Add("消费项目.ico", My.Resources.消费项目.ToBitmap)
        m_KeyList.Add("采购付款.ico", My.Resources.采购付款.ToBitmap)
        m_KeyList.Add("采购进货.ico", My.Resources.采购进货.ToBitmap)
        m_KeyList.Add("采购退货.ico", My.Resources.采购退货.ToBitmap)
        m_KeyList.Add("仓库调拨.ico", My.Resources.仓库调拨.ToBitmap)
        m_KeyList.Add("短信平台.ico", My.Resources.短信平台.ToBitmap)
        m_KeyList.Add("供应商档案.ico", My.Resources.供应商档案.ToBitmap)
        m_KeyList.Add("客户档案.ico", My.Resources.客户档案.ToBitmap)
        m_KeyList.Add("库存查询.ico", My.Resources.库存查询.ToBitmap)
        m_KeyList.Add("库存盘点.ico", My.Resources.库存盘点.ToBitmap)
        m_KeyList.Add("商品档案.ico", My.Resources.商品档案.ToBitmap)
        m_KeyList.Add("商品分类.ico", My.Resources.商品分类.ToBitmap)
        m_KeyList.Add("员工档案.ico", My.Resources.员工档案.ToBitmap)
        m_KeyList.Add("列表图标.ico", My.Resources.列表图标.ToBitmap)
        m_KeyList.Add("生日提醒.ico", My.Resources.生日提醒.ToBitmap)
        m_KeyList.Add("升级设置.ico", My.Resources.升级设置.ToBitmap)
        m_KeyList.Add("UserPassword.ico", My.Resources.UserPassword.ToBitmap)
        m_KeyList.Add("积分折扣.ico", My.Resources.积分折扣.ToBitmap)
        m_KeyList.Add("services.ico", My.Resources.services.ToBitmap)
        m_KeyList.Add("会员等级.ico", My.Resources.会员等级.ToBitmap)
        m_KeyList.Add("会员列表2.ico", My.Resources.会员列表2.ToBitmap)
        m_KeyList.Add("顾客退货.ico", My.Resources.顾客退货.ToBitmap)
        m_KeyList.Add("积分兑换rpt.ico", My.Resources.积分兑换rpt.ToBitmap)
        m_KeyList.Add("结帐收入rpt.ico", My.Resources.结帐收入rpt.ToBitmap)
        m_KeyList.Add("消费明细rpt.ico", My.Resources.消费明细rpt.ToBitmap)
        m_KeyList.Add("会员充值rpt.ico", My.Resources.会员充值rpt.ToBitmap)
        m_KeyList.Add("短信发送rpt.ico", My.Resources.短信发送rpt.ToBitmap)
        m_KeyList.Add("积分记录rpt.ico", My.Resources.积分记录rpt.ToBitmap)
        m_KeyList.Add("单据管理.ico", My.Resources.单据管理.ToBitmap)
        m_KeyList.Add("Recycle.ico", My.Resources.Recycle.ToBitmap)
        m_KeyList.Add("计次消费.ico", My.Resources.计次消费.ToBitmap)
        m_KeyList.Add("权限设置.ico", My.Resources.权限设置.ToBitmap)
        m_KeyList.Add("用户列表.ico", My.Resources.用户列表.ToBitmap)
        m_KeyList.Add("日期数据.ico", My.Resources.日期数据.ToBitmap)
        m_KeyList.Add("清空数据.ico", My.Resources.清空数据.ToBitmap)
        m_KeyList.Add("会员文档.ico", My.Resources.会员文档.ToBitmap)
        m_KeyList.Add("会员充值.ico", My.Resources.会员充值.ToBitmap)
        m_KeyList.Add("储值扣除.ico", My.Resources.储值扣除.ToBitmap)
        m_KeyList.Add("参数设置.ico", My.Resources.参数设置.ToBitmap)
        m_KeyList.Add("积分扣除.ico", My.Resources.积分扣除.ToBitmap)
        m_KeyList.Add("快速积分.ico", My.Resources.快速积分.ToBitmap)
        m_KeyList.Add("消费收银.ico", My.Resources.消费收银.ToBitmap)
        m_KeyList.Add("积分换礼品.ico", My.Resources.积分换礼品.ToBitmap)
        m_KeyList.Add("导航.ico", My.Resources.导航.ToBitmap)
        m_KeyList.Add("业务中心.ico", My.Resources.业务中心.ToBitmap)
        m_KeyList.Add("库存管理.ico", My.Resources.库存管理.ToBitmap)
        m_KeyList.Add("当日提醒.ico", My.Resources.当日提醒.ToBitmap)
        m_KeyList.Add("系统维护.ico", My.Resources.系统维护.ToBitmap)
        m_KeyList.Add("储值换现金.ico", My.Resources.储值换现金.ToBitmap)
        m_KeyList.Add("会员充次.ico", My.Resources.会员充次.ToBitmap)
        m_KeyList.Add("积分换储值.ico", My.Resources.积分换储值.ToBitmap)
        m_KeyList.Add("产品类别设置.ico", My.Resources.产品类别设置.ToBitmap)
        m_KeyList.Add("产品套餐设置.ico", My.Resources.产品套餐设置.ToBitmap)
        m_KeyList.Add("单位维护.ico", My.Resources.单位维护.ToBitmap)
        m_KeyList.Add("员工提成设置.ico", My.Resources.员工提成设置.ToBitmap)
        m_KeyList.Add("短信模板.ico", My.Resources.短信模板.ToBitmap)
        m_KeyList.Add("统计分析.ico", My.Resources.统计分析.ToBitmap)
        m_KeyList.Add("POS.ico", My.Resources.POS.ToBitmap)
        m_KeyList.Add("换班.ico", My.Resources.换班.ToBitmap)
        m_KeyList.Add("数据备份.ico", My.Resources.数据备份.ToBitmap)
        m_KeyList.Add("信息中心.ico", My.Resources.信息中心.ToBitmap)
        m_KeyList.Add("打印设置.ico", My.Resources.打印设置.ToBitmap)
        m_KeyList.Add("扩展字段.ico", My.Resources.扩展字段.ToBitmap)
        m_KeyList.Add("登录日志.ico", My.Resources.登录日志.ToBitmap)
        m_KeyList.Add("快速消费.ico", My.Resources.快速消费.ToBitmap)
        m_KeyList.Add("删除数据.ico", My.Resources.删除数据.ToBitmap)
        m_KeyList.Add("刷新大.ico", My.Resources.刷新大.ToBitmap)
        m_KeyList.Add("产品大.ico", My.Resources.产品大.ToBitmap)
        m_KeyList.Add("退出大.ico", My.Resources.退出大.ToBitmap)
        m_KeyList.Add("主页大.ico", My.Resources.主页大.ToBitmap)
        m_KeyList.Add("帮助大.ico", My.Resources.帮助大.ToBitmap)

    End Sub


    Public Overrides ReadOnly Property StdImageSize() As System.Drawing.Size
        Get
            Dim m_StdIconSize As New System.Drawing.Size(48, 48)
            Return m_StdIconSize

        End Get
    End Property

End Class
