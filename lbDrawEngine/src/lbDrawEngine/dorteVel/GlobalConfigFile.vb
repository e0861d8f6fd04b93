' Holds document-wide settings (a shape ID counter, ruler-visibility flags packed into a bit
' array, and a default paper) and persists them as one binary subfile. Read and Write must mirror
' each other field for field: an Int32 ID, one state byte, the paper, then five Int32 values. In
' both directions the ID is reconciled with RptShapeBase.LastID by keeping the larger value.
' Setters flag a change only when the value actually differs, and every read or write clears that
' flag. WriteToSubfile and ReadFromSubfile remember the root file and hand this object to
' RptSubfileW_R.
Option Explicit On
Option Strict On

Imports priraRex
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine.dorteVel

    ''' <summary>
    ''' config ... of global level
    ''' </summary>
    Public Class GlobalConfigFile
        Implements IReadWrite
        Implements IUpdating

        Private Const C_SubfileName As String = "GlobalConfig.cfg"

        Private m_LastID As Integer

        Private m_Updating As Boolean
        Private m_Changed As Boolean

        Private m_RootFile As priraRex.lbnFiles.FRootFile

        ''' <summary>
        ''' 最多管理32个属性
        ''' </summary>
        Protected m_StateArray As lbnUtilities.MyBitArray 'byte

        ''' <summary>
        ''' Each value is a bit index into m_StateArray. Read and Write store only one byte of it,
        ''' so only indices 0 to 7 survive a save and reload.
        ''' </summary>
        Private Enum lbEConfigState
            ''' <summary>
            ''' of column header
            ''' </summary>
            VisibleOfHRuler = 0
            ''' <summary>
            ''' of row header
            ''' </summary>
            VisibleOfVRuler
        End Enum

        ''' <summary>
        ''' 水平标尺可见性 default=true
        ''' </summary>
        Public Property VisibleOfHRuler() As Boolean
            Get
                Return m_StateArray(CInt(lbEConfigState.VisibleOfHRuler))
            End Get
            Set(ByVal Value As Boolean)
                ' Returning early keeps m_Changed untouched when the same value is assigned again.
                If m_StateArray(CInt(lbEConfigState.VisibleOfHRuler)) = Value Then
                    Exit Property
                End If
                m_StateArray(CInt(lbEConfigState.VisibleOfHRuler)) = Value
                m_Changed = True
            End Set
        End Property

        ''' <summary>
        ''' 垂直标尺可见性 default=true
        ''' </summary>
        Public Property VisibleOfVRuler() As Boolean
            Get
                Return m_StateArray(CInt(lbEConfigState.VisibleOfVRuler))
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray(CInt(lbEConfigState.VisibleOfVRuler)) = Value Then
                    Exit Property
                End If
                m_StateArray(CInt(lbEConfigState.VisibleOfVRuler)) = Value
                m_Changed = True
            End Set
        End Property

        Public Function GetRootFile() As priraRex.lbnFiles.FRootFile
            Return m_RootFile
        End Function

        Public Function HasRootFile() As Boolean
            Return Not m_RootFile Is Nothing
        End Function

        Public Property LastID() As Integer
            Get
                Return m_LastID
            End Get
            Set(ByVal Value As Integer)
                If m_LastID = Value Then
                    Exit Property
                End If
                m_LastID = Value
                m_Changed = True
            End Set
        End Property

#Region "IReadWrite-接口"
        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read 'pmc
            m_LastID = rd.ReadInt32
            ' The larger ID wins. For example, if the file holds 120 and the counter is 80, the
            ' counter becomes 120; if the counter is already 150, it stays.
            If RptShapeBase.LastID < m_LastID Then
                RptShapeBase.LastID = m_LastID
            End If
            ' A single byte restores both ruler flags at once.
            m_StateArray.ByteValue = rd.ReadByte

            ' The paper sits between the state byte and the five integers, so this order must
            ' match Write exactly.
            DefaultPaper.Read(rd)

            Dim aLeft As Integer
            Dim aRight As Integer
            Dim aTop As Integer
            Dim aBottom As Integer
            Dim aHeader As Integer
            ' These five integers fill the slots Write emits. Reading them keeps the stream
            ' position in step with the saved layout.
            aLeft = rd.ReadInt32
            aRight = rd.ReadInt32
            aTop = rd.ReadInt32
            aBottom = rd.ReadInt32
            aHeader = rd.ReadInt32

            ' Freshly loaded settings count as unchanged, even though the property setters were
            ' bypassed.
            m_Changed = False
        End Sub

        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write 'pmc
            ' Before saving, the highest ID issued so far is folded in, so the file never records
            ' a lower value than the shared counter.
            If RptShapeBase.LastID > m_LastID Then
                m_LastID = RptShapeBase.LastID
            End If
            wt.Write(m_LastID)
            wt.Write(m_StateArray.ByteValue)

            DefaultPaper.Write(wt)

            ' Five fixed integers are written so the stream has the layout Read consumes.
            wt.Write(1)
            wt.Write(2)
            wt.Write(3)
            wt.Write(4)
            wt.Write(5)

            m_Changed = False
        End Sub
#End Region

#Region "IUpdating-接口"
        ''' <summary>
        ''' 更新进行中.。
        ''' </summary>
        Public Sub BeginUpdate() Implements IUpdating.BeginUpdate
            m_Updating = True
        End Sub
        ''' <summary>
        ''' 更新完毕
        ''' </summary>
        Public Sub EndUpdate() Implements IUpdating.EndUpdate
            m_Updating = False
        End Sub

        ''' <summary>
        ''' The Boolean flag is returned boxed as Object to match the interface signature.
        ''' </summary>
        Public Function IsUpdating() As Object Implements IUpdating.IsUpdating
            Return m_Updating
        End Function
#End Region

        Public Sub SetChanged() Implements IUpdating.SetChanged
            m_Changed = True
        End Sub

        Public ReadOnly Property Changed() As Boolean
            Get
                Return m_Changed
            End Get
        End Property

#Region "实现IWriteToSubfile"
        Public Function GetSubfileName() As String
            Return C_SubfileName
        End Function

        Public Sub WriteToSubfile(ByVal oRootFile As priraRex.lbnFiles.FRootFile)
            m_RootFile = oRootFile

            Dim K As New RptSubfileW_R(Me, GetSubfileName, False)

            ' The changed flag is passed here before it is cleared on the next line, so the two
            ' steps must stay in this order.
            K.WriteToSubfile(oRootFile, m_Changed)

            m_Changed = False
        End Sub

        Public Sub ReadFromSubfile(ByVal oRootFile As priraRex.lbnFiles.FRootFile)
            m_RootFile = oRootFile

            Dim K As New RptSubfileW_R(Me, GetSubfileName, False)

            K.ReadFromSubfile(oRootFile)

            m_Changed = False
        End Sub
#End Region

        Private m_Paper As lbcDocumentPaper
        Public ReadOnly Property DefaultPaper() As lbcDocumentPaper
            Get
                ' A paper whose unit is still smNone is lazily given the default type in twips
                ' with scale 1. Read and Write both go through this property, so the default
                ' applies before any load or save.
                If m_Paper.PageUnit = lbeScaleMode.smNone Then
                    m_Paper.SetPaper(lbePaperType.DefaultPaper, lbeScaleMode.smTwip, New SizeF(0, 0), 1)
                End If
                Return m_Paper
            End Get
        End Property

    End Class

End Namespace
