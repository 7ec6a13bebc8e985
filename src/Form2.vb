''' <summary>
''' Declares a form whose load, tool-strip-panel and shape click handlers all have empty bodies, so
''' none of them changes state or output.
''' </summary>
Public Class Form2
    Private Sub OvalShape1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub LineShape1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ToolStripContainer1_TopToolStripPanel_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripContainer1.TopToolStripPanel.Click

    End Sub

    Private Sub ToolStripContainer1_ContentPanel_Load(sender As System.Object, e As System.EventArgs) Handles ToolStripContainer1.ContentPanel.Load

    End Sub
End Class
