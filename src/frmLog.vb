Public Class frmLog

    Private Sub frmLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IncarcaListaLog(lstLog, ContextMenuLog)
    End Sub

    Private Sub btnUpdateLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateLog.Click
        ' Clear removes columns as well as rows, so the reload starts from an empty list view.
        lstLog.Clear()
        IncarcaListaLog(lstLog, ContextMenuLog)
    End Sub

    Private Sub btnInchide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInchide.Click
        Me.Close()
    End Sub

    Private Sub UpdateLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateLogToolStripMenuItem.Click
        lstLog.Clear()
        IncarcaListaLog(lstLog, ContextMenuLog)
    End Sub

    Private Sub SelectareIPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectareIPToolStripMenuItem.Click

        ' Shows sub-item 1 of the focused row in an editable box; the text returned is not used. With
        ' no focused row, such as right after a reload, there is nothing to show.
        If lstLog.FocusedItem Is Nothing Then Exit Sub
        InputBox("Adresa IP: ", "Adresa IP", lstLog.FocusedItem.SubItems.Item(1).Text)

    End Sub
End Class
