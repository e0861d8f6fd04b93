' Partial form class that releases its designer component container on disposal and declares the
' form's state fields, which are typed to product table, record and edit-status types.
Option Strict On
Imports VIPCardLibrary.Products
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProduct
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on the explicit-dispose path; when disposing is False,
            ' managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Dim m_ProductTbl As CProductTbl
    Dim m_GridRow As beldeLio.lbnCommon.ExportedRow
    Dim m_CurAction As lbeEditStatus
    Dim m_bProductText As Boolean

    Dim m_ProductDocumentRecord As CProductDocumentTbl.CProductDocumentRecord
    Dim m_ProductExpandRecord As CProductExpandTbl.CProductExpanRecord   '额外属性I


    Dim m_ProductOverTimeRuleRecord As CProductOverTimeRuleTbl.CProductOverTimeRuleRecord
    Dim m_ProductMentionRecord As CProductMentionTbl.CProductMentionRecord

    Dim m_RemovedTabPage As Windows.Forms.TabPage



    Public CategoryChanged As Boolean
End Class
