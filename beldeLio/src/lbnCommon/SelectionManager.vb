Option Strict On
Option Explicit On

Imports beldeLio.elriRel
Imports System.Drawing

Namespace lbnCommon
''' <summary>
''' Holds selection mode and appearance, user add/delete/resize permissions, and the pressed
''' button-cell mark.
''' </summary>
Public Class SelectionManager
  Inherits MyObectBase

  ''' <summary>
  ''' Defaults: cell selection, single select, every permission on, and no pressed button (-1, -1).
  ''' </summary>
  Public Sub New(ByVal p_Grid As NetGrid)
      ' The base constructor must be the first statement in a Visual Basic constructor; it
      ' receives the grid before any field here is set.
      MyBase.New(p_Grid)
      m_SelectionMode = beldeLio.Enums.NetGridSelectionMode.CellSelect
      m_MultiSelect = False
      m_AllowUserToResizeColumns = True
      m_AllowUserToResizeRows = True
      m_AllowUserToAddRows = True
      m_AllowUserToDeleteRows = True
      m_AllowUserToDeleteColumns = True
      m_AllowUserToAddColumns = True
      m_ClickedButton = False
      ' The pair -1, -1 means no pressed button, the same values F_UndoClickButton restores.
      m_ClickRowIndex = -1
      m_ClickColumnIndex = -1
      ' One GridFocus is created per manager and only exposed through the read-only Focus
      ' property, so callers cannot swap it for another instance.
      m_Focus = New GridFocus(p_Grid)
      ' Selection starts solid, using the default selection back color for both colors.
      m_SelectionInterior = New Interior(ColorManager.DefaultSelectionBackColor, ColorManager.DefaultSelectionBackColor, Interior.PatternStyle.Solid)
      ' The fore color is kept in its own field, while the back color and the pattern both live in
      ' the Interior.
      m_SelectionForeColor = ColorManager.DefaultSelectionForeColor
  End Sub

  Private m_SelectionMode As beldeLio.Enums.NetGridSelectionMode
  Private m_MultiSelect As Boolean
  Private m_Focus As GridFocus
  ''' <summary>
  ''' Backs both SelectionBackColor and SelectionPattern, so those two properties read and write the
  ''' same Interior.
  ''' </summary>
  Private m_SelectionInterior As Interior
  Private m_SelectionForeColor As Color


  Private m_AllowUserToResizeColumns As Boolean
  Private m_AllowUserToResizeRows As Boolean
  Private m_AllowUserToAddRows As Boolean
  Private m_AllowUserToDeleteRows As Boolean
  Private m_AllowUserToDeleteColumns As Boolean
  Private m_AllowUserToAddColumns As Boolean

  ''' <summary>
  ''' Appearance setters call RefreshMe only on an actual change. Permission and MultiSelect setters
  ''' never refresh.
  ''' </summary>
  Public Property SelectionForeColor() As Color
    Get
      SelectionForeColor = m_SelectionForeColor
    End Get
    Set(ByVal Value As Color)
      ' Color.Equals compares the stored name and known-color state as well as the ARGB value.
      ' Example: with the current value Color.Red, assigning Color.FromArgb(255, 0, 0) counts as a
      ' change, is stored, and triggers RefreshMe even though the shade is the same.
      If m_SelectionForeColor.Equals(Value) = False Then
        m_SelectionForeColor = Value
        RefreshMe()
      End If
    End Set
  End Property

  Public Property SelectionMode() As beldeLio.Enums.NetGridSelectionMode
    Get
      SelectionMode = m_SelectionMode
    End Get
    Set(ByVal Value As beldeLio.Enums.NetGridSelectionMode)
      ' CanColumnHeaderSelect and CanRowHeaderSelect read this property on every call, so a new
      ' mode applies to them immediately.
      If Value <> m_SelectionMode Then
        m_SelectionMode = Value
        RefreshMe()
      End If
    End Set
  End Property

  ''' <summary>
  ''' Custom allows column-header selection but not row-header selection. CellSelect allows the
  ''' reverse.
  ''' </summary>
  Public Function CanColumnHeaderSelect() As Boolean
    ' ColumnSelect and Custom return True. CellSelect, FullRowSelect and every other mode return
    ' False.
    Select Case SelectionMode
      Case Enums.NetGridSelectionMode.ColumnSelect, Enums.NetGridSelectionMode.Custom
        Return True
      Case Else
        Return False
    End Select
  End Function

  ''' <summary>
  ''' Row headers select only in CellSelect or FullRowSelect.
  ''' </summary>
  Public Function CanRowHeaderSelect() As Boolean
    ' ColumnSelect and Custom fall to Case Else here. As a result, Custom and ColumnSelect enable
    ' only column headers, and CellSelect and FullRowSelect enable only row headers.
    Select Case SelectionMode
      Case Enums.NetGridSelectionMode.CellSelect, Enums.NetGridSelectionMode.FullRowSelect
        Return True
      Case Else
        Return False
    End Select
  End Function

  Friend ReadOnly Property SelectionInterior() As Interior
    Get
      Return m_SelectionInterior
    End Get
  End Property
  Public Property SelectionBackColor() As Color
    Get
      Return m_SelectionInterior.Color
    End Get
    Set(ByVal Value As Color)
      ' The same Color.Equals rule as SelectionForeColor applies, so a same-shade color under a
      ' different name still repaints.
      If m_SelectionInterior.Color.Equals(Value) = False Then
        m_SelectionInterior.Color = Value
        RefreshMe()
      End If
    End Set
  End Property

  Public Property SelectionPattern() As beldeLio.elriRel.Interior.PatternStyle
    Get
      Return m_SelectionInterior.Pattern
    End Get
    Set(ByVal Value As beldeLio.elriRel.Interior.PatternStyle)
      ' Pattern is an enum, so this compares plain values and a repeated assignment of the same
      ' style neither stores nor repaints.
      If m_SelectionInterior.Pattern <> Value Then
        m_SelectionInterior.Pattern = Value
        RefreshMe()
      End If
    End Set
  End Property

  Public ReadOnly Property Focus() As GridFocus
    Get
      Return m_Focus
    End Get
  End Property

  ''' <summary>
  ''' Changing MultiSelect does not touch an existing selection or repaint.
  ''' </summary>
  Public Property MultiSelect() As Boolean
    Get
      MultiSelect = m_MultiSelect
    End Get
    Set(ByVal Value As Boolean)
      ' The only effect is the stored flag. No other member of this class reads it.
      If Value <> m_MultiSelect Then
        m_MultiSelect = Value
      End If
    End Set
  End Property

  Public Property AllowUserToResizeColumns() As Boolean
    Get
      AllowUserToResizeColumns = m_AllowUserToResizeColumns
    End Get
    Set(ByVal Value As Boolean)
      ' None of the six permission setters below has a side effect. They only store the flag, and
      ' a repeated value is a no-op.
      If Value <> m_AllowUserToResizeColumns Then
        m_AllowUserToResizeColumns = Value
      End If
    End Set
  End Property

  Public Property AllowUserToResizeRows() As Boolean
    Get
      AllowUserToResizeRows = m_AllowUserToResizeRows
    End Get
    Set(ByVal Value As Boolean)
      If Value <> m_AllowUserToResizeRows Then
        m_AllowUserToResizeRows = Value
      End If
    End Set
  End Property

  Public Property AllowUserToAddRows() As Boolean
    Get
      AllowUserToAddRows = m_AllowUserToAddRows
    End Get
    Set(ByVal Value As Boolean)
      If Value <> m_AllowUserToAddRows Then
        m_AllowUserToAddRows = Value
      End If
    End Set
  End Property

  Public Property AllowUserToDeleteRows() As Boolean
    Get
      AllowUserToDeleteRows = m_AllowUserToDeleteRows
    End Get
    Set(ByVal Value As Boolean)
      If Value <> m_AllowUserToDeleteRows Then
        m_AllowUserToDeleteRows = Value
      End If
    End Set
  End Property

  Public Property AllowUserToDeleteColumns() As Boolean
    Get
      AllowUserToDeleteColumns = m_AllowUserToDeleteColumns
    End Get
    Set(ByVal Value As Boolean)
      If Value <> m_AllowUserToDeleteColumns Then
        m_AllowUserToDeleteColumns = Value
      End If
    End Set
  End Property

  Public Property AllowUserToAddColumns() As Boolean
    Get
      AllowUserToAddColumns = m_AllowUserToAddColumns
    End Get
    Set(ByVal Value As Boolean)
      If Value <> m_AllowUserToAddColumns Then
        m_AllowUserToAddColumns = Value
      End If
    End Set
  End Property

  ' 函数说明：
  ' 用来标记用户点击按钮列，不是普通的可编辑列
  ' 只找处于按下状态的按钮列有效！！
  ' 一旦标记，则开始点击处理，处理完毕必须结束标记！由MouseUp事件消息标记！
  Private m_ClickedButton As Boolean
  ''' <summary>
  ''' The two indices are meaningful only while m_ClickedButton is True. Otherwise they hold -1.
  ''' </summary>
  Private m_ClickRowIndex As Integer
  Private m_ClickColumnIndex As Integer

  ''' <summary>
  ''' Overwrites any earlier mark without checking for one.
  ''' </summary>
  Friend Sub F_ClickButton(ByVal nClickRowIndex As Integer, ByVal nClickColumnIndex As Integer)
    ' A second call before F_UndoClickButton replaces the row and column, so only the most recent
    ' pressed button is remembered.
    m_ClickedButton = True
    m_ClickRowIndex = nClickRowIndex
    m_ClickColumnIndex = nClickColumnIndex
  End Sub

  ''' <summary>
  ''' Indices return to -1 together with the flag. Since the constructor also uses -1, both indices
  ''' are -1 whenever ClickedButton is False.
  ''' </summary>
  Friend Sub F_UndoClickButton()
    ' The guard makes repeated calls harmless. Without a mark, the indices are already -1, and
    ' nothing changes.
    If m_ClickedButton = True Then
      m_ClickedButton = False
      m_ClickRowIndex = -1
      m_ClickColumnIndex = -1
    End If
  End Sub

  ''' <summary>
  ''' Check this flag before using ClickRowIndex or ClickColumnIndex, since without a mark both read
  ''' -1 rather than a real cell.
  ''' </summary>
  Friend ReadOnly Property ClickedButton() As Boolean
    Get
      Return m_ClickedButton
    End Get
  End Property

  ''' <summary>
  ''' Returns -1 when no button is marked, so a caller that indexes rows with it must check
  ''' ClickedButton first.
  ''' </summary>
  Friend ReadOnly Property ClickRowIndex() As Integer
    Get
      Return m_ClickRowIndex
    End Get
  End Property

  ''' <summary>
  ''' Paired with ClickRowIndex, so both are set by F_ClickButton and both are reset by
  ''' F_UndoClickButton.
  ''' </summary>
  Friend ReadOnly Property ClickColumnIndex() As Integer
    Get
      Return m_ClickColumnIndex
    End Get
  End Property
End Class

End Namespace
