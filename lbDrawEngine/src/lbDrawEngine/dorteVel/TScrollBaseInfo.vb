' Holds a view's scroll offsets, a coordinate point, horizontal and vertical ruler flags and five
' reserved integers, stored as one fixed binary record. Read and Write must visit the fields in
' the same order, because the stream carries no field names or lengths.
Option Strict On
Option Explicit On
Imports System.IO
Namespace lbDrawEngine.dorteVel
	Public Structure TScrollBaseInfo
		Implements IReadWrite
        Public OffsetX As Integer '相对滚动条偏移
        Public OffsetY As Integer '相对滚动条偏移
        Public CoordPt As Point
		Public VisibleOfHRuler As Boolean '是否显示水平标尺
		Public VisibleOfVRuler As Boolean '是否显示垂直标尺

        ''' <summary>
        ''' The reserved fields are read, written and copied like the others, so keeping them keeps
        ''' the record size unchanged.
        ''' </summary>
        Dim Spare1 As Integer '备用 0
        Dim Spare2 As Integer '备用 0
        Dim Spare3 As Integer '备用 0
        Dim Spare4 As Integer '备用 0
        Dim Spare5 As Integer '备用 0

		Public Sub CopyFrom(ByVal oSour As TScrollBaseInfo)
			OffsetX = oSour.OffsetX
			OffsetY = oSour.OffsetY

			CoordPt.X = oSour.CoordPt.X
			CoordPt.Y = oSour.CoordPt.Y

			VisibleOfHRuler = oSour.VisibleOfHRuler
			VisibleOfVRuler = oSour.VisibleOfVRuler

            Spare1 = oSour.Spare1
            Spare2 = oSour.Spare2
            Spare3 = oSour.Spare3
            Spare4 = oSour.Spare4
            Spare5 = oSour.Spare5
        End Sub

		''' <summary>
		''' Consumes 38 bytes: four Int32 values (16), two one-byte Booleans (2), then five Int32
		''' values (20); a shorter stream ends in EndOfStreamException.
		''' </summary>
		Public Sub Read(ByVal rd As BinaryReader) Implements IReadWrite.Read
			OffsetX = rd.ReadInt32
			OffsetY = rd.ReadInt32

			CoordPt.X = rd.ReadInt32
			CoordPt.Y = rd.ReadInt32

			VisibleOfHRuler = rd.ReadBoolean
			VisibleOfVRuler = rd.ReadBoolean

            Spare1 = rd.ReadInt32
            Spare2 = rd.ReadInt32
            Spare3 = rd.ReadInt32
            Spare4 = rd.ReadInt32
            Spare5 = rd.ReadInt32
        End Sub

		Public Sub Write(ByVal wt As BinaryWriter) Implements IReadWrite.Write
			wt.Write(OffsetX)
			wt.Write(OffsetY)

			wt.Write(CoordPt.X)
			wt.Write(CoordPt.Y)

			wt.Write(VisibleOfHRuler)
			wt.Write(VisibleOfVRuler)

            wt.Write(Spare1)
            wt.Write(Spare2)
            wt.Write(Spare3)
            wt.Write(Spare4)
            wt.Write(Spare5)
        End Sub

		''' <summary>
		''' Starts with zero offsets and both rulers shown; a structure made without this
		''' constructor has both ruler flags False.
		''' </summary>
		Sub New(ByVal fZoom As Single)
			OffsetX = 0
			OffsetY = 0

			CoordPt.X = 0
			CoordPt.Y = 0

			VisibleOfHRuler = True
			VisibleOfVRuler = True

            Spare1 = 0
            Spare2 = 0
            Spare3 = 0
            Spare4 = 0
            Spare5 = 0
        End Sub
	End Structure

End Namespace
