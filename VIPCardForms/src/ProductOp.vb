' Gives the gift, product category and product tables each their own operation class built on the
' shared one-to-many data operation base. All three work alike: the table handed to New goes to
' the base constructor, and OpRecord reads the base's m_MainTableRecord and casts it to that
' table's record type.
Option Strict Off

Imports System.Math
Imports System.Convert

Imports VIPCardLibrary
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.SaleBaseLib

Imports VipCardResDll
Imports lbBasicFunctions
Imports lbDraw_2D

Public Class TGiftOp
    Inherits TOneToMultiDataOp

    Public Sub New(ByVal oTable As CGiftTbl)
        MyBase.New(oTable)
    End Sub

    Public Overrides Sub OnStartModify(ByVal oModifiedRecord As VIPCardLibrary.TVIPCardRecord)
    End Sub

    Public ReadOnly Property OpRecord() As VIPCardLibrary.Products.CGiftTbl.CGiftRecord
        Get
            ' CType throws InvalidCastException if the current main record is not a gift record,
            ' while a Nothing record comes back as Nothing.
            Return CType(MyBase.m_MainTableRecord, VIPCardLibrary.Products.CGiftTbl.CGiftRecord)
        End Get
    End Property

End Class

Public Class TProductCategoryOp
    Inherits TOneToMultiDataOp

    Public Sub New(ByVal oTable As CProductCategoryTbl)
        MyBase.New(oTable)
    End Sub

    Public Overrides Sub OnStartModify(ByVal oModifiedRecord As VIPCardLibrary.TVIPCardRecord)
    End Sub

    Public ReadOnly Property OpRecord() As VIPCardLibrary.Products.CProductCategoryTbl.CProductCategoryRecord
        Get
            ' The same cast rule holds here, for category records.
            Return CType(MyBase.m_MainTableRecord, VIPCardLibrary.Products.CProductCategoryTbl.CProductCategoryRecord)
        End Get
    End Property

End Class

Public Class TProductOp
    Inherits TOneToMultiDataOp

    Public Sub New(ByVal oTable As CProductTbl)
        MyBase.New(oTable)
    End Sub

    Public Overrides Sub OnStartModify(ByVal oModifiedRecord As VIPCardLibrary.TVIPCardRecord)

    End Sub

    Public ReadOnly Property OpRecord() As VIPCardLibrary.Products.CProductTbl.CProductRecord
        Get
            ' The same cast rule holds here, for product records.
            Return CType(MyBase.m_MainTableRecord, VIPCardLibrary.Products.CProductTbl.CProductRecord)
        End Get
    End Property


End Class
