' Holds the mouse state of one grid: the press and move points, the cell range from the press
' (Row1/Col1) to the latest move (Row2/Col2), the area hit per event, the current mouse action and
' tick counts for timing. UserMouseDown starts a gesture and stamps the press time. UserMouseMove
' and DragOver update the moving end. UserMouseUp and Clear end the gesture. All state lives in
' public fields, so any code holding this object reads and writes it directly.
Option Strict On
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing
Imports beldeLio.elriRel

Namespace lbnCommon
Public Class MouseManager
  Inherits MyObectBase

  Public ActionType1 As Byte
  Public ActionType2 As Byte

  Friend Sub New(ByVal p_Grid As NetGrid)
    MyBase.New(p_Grid)
    ' The action starts at maNone; ClearCurrentMouseAction puts it back there.
    m_CurrentMouseAction = beldeLio.Enums.NGCurrentMouseAction.maNone
  End Sub

  Private m_CurrentMouseAction As beldeLio.Enums.NGCurrentMouseAction
  Public MouseSignal As beldeLio.Enums.NGMouseSignal
  Public ResizedRowCol As Integer

  Public ClickInWhereArea As lbeAreaType
  Public MoveInWhereArea As lbeAreaType
  Public MouseUpInWhereArea As lbeAreaType
  Public KeyDownButton As Keys
  Public MouseDown As Boolean
  Public MouseDownPt As Point
  Public BeDone As Boolean
  Public Graphics As Graphics
  Public MouseMovePt As Point
  Public Row1 As Integer
  Public Row2 As Integer
  Public Col1 As Integer
  Public Col2 As Integer

  Public NotSetTimerEnable As Boolean


  ''' <summary>
  ''' Both hold Environment.TickCount values in milliseconds; PassTime and MSDownTime return the
  ''' time elapsed since each was recorded.
  ''' </summary>
  Private m_TimeStartTick As Integer
  Private m_MouseDownTick As Integer

  Public Sub RecordTimeStart()
    m_TimeStartTick = Environment.TickCount
  End Sub

  Public Sub DragOver(ByVal e As DragEventArgs)
    MouseMovePt.X = e.X
    MouseMovePt.Y = e.Y
  End Sub

  Public Property CurrentMouseAction() As beldeLio.Enums.NGCurrentMouseAction
    Get
      CurrentMouseAction = m_CurrentMouseAction
    End Get
    Set(ByVal Value As beldeLio.Enums.NGCurrentMouseAction)
      If Value <> CurrentMouseAction Then
        m_CurrentMouseAction = Value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Created on first access and reused afterwards.
  ''' </summary>
  Public ReadOnly Property RubberLine() As beldeLio.elriRel.RubberLine
    Get
      If m_RubberLine Is Nothing Then
        m_RubberLine = New beldeLio.elriRel.RubberLine(m_Grid)
      End If
      Return m_RubberLine
    End Get
  End Property


  Public Sub ResetTime()
    ' Assigning Nothing to an Integer stores zero, so after a reset PassTime and MSDownTime
    ' measure from tick zero until the next recording.
    m_TimeStartTick = Nothing
    m_MouseDownTick = Nothing
  End Sub

  Public Function PassTime() As Long
    Return Environment.TickCount - m_TimeStartTick
  End Function

  Friend Sub RecordTimeMSDown()
    m_MouseDownTick = Environment.TickCount
  End Sub

  Friend Function MSDownTime() As Long
    Return Environment.TickCount - m_MouseDownTick
  End Function

  Private m_RubberLine As beldeLio.elriRel.RubberLine

  Public Sub UserMouseDown(ByVal X As Integer, ByVal Y As Integer, _
 ByVal lRow1 As Integer, ByVal lCol1 As Integer)
    MouseDown = True
    MouseDownPt.X = X
    MouseDownPt.Y = Y
    Row1 = lRow1
    Col1 = lCol1
    ' Both corners start on the pressed cell, so the range covers one cell until a move updates
    ' Row2/Col2.
    Row2 = Row1
    Col2 = Col1
    NotSetTimerEnable = False
    RecordTimeMSDown()
  End Sub

  Public Sub UserMouseMove(ByVal X As Integer, ByVal Y As Integer, _
                ByVal lRow2 As Integer, ByVal lCol2 As Integer)
    MouseMovePt.X = X
    MouseMovePt.Y = Y
    Row2 = lRow2
    Col2 = lCol2
  End Sub

  ''' <summary>
  ''' Compares with the last recorded move cell, letting callers skip work while the pointer stays
  ''' within the same cell.
  ''' </summary>
  Public Function MoveCellIsChange(ByVal lRow2 As Integer, ByVal lCol2 As Integer) As Boolean

    If Row2 = lRow2 AndAlso Col2 = lCol2 Then
      Return False
    Else
      Return True
    End If

  End Function

  Public Sub UserMouseUp(ByVal X As Integer, ByVal Y As Integer)
    ' Only the pressed flag changes; points, cells and ticks keep their values until Clear or the
    ' next press.
    MouseDown = False
  End Sub

  ''' <summary>
  ''' Points are set to -1 as a no-position marker; cells, areas and the mouse action are left
  ''' unchanged.
  ''' </summary>
  Public Sub Clear()
    MouseDown = False
    BeDone = False
    MouseDownPt.X = -1
    MouseDownPt.Y = -1
    MouseMovePt.X = -1
    MouseMovePt.Y = -1
  End Sub

  Public Sub ClearCurrentMouseAction()
    m_CurrentMouseAction = beldeLio.Enums.NGCurrentMouseAction.maNone
  End Sub
End Class

End Namespace
