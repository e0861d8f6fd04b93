' Event data for a shape moving from one package ID to another. The shape goes to the base class
' and both IDs are stored exactly as passed, so the caller supplies the new ID instead of it being
' read from the shape.
Namespace lbDrawEngine.dorteVel.Shapes

    Public Class RptPackageChangedArgs
        Inherits RptShapeArgsBase

        Protected m_OldPackageID As Integer
        Public ReadOnly Property OldPackageID() As Integer
            Get
                Return Me.m_OldPackageID
            End Get
        End Property

        Protected m_PackageID As Integer
        Public ReadOnly Property PackageID() As Integer
            Get
                Return Me.m_PackageID
            End Get
        End Property

        Public Sub New(ByVal oShape As RptShapeBase, ByVal nOldPackageID As Integer, ByVal nNewPackageID As Integer)
            MyBase.New(oShape)

            Me.m_OldPackageID = nOldPackageID
            Me.m_PackageID = nNewPackageID
        End Sub
    End Class
End Namespace
