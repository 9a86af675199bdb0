' Builds one tab page per database, each holding a details-view ListView, and routes the list's
' events to the shared oDigging object. AddTabLST must run before DigListView or DigTabPage return
' anything. Selecting an item hands it and the main form's SQL text box to oDigging and calls
' ShowSQL. Dragging an item starts a copy drag of oDigging.DragEditTXT.
Imports System.Drawing
Imports SQLDigger.GenProcs

Public Class clSQLDigTabLst

    Dim omPage As TabPage
    Dim omLST As ListView
    ''' <summary>
    ''' Stored here only; nothing in this class reads it.
    ''' </summary>
    Dim omSQL_Search As String
    Private DragBoxRectangle As Rectangle

    Public Property SQLSearch() As String
        Get
            Return omSQL_Search
        End Get
        Set(ByVal value As String)
            omSQL_Search = value
        End Set
    End Property
    Public ReadOnly Property DigListView() As ListView
        Get
            Return omLST
        End Get
    End Property
    Public ReadOnly Property DigTabPage() As TabPage
        Get
            Return omPage
        End Get
    End Property

    Public Sub AddTabLST(ByVal oMainTab As TabControl, ByVal oIMGLST As ImageList, ByVal DBName As String)
        omLST = New ListView
        omPage = New TabPage
        ' The page is added to the tab control first, so the Width and Height used for the list's
        ' size come from the tab control's layout.
        oMainTab.Controls.Add(omPage)
        With omPage
            .BackColor = System.Drawing.Color.White
            ' Control names come from the database name, for example "Tab_Sales" and "LST_Sales".
            .Name = "Tab_" & DBName
            .TabIndex = 0
            .Text = DBName
            .ImageIndex = 4
            .Controls.Add(omLST)
            With omLST
                .Location = New Point(4, 4)
                ' Leaves a 4-pixel margin on every side; a 200 by 100 page gives a 192 by 92 list
                ' at (4,4). The anchor below keeps that margin when the page resizes.
                .Size = New Size(omPage.Width - 8, omPage.Height - 8)
                .Name = "LST_" & DBName
                .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                .CausesValidation = False
                .HeaderStyle = ColumnHeaderStyle.Nonclickable
                .HideSelection = False
                .LabelWrap = False
                .LargeImageList = oIMGLST
                .Location = New System.Drawing.Point(4, 4)
                .MultiSelect = False
                .SmallImageList = oIMGLST
                .View = View.Details
            End With
        End With
        AddHandler omLST.SelectedIndexChanged, AddressOf LSTHandler_SelectedIndexChanged
        AddHandler omLST.ItemDrag, AddressOf LSTHandler_ItemDrag
        AddHandler omLST.MouseEnter, AddressOf LSTHandler_MouseEnter
    End Sub

    Sub LSTHandler_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' When the selection is cleared, Item(0) throws and the Catch ignores it, so
            ' deselecting does nothing. An item that is not a clListViewItem is ignored the same
            ' way.
            Dim itmSelected As clListViewItem = CType(sender.SelectedItems.Item(0), clListViewItem)
            If Not IsNothing(itmSelected) Then
                With oDigging
                    .DigListViewItem = itmSelected
                    .DigSQLBox = GenProcs.oFMain.SQLText
                    .ShowSQL()
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    Sub LSTHandler_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs)
        ' The dragged data comes from oDigging rather than from the dragged item in e.
        sender.DoDragDrop(oDigging.DragEditTXT, DragDropEffects.Copy)
    End Sub

    Sub LSTHandler_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        oDigging.DragIsForEdit = True
    End Sub

    ''' <summary>
    ''' Disposes every page on the tab control, including pages not created by this instance.
    ''' </summary>
    Public Sub TabPagesRemoveAll(ByVal oMainTab As TabControl)
        Dim oTabPage As TabPage
        ' A copy, since disposing a page takes it out of the collection being walked.
        For Each oTabPage In oMainTab.TabPages.Cast(Of TabPage).ToList()
            oTabPage.Dispose()
        Next
    End Sub
    Public Sub TabPageRemove(ByVal oPage As TabPage)
        oPage.Dispose()
    End Sub
End Class
