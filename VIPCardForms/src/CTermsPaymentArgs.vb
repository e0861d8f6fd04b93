' Bundles an order-header formula, the member record it exposes and a sales order header record
' into one object; the constructor sets all three once and the properties only read them back.
Option Strict On
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.CMemberTbl
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Sales.Order.CSalesOrderHeaderTbl


Public Class CTermsPaymentArgs
    Protected m_MemberRecord As CMemberRecord
    Protected m_OrderHeaderRecord As CSalesOrderHeaderRecord
    Protected m_OrdHeaderFormula As COrderHeaderFormulaBase
    Public Sub New(ByVal oOrdHeaderFormula As COrderHeaderFormulaBase, ByVal oOrderHeaderRecord As CSalesOrderHeaderRecord)
        m_OrdHeaderFormula = oOrdHeaderFormula
        ' Read from the formula only here, so this keeps the member the formula held at
        ' construction; passing Nothing as the formula throws NullReferenceException.
        m_MemberRecord = oOrdHeaderFormula.MemberRecord
        m_OrderHeaderRecord = oOrderHeaderRecord
    End Sub
    Public ReadOnly Property MemberRecord() As CMemberRecord
        Get
            Return m_MemberRecord
        End Get

    End Property

    Public ReadOnly Property OrderHeaderRecord() As CSalesOrderHeaderRecord
        Get
            Return m_OrderHeaderRecord
        End Get
    End Property


    Public ReadOnly Property OrdHeaderFormula() As COrderHeaderFormulaBase
        Get
            Return m_OrdHeaderFormula
        End Get
    End Property
End Class
