' Holds a shape's position, size and seven on/off flags, and serializes them. The rectangle is a
' RectangleF field and the flags live in one MyBitArray whose byte form is what Read and Write
' store, so the binary record is four Singles (X, Y, Width, Height) followed by one flag byte, 17
' bytes in all. Most properties are thin views onto that one rectangle, and each flag property
' owns one fixed bit index.
Imports System.IO
Namespace lbnReport.Shapes
    Public Class TOutline
        ''' <summary>
        ''' Friend, so parts in the same assembly read it directly. Because it is a field of a
        ''' structure type, members such as X and Inflate change it in place; through the ClientRect
        ''' property, whose getter returns a copy, that would not work.
        ''' </summary>
        Friend m_ClientRect As RectangleF
        ''' <summary>
        ''' Bit layout by index: 0 Visible, 1 Selected, 2 AutoSize, 3 CanSelect, 4 CanMove, 5
        ''' CanResize, 6 ReadOnly; all the bits are saved together as one byte.
        ''' </summary>
        Protected m_StateArray As Utilities.MyBitArray

#Region "Read & Write"
        ''' <summary>
        ''' The field order must match Write exactly: X, Y, Width and Height as 4-byte Singles, then
        ''' the flag byte. A stream that ends early makes the BinaryReader throw.
        ''' </summary>
        Public Sub Read(ByVal rd As System.IO.BinaryReader)
            m_ClientRect.X = rd.ReadSingle()
            m_ClientRect.Y = rd.ReadSingle()
            m_ClientRect.Width = rd.ReadSingle()
            m_ClientRect.Height = rd.ReadSingle()
            m_StateArray.ByteValue = rd.ReadByte()
        End Sub
        Public Sub Write(ByVal wt As System.IO.BinaryWriter)
            wt.Write(m_ClientRect.X)
            wt.Write(m_ClientRect.Y)
            wt.Write(m_ClientRect.Width)
            wt.Write(m_ClientRect.Height)
            wt.Write(m_StateArray.ByteValue)
        End Sub
#End Region
        ''' <summary>
        ''' Moving through Location keeps the size, so Right and Bottom shift along with it.
        ''' </summary>
        Public Property Location() As System.Drawing.PointF
            Get
                Return m_ClientRect.Location
            End Get
            Set(ByVal Value As System.Drawing.PointF)
                m_ClientRect.Location = Value
            End Set
        End Property
        ''' <summary>
        ''' Bottom-right corner as exact Singles: X 10 with Width 5.5 gives 15.5. Right and Bottom
        ''' below round instead.
        ''' </summary>
        Public ReadOnly Property RB_Location() As System.Drawing.PointF
            Get
                Return New PointF(m_ClientRect.Right, m_ClientRect.Bottom)
            End Get
        End Property

        Public Property Size() As System.Drawing.SizeF
            Get
                Return m_ClientRect.Size
            End Get
            Set(ByVal Value As System.Drawing.SizeF)
                m_ClientRect.Size = Value
            End Set
        End Property
        Public Property ClientRect() As System.Drawing.RectangleF
            Get
                Return m_ClientRect
            End Get
            Set(ByVal Value As System.Drawing.RectangleF)
                m_ClientRect = Value
            End Set
        End Property
        ''' <summary>
        ''' RectangleF.Inflate grows each side by the given amount, so Inflate(2, 1) on a rectangle
        ''' at 10,10 sized 20x20 gives 8,9 sized 24x22; negative values shrink it.
        ''' </summary>
        Public Sub Inflate(ByVal x As Single, _
                           ByVal y As System.Single)
            m_ClientRect.Inflate(x, y)
        End Sub

        Public Property CanSelect() As Boolean
            Get
                Return m_StateArray.Item(3)
            End Get
            Set(ByVal Value As Boolean)
                m_StateArray.Item(3) = Value
            End Set
        End Property
        Public Property CanMove() As Boolean
            Get
                Return m_StateArray.Item(4)
            End Get
            Set(ByVal Value As Boolean)
                m_StateArray.Item(4) = Value
            End Set
        End Property
        Public Property CanResize() As Boolean
            Get
                Return m_StateArray.Item(5)
            End Get
            Set(ByVal Value As Boolean)
                m_StateArray.Item(5) = Value
            End Set
        End Property
        Public Property [ReadOnly]() As Boolean
            Get
                Return m_StateArray.Item(6)
            End Get
            Set(ByVal Value As Boolean)
                m_StateArray.Item(6) = Value
            End Set
        End Property
        Friend Property AutoSize() As Boolean
            Get
                Return m_StateArray.Item(2)
            End Get
            Set(ByVal Value As Boolean)
                m_StateArray.Item(2) = Value
            End Set
        End Property
        Public Property Selected() As Boolean
            Get
                Return m_StateArray.Item(1)
            End Get
            Set(ByVal Value As Boolean)
                m_StateArray.Item(1) = Value
            End Set
        End Property
        ''' <summary>
        ''' Overridable; the base version only reads and writes bit 0.
        ''' </summary>
        Public Overridable Property Visible() As Boolean
            Get
                Return m_StateArray.Item(0)
            End Get
            Set(ByVal Value As Boolean)
                m_StateArray.Item(0) = Value
            End Set
        End Property
        Friend Function GetClientRect() As RectangleF
            Return m_ClientRect
        End Function
        Friend Sub F_SetClientRect(ByVal rc As RectangleF)
            m_ClientRect = rc
        End Sub
        ''' <summary>
        ''' Setting Left changes X but not Width, so the right edge moves too and the rectangle is
        ''' not stretched; Top behaves the same on the vertical axis.
        ''' </summary>
        Public Property Left() As Single
            Get
                Return m_ClientRect.Left
            End Get
            Set(ByVal Value As Single)
                m_ClientRect.X = Value
            End Set
        End Property
        Public Property Top() As Single
            Get
                Return m_ClientRect.Top
            End Get
            Set(ByVal Value As Single)
                m_ClientRect.Y = Value
            End Set
        End Property
        Public Overridable Property Width() As Single
            Get
                Return m_ClientRect.Width
            End Get
            Set(ByVal Value As Single)
                m_ClientRect.Width = Value
            End Set
        End Property
        Public Overridable Property Height() As Single
            Get
                Return m_ClientRect.Height
            End Get
            Set(ByVal Value As Single)
                m_ClientRect.Height = Value
            End Set
        End Property
        ''' <summary>
        ''' Right and Bottom round with CInt, which takes .5 to the nearest even number: a right
        ''' edge of 10.5 gives 10, and 11.5 gives 12.
        ''' </summary>
        Public ReadOnly Property Right() As Integer
            Get
                Return CInt(m_ClientRect.Right)
            End Get
        End Property
        Public ReadOnly Property Bottom() As Integer
            Get
                Return CInt(m_ClientRect.Bottom)
            End Get
        End Property
        ''' <summary>
        ''' Copies the rectangle by value and the flag bits through MyBitArray.CopyFrom; the
        ''' RectangleF overload below changes only the rectangle and leaves the flags as they were.
        ''' </summary>
        Public Overridable Sub CopyFrom(ByVal oSource As TOutline)
            m_ClientRect = oSource.m_ClientRect
            m_StateArray.CopyFrom(oSource.m_StateArray)
        End Sub
        Public Sub CopyFrom(ByVal oSource As RectangleF)
            m_ClientRect = oSource
        End Sub

        ''' <summary>
        ''' RectangleF.FromLTRB sets Width to fRight minus fLeft without reordering, so an fRight
        ''' smaller than fLeft yields a negative width.
        ''' </summary>
        Public Sub FromLTRB(ByVal fLeft As Single, ByVal fTop As Single, _
                                                ByVal fRight As Single, ByVal fBottom As Single)
            m_ClientRect = RectangleF.FromLTRB(fLeft, fTop, fRight, fBottom)
        End Sub
        Public Function CenterPT() As System.Drawing.Point
            Return New System.Drawing.Point(CenterX(), CenterY())
        End Function
        ''' <summary>
        ''' The centre is computed in Singles and then rounded by CInt: Left 10 with Width 5 gives
        ''' 12.5, which rounds to 12.
        ''' </summary>
        Public Function CenterX() As Integer
            Return CInt(m_ClientRect.Left + (m_ClientRect.Width / 2))
        End Function
        Public Function CenterY() As Integer
            Return CInt(m_ClientRect.Top + (m_ClientRect.Height / 2))
        End Function
    End Class
End Namespace 'NetPreview.lbnReport.Shapes
