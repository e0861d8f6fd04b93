' Presents the active page's selection as one indexed collection: index 0 is the page's primary
' SelectedItem, and indices 1 and up map onto its SelectedItems list. Delete, the clipboard
' commands, align, same size, centring and equal spacing walk this combined view from LBound to
' UBound. Every read goes to whichever page is active at that moment. Clipboard work is handed to
' the root's TempWR, and layout changes finish with a root refresh or an update batch.
Option Strict Off
Option Explicit On 
Imports lbDrawEngine.Enums
Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptSelection

    Private Const C_CopyKeyString As String = "<COPY_KEY>"
    Private Const C_CreateCopyKeyString As String = "<CREATE_COPY_KEY>"

    Protected m_Root As IRoot

    Public Sub New(ByVal oRoot As IRoot)
        If oRoot Is Nothing Then Throw New Exception("oRoot is nothing")
        m_Root = oRoot
    End Sub
    Public ReadOnly Property Root() As IRoot
        Get
            Return m_Root
        End Get
    End Property
    ''' <summary>
    ''' Example: with 2 extra selected items, indexes 0, 1 and 2 return SelectedItem,
    ''' SelectedItems(0) and SelectedItems(1).
    ''' </summary>
    Default Public ReadOnly Property Items(ByVal nIndex As Int32) As RptShapeBase
        Get
            If nIndex = 0 Then
                Return m_Root.ActivePage.SelectedItem
            Else
                Return m_Root.ActivePage.SelectedItems.Item(nIndex - 1)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Always counts the primary slot, even when SelectedItem is Nothing, which is why the loops
    ''' skip Nothing entries.
    ''' </summary>
    Public Function Count() As Int32
        Return m_Root.ActivePage.SelectedItems.Count + 1
    End Function
    ''' <summary>
    ''' Adds to the extra list only; the primary SelectedItem is left as it is.
    ''' </summary>
    Public Sub Add(ByVal oSelectedItem As RptShapeBase)
        Me.Root.BeginUpdate()
        Me.SelectedItems.Add(oSelectedItem)
        Me.Root.EndUpdate(False)
    End Sub
    Public Property SelectedItem() As RptShapeBase
        Get
            Return m_Root.ActivePage.SelectedItem
        End Get
        Set(ByVal oItem As RptShapeBase)
            m_Root.ActivePage.SelectedItem = oItem
        End Set
    End Property
    Friend ReadOnly Property SelectedItems() As RptSelectedItems
        Get
            Return m_Root.ActivePage.SelectedItems
        End Get
    End Property

    ''' <summary>
    ''' Only resets the page's primary SelectedItem; SelectedItems is not touched here.
    ''' </summary>
    Public Sub Clear()
        m_Root.ActivePage.SelectedItem = Nothing
    End Sub
    ''' <summary>
    ''' Walks from the last index down and skips Nothing. It deletes only shapes that allow deletion
    ''' and have a parent, then clears the primary selection.
    ''' </summary>
    Public Sub Delete()
        Me.Root.BeginUpdate()
        Dim oItem As RptShapeBase
        Dim oContainer As RptContainerBase = Nothing

        For I As Int32 = Me.UBound To Me.LBound Step -1
            oItem = Me(I)
            If oItem Is Nothing Then Continue For
            If oItem.CanDelete AndAlso oItem.HasParent() Then
                oItem.ParentContainer.ShapeList.Delete(oItem)
            End If
        Next
        Me.Clear()

        Me.Root.EndUpdate(True)
    End Sub

    Public Function LBound() As Int32
        Return 0
    End Function
    Public Function UBound() As Int32
        Return Me.Count - 1
    End Function

    Friend ReadOnly Property TempWR() As RptTempWR
        Get
            Return m_Root.TempWR
        End Get
    End Property
    ''' <summary>
    ''' Copy and Cut empty the root's TempWR before handing it this selection.
    ''' </summary>
    Public Sub Copy()
        TempWR.Clear()
        TempWR.Copy(Me)
    End Sub
    Public Sub Cut()
        TempWR.Clear()
        TempWR.Cut(Me)
    End Sub
    ''' <summary>
    ''' A missing destination makes paste do nothing.
    ''' </summary>
    Public Sub Paste(ByVal oDestContainer As RptContainerBase, ByVal eCreateShapeOption As NetRptCreateShapeOption, ByVal tMouseLocation As Point)
        If oDestContainer Is Nothing Then
            Return
        End If
        TempWR.Paste(oDestContainer, eCreateShapeOption, tMouseLocation)
    End Sub
    ''' <summary>
    ''' Creates a new picture box, fills it with the pasted image and places it at the mouse point
    ''' converted to the destination's client coordinates. It then adds the box to the destination.
    ''' </summary>
    Public Sub PasteImage(ByVal oDestContainer As RptContainerBase, ByVal tMouseLocation As Point)
        If oDestContainer Is Nothing Then
            Return
        End If
        Dim oPic As RptPictureBox
        oPic = New RptPictureBox(Root, True)
        oPic.PasteImage()
        oPic.Location = oDestContainer.PointToClient(tMouseLocation)
        oDestContainer.ShapeList.Add(oPic)
    End Sub

    ''' <summary>
    ''' The first non-Nothing item is the reference: its edge or centre becomes nVal (-1 meaning not
    ''' yet set), and each later item moves to match. Needs a Count of 2, that is at least one extra
    ''' item. Example for AlignCenter: a reference with Left 100 and Width 50 gives 125, so an item
    ''' 30 wide moves to X 110.
    ''' </summary>
    Public Sub Align(ByVal eAlign As NetRptAlign)

        Dim nVal As Int32 = -1
        Dim oItem As RptShapeBase
        If Me.Count >= 2 Then
            For I As Int32 = Me.LBound To Me.UBound
                oItem = Me(I)
                If oItem IsNot Nothing Then
                    If nVal < 0 Then
                        Select Case eAlign
                            Case NetRptAlign.AlignLeft
                                nVal = oItem.Left
                            Case NetRptAlign.AlignCenter
                                ' Width / 2 is a Double and rounds when stored in the Int32.
                                nVal = oItem.Left + oItem.Width / 2
                            Case NetRptAlign.AlignRight
                                nVal = oItem.Right
                            Case NetRptAlign.AlignTop
                                nVal = oItem.Top
                            Case NetRptAlign.AlignMiddle
                                nVal = oItem.Top + oItem.Height / 2
                            Case NetRptAlign.AlignBottom
                                nVal = oItem.Bottom
                        End Select

                    Else
                        Dim pt As Point
                        pt = oItem.Location
                        Select Case eAlign
                            Case NetRptAlign.AlignLeft
                                pt.X = nVal
                            Case NetRptAlign.AlignCenter
                                pt.X = nVal - oItem.Width / 2
                            Case NetRptAlign.AlignRight
                                pt.X = nVal - oItem.Width
                            Case NetRptAlign.AlignTop
                                pt.Y = nVal
                            Case NetRptAlign.AlignMiddle
                                pt.Y = nVal - oItem.Height / 2
                            Case NetRptAlign.AlignBottom
                                pt.Y = nVal - oItem.Height
                        End Select
                        oItem.Location = pt
                    End If
                End If
            Next
            Me.Root.RefreshMe()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same reference scheme as Align: the first non-Nothing item supplies the width, the
    ''' height or both, which are copied to each later item. nHeightVal is used only for
    ''' AdjustToBoth.
    ''' </summary>
    Public Sub MakeSameSize(ByVal eSameOpt As NetRptSameSize)
        Dim nVal As Int32 = -1
        Dim nHeightVal As Int32 = -1
        Dim oItem As RptShapeBase
        If Me.Count >= 2 Then
            For I As Int32 = Me.LBound To Me.UBound
                oItem = Me(I)
                If oItem IsNot Nothing Then
                    If nVal < 0 Then
                        Select Case eSameOpt
                            Case NetRptSameSize.AdjustToWidth : nVal = oItem.Width
                            Case NetRptSameSize.AdjustToHeigth : nVal = oItem.Height
                            Case NetRptSameSize.AdjustToBoth
                                nVal = oItem.Width
                                nHeightVal = oItem.Height
                        End Select
                    Else
                        Select Case eSameOpt
                            Case NetRptSameSize.AdjustToWidth : oItem.Width = nVal
                            Case NetRptSameSize.AdjustToHeigth : oItem.Height = nVal
                            Case NetRptSameSize.AdjustToBoth
                                oItem.Width = nVal
                                oItem.Height = nHeightVal
                        End Select
                    End If
                End If
            Next
            Me.Root.RefreshMe()
        End If
    End Sub
    ''' <summary>
    ''' Centres each selected shape on the active page's paper along one axis; e.g. paper width 800
    ''' and shape width 200 give Left 300. Count is never below 1, so this runs even with nothing
    ''' selected, and Nothing entries are skipped.
    ''' </summary>
    Public Sub CenterInForm(ByVal eParam As NetRptCenterInForm)
        Dim nVal As Int32 = -1
        Dim nHeightVal As Int32 = -1
        Dim oItem As RptShapeBase
        Dim oPaper As lbcPaper
        If Me.Count >= 1 Then
            oPaper = Me.Root.ActivePage.Paper

            For I As Int32 = Me.LBound To Me.UBound
                oItem = Me(I)
                If oItem IsNot Nothing Then
                    Select Case eParam
                        Case NetRptCenterInForm.Horizontal
                            oItem.Location = New Point((oPaper.Width - oItem.Width) / 2, oItem.Top)
                        Case NetRptCenterInForm.Vertical
                            oItem.Location = New Point(oItem.Left, (oPaper.Height - oItem.Height) / 2)
                    End Select
                End If
            Next
            Me.Root.RefreshMe()
        End If
    End Sub

    ''' <summary>
    ''' Spreads three or more shapes so the gaps between neighbours are equal, keeping the first
    ''' Left and the last Right fixed. Shapes are sorted by Left, with the last TSortShape built
    ''' also passed as the comparer. The gap is (span - total width) / (Count - 1), and Lefts are
    ''' reassigned from the first shape on. Example: Lefts 0, 30, 100 with widths 20, 20, 40 give a
    ''' span of 140, a total of 80 and a gap of 30, so the Lefts become 0, 50, 100.
    ''' </summary>
    Public Sub HorizontalSpacingEqual()
        Dim I As Int32 = -1
        Root.BeginUpdate()
        With Me
            If .Count >= 3 Then
                Dim oItem As RptShapeBase
                Dim nStart As Int32 = 0
                Dim nLeft As Int32 = 0
                Dim nRight As Int32 = 0
                Dim arSortShape() As TSortShape = Nothing
                ' Sized to hold Count entries, one per index from 0 to UBound.
                ReDim arSortShape(.UBound)
                Dim sSortShape As TSortShape = Nothing
                Dim nTotalWidth As Int32 = 0

                For I = 0 To Me.UBound
                    oItem = Me(I)
                    nTotalWidth += oItem.Width
                    sSortShape = New TSortShape(oItem, oItem.Left)
                    arSortShape(I) = sSortShape
                Next

                Array.Sort(arSortShape, 0, Me.Count, sSortShape)

                nLeft = arSortShape(0).ShortValue
                ' The shape with the largest Left supplies the right edge of the span.
                nRight = arSortShape(.UBound).Shape.Right

                nStart = (nRight - nLeft - nTotalWidth) / (.Count - 1)
                For I = 0 To arSortShape.GetUpperBound(0)
                    sSortShape = arSortShape(I)
                    sSortShape.Shape.Left = nLeft
                    nLeft = nLeft + sSortShape.Shape.Width + nStart
                Next
            End If
        End With
        Root.EndUpdate(True)
    End Sub
    ''' <summary>
    ''' Vertical counterpart: sorts by Top and keeps the first Top and the Bottom of the shape with
    ''' the largest Top. The shapes in between are spaced by (span - total height) / (Count - 1).
    ''' </summary>
    Public Sub VerticalSpacingEqual()
        Dim I As Int32 = -1
        Root.BeginUpdate()
        With Me
            If .Count >= 3 Then
                Dim oItem As RptShapeBase
                Dim nStart As Int32 = 0
                Dim nTop As Int32 = 0
                Dim nBottom As Int32 = 0
                Dim arSortShape() As TSortShape = Nothing
                ReDim arSortShape(.UBound)
                Dim sSortShape As TSortShape = Nothing
                Dim nTotalHeight As Int32 = 0
                For I = 0 To Me.UBound
                    oItem = Me(I)
                    nTotalHeight += oItem.Height
                    sSortShape = New TSortShape(oItem, oItem.Top)
                    arSortShape(I) = sSortShape
                Next

                Array.Sort(arSortShape, 0, Me.Count, sSortShape)

                nTop = arSortShape(0).ShortValue
                nBottom = arSortShape(.UBound).Shape.Bottom

                ' The quotient is a Double and rounds when stored in the Int32.
                nStart = (nBottom - nTop - nTotalHeight) / (.Count - 1)
                For I = 0 To arSortShape.GetUpperBound(0)
                    sSortShape = arSortShape(I)
                    sSortShape.Shape.Top = nTop
                    nTop = nTop + sSortShape.Shape.Height + nStart
                Next

            End If
        End With
        Root.EndUpdate(True)
    End Sub
End Class
End Namespace
