' Passes a mouse click on to the base header handling and repaints the grid only when the click
' falls inside a rectangle at the cell's top-left corner, sized like m_CheckBoxRegion.
Imports System
Imports BeltaVikHelp.GM_String
Imports System.Windows.Forms

Public Class DataGridViewCheckBoxColHeader
    Inherits DataGridViewColumnHeaderCell

    Private m_CheckBoxRegion As Rectangle
    Private m_bCheckAll As Boolean


    Protected Overrides Sub OnMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
        Dim p As New Point(0, 0)
        Dim r As New Rectangle(p, m_CheckBoxRegion.Size)
        ' e.Location is relative to the cell, so the test rectangle is anchored at (0,0) rather
        ' than at the region's own location.
        If r.Contains(e.Location) Then
            Me.DataGridView.Invalidate()
            MyBase.OnMouseClick(e)
        End If
    End Sub

    Public Property CheckAll() As Boolean
        Get
            Return m_bCheckAll
        End Get
        Set(ByVal value As Boolean)
            m_bCheckAll = value
        End Set
    End Property

End Class
