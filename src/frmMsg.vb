' Runs a chat-style message window. Operators come from obj.dmGetOperatorList and are bound to DG;
' the user picks one or more, types in the pop-up panel pnlMsg, and sends through obj.dmCreateMsg.
' Past messages live in the shared DsHistory dataset, which holds one table per operator name and
' is filled in the constructor. DmShowMsgHistoryDuringChat turns one operator's table into display
' rows for dgMsg, filtered by sendercode. DsHistory is written back through
' obj.dmWriteHistoryToXml when the form closes and before frmMsgHistory opens, so obj must have
' its connection string before the history is loaded.
Imports System.Data.SqlClient

Public Class frmMsg
    ''' <summary>
    ''' Value matched against the SenderSno column by the RowFilter, so dgMsg shows only rows whose
    ''' SenderSno equals it; set it before opening a chat.
    ''' </summary>
    Public Property sendercode As String = ""
    Private obj As New clsMsg
    Private dsLocal As New DataSet

    Private objapp As New PMS_IEAUTO4.clsExportXml
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' The connection string is handed to obj before its first dataset call below.
        obj.constr = con.ConnectionString

        DsHistory = obj.dmReturnHitoryDataset
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Me.Close()
    End Sub

    Private Sub frmMsg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A copy is passed so the writer gets a snapshot rather than the live dataset; with no
        ' tables, nothing is written.
        If DsHistory.Tables.Count > 0 Then
            obj.dmWriteHistoryToXml(DsHistory.Copy)
        End If

    End Sub

    Private Sub frmMsg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape without Shift has three outcomes: an open panel with blank text is hidden; an
        ' open panel with text keeps the draft and moves focus to Send; otherwise focus returns to
        ' the operator grid.
        If e.KeyCode = Keys.Escape And e.Shift = False Then
            If pnlMsg.Visible And txtMsg.Text.Trim = "" Then
                pnlMsg.Visible = False
                DG.Focus()
            ElseIf pnlMsg.Visible And txtMsg.Text.Trim <> "" Then
                btnSend.Focus()
            Else
                DG.Focus()
            End If
        End If

    End Sub

    Private Sub frmMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dsLocal As New DataSet
        dsLocal = obj.dmGetOperatorList
        ' Only the first table is bound, and only when the call returned a dataset at all.
        If Not dsLocal Is Nothing Then DG.DataSource = dsLocal.Tables(0)

        ' Starts the blinking of ToolStripButton4 done in Timer1_Tick.
        Timer1.Start()

        ' Rows grow to fit their text, because each history message carries two line breaks plus a
        ' timestamp.
        dgMsg.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
    End Sub

    Private Sub DG_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    End Sub

    Private Sub DG_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick

        dmShowMessageBox()
    End Sub
    ''' <summary>
    ''' Opens the compose panel for the operator in column 0 of the current row and loads that
    ''' operator's history. The panel is placed relative to the current cell: a cell at left 50, top
    ''' 100 gives Tpos 120, so the panel lands at left 70, top 180.
    ''' </summary>
    Private Sub dmShowMessageBox()
        Dim Lpos As Integer
        Dim Tpos As Integer
        Dim SendTo As String = String.Empty

        Lpos = DG.GetCellDisplayRectangle(DG.CurrentCell.ColumnIndex, DG.CurrentCell.RowIndex, False).Left()
        Tpos = DG.GetCellDisplayRectangle(DG.CurrentCell.ColumnIndex, DG.CurrentCell.RowIndex, False).Top() + 20
        txtSendTo.Text = ""
        SendTo = DG.Rows(DG.CurrentRow.Index).Cells(0).Value
        txtSendTo.Text = SendTo
        If Not String.IsNullOrEmpty(SendTo) Then
            Me.Text = "Send to:- " & SendTo
        End If
        pnlMsg.Top = Tpos + 60
        pnlMsg.Left = Lpos + 20
        pnlMsg.Visible = True

        txtMsg.Focus()

        Dim dtLocal As New DataTable
        dtLocal = DmShowMsgHistoryDuringChat(SendTo)
        Dim dvLocal As DataView = dtLocal.DefaultView
        ' Keeps only history rows whose SenderSno equals sendercode.
        dvLocal.RowFilter = "SenderSno='" & sendercode & "'"
        dgMsg.DataSource = dvLocal

        dmClearDgColumns()

    End Sub
    ''' <summary>
    ''' Hides the SenderSno column by header text; it is called after every rebind because rebinding
    ''' regenerates dgMsg's columns.
    ''' </summary>
    Private Sub dmClearDgColumns()
        For Each Coulmn As DataGridViewColumn In dgMsg.Columns
            If Coulmn.HeaderText = "SenderSno" Then
                Coulmn.Visible = False
            End If
        Next
    End Sub

    Private Sub DG_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.RowEnter
        Try

            ' Each row entered gets CntMenu as its right-click menu; any exception here is
            ' discarded.
            Me.DG.Rows(e.RowIndex).ContextMenuStrip = CntMenu
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Acts as the panel's close control: discards the draft, clears the recipient and restores the
    ''' window title.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        txtMsg.Clear()
        txtSendTo.Clear()
        Me.Text = "Message"
        pnlMsg.Hide()
    End Sub
    ''' <summary>
    ''' Opens the panel for every row whose column-0 cell is selected, joining names with commas;
    ''' rows A and C selected give "A,C". Unlike dmShowMessageBox, it does not reload dgMsg.
    ''' </summary>
    Private Sub SendMessageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendMessageToolStripMenuItem.Click
        Dim Lpos As Integer
        Dim Tpos As Integer
        Dim SendTo As String = String.Empty

        Lpos = DG.GetCellDisplayRectangle(DG.CurrentCell.ColumnIndex, DG.CurrentCell.RowIndex, False).Left()
        Tpos = DG.GetCellDisplayRectangle(DG.CurrentCell.ColumnIndex, DG.CurrentCell.RowIndex, False).Top() + 20
        txtSendTo.Text = ""
        For r As Integer = 0 To DG.Rows.Count - 1
            If DG.Rows(r).Cells(0).Selected = True Then
                If Not String.IsNullOrEmpty(SendTo) Then
                    SendTo = SendTo & "," & DG.Rows(r).Cells(0).Value
                Else
                    SendTo = DG.Rows(r).Cells(0).Value
                End If
            End If
        Next
        txtSendTo.Text = SendTo
        If Not String.IsNullOrEmpty(SendTo) Then
            Me.Text = "Send to:- " & SendTo
        End If
        pnlMsg.Top = Tpos + 60
        pnlMsg.Left = Lpos + 20
        pnlMsg.Visible = True

        txtMsg.Focus()
    End Sub

    Private Sub txtMsg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMsg.KeyDown
        If e.KeyCode = Keys.Escape And e.Shift = False Then
            btnSend.Focus()
        End If
    End Sub

    Private Sub txtMsg_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMsg.TextChanged
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If txtMsg.Text.Trim = "" Then
            MessageBox.Show("Please enter message to send.")
            txtMsg.Focus()
            Exit Sub
        End If
        Dim Cnt As String = ""
        Dim lstBoxDataSet As New List(Of String)
        ' Only selected cells in column 0 count as recipients; a selected cell in any other column
        ' is ignored.
        For i As Integer = 0 To DG.Rows.Count - 1
            If DG.Rows(i).Cells(0).Selected = True Then
                ' Each entry packs recipient, text and the column-1 value with "|||" separators,
                ' for example "OPR1|||Hello|||5".
                lstBoxDataSet.Add(DG.Rows(i).Cells(0).Value & "|||" & txtMsg.Text & "|||" & DG.Rows(i).Cells(1).Value)
            End If
        Next
        obj.dmCreateMsg(lstBoxDataSet)
        txtMsg.Clear()
        Dim dtLocal As New DataTable
        ' History is refreshed for the current row only, even when several recipients were
        ' selected.
        dtLocal = DmShowMsgHistoryDuringChat(DG.Rows(DG.CurrentRow.Index).Cells(0).Value)
        Dim dvLocal As DataView = dtLocal.DefaultView
        dvLocal.RowFilter = "SenderSno='" & sendercode & "'"
        dgMsg.DataSource = dvLocal

        dmClearDgColumns()

        Try
            ' Upload errors are swallowed, so the send completes even if the upload fails.
            objapp.dmAutoUploadXmlFileToWeb(common.licno)
        Catch ex As Exception

        End Try

        txtMsg.Focus()
    End Sub
    ''' <summary>
    ''' Builds display rows from the operator's table in DsHistory, named by operator. The table is
    ''' copied so DsHistory itself is not altered. The operator column is dropped and the timestamp
    ''' is appended to each message before the datetime column is removed: "Hi" sent today at
    ''' 14:05:09 becomes "Hi", a blank line, then "Today 02:05:09 PM". Older messages take the
    ''' value's default string form. A missing table or any error yields an empty table with
    ''' message, type and SenderSno columns, so the SenderSno RowFilter still applies.
    ''' </summary>
    Private Function DmShowMsgHistoryDuringChat(Opr As String) As DataTable
        Try
            Dim dt As New DataTable
            Dim dtNew As New DataTable
            If DsHistory.Tables.Contains(Opr) Then
                dt = DsHistory.Tables(Opr)
            Else
                ' dtNew is always empty here, so the three columns are always added.
                If dtNew.Rows.Count = 0 Then
                    dtNew.Columns.Add("message")
                    dtNew.Columns.Add("type")
                    dtNew.Columns.Add("SenderSno")
                End If
                Return dtNew
            End If

            dtNew = dt.Copy
            dtNew.AcceptChanges()
            dtNew.Columns.Remove("operator")
            Dim st As String
            For i As Integer = 0 To dtNew.Rows.Count - 1

                ' Each datetime value must convert with CDate; a value that does not ends in the
                ' catch block.
                If CDate(dtNew.Rows(i)("datetime")).Date = Now.Date Then
                    st = "Today " & Format(CDate(dtNew.Rows(i)("datetime")), "hh:mm:ss tt")
                Else
                    st = dtNew.Rows(i)("datetime").ToString
                End If
                dtNew.Rows(i)("message") = dtNew.Rows(i)("message").ToString & vbCrLf + vbCrLf & st

            Next

            dtNew.Columns.Remove("datetime")

            Return dtNew
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Dim dtEmpty As New DataTable
            dtEmpty.Columns.Add("message")
            dtEmpty.Columns.Add("type")
            dtEmpty.Columns.Add("SenderSno")
            Return dtEmpty
        End Try
    End Function

    Private Sub HistoryToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryToolStripMenuItem1.Click
        If DsHistory.Tables.Count > 0 Then
            Me.obj.dmWriteHistoryToXml(DsHistory.Copy)
        End If
        dmShowMsgHistory()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        dmShowMsgHistory()

    End Sub
    ''' <summary>
    ''' Saves history first, then opens the default frmMsgHistory instance, labelled and titled with
    ''' column 0 of the current row, the title upper-cased. Errors, such as having no current cell,
    ''' are shown in a message box.
    ''' </summary>
    Private Sub dmShowMsgHistory()
        Try
            If DsHistory.Tables.Count > 0 Then
                Me.obj.dmWriteHistoryToXml(DsHistory.Copy)
            End If
            frmMsgHistory.lblOpr.Text = DG.Rows(DG.CurrentCell.RowIndex).Cells(0).Value
            frmMsgHistory.Text = UCase("Message history of " & DG.Rows(DG.CurrentCell.RowIndex).Cells(0).Value)
            frmMsgHistory.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    Private Sub btnSend_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.GotFocus
        ' Gold while Send has focus and green after it leaves, so the user can see when Send has
        ' the keyboard.
        btnSend.BackColor = Color.Gold
    End Sub

    Private Sub btnSend_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSend.KeyDown

        Keyb(e)
        ' Escape on Send discards the draft and closes the panel, unlike Escape in the text box,
        ' which keeps the draft.
        If e.KeyCode = Keys.Escape And e.Shift = False Then
            txtMsg.Clear()
            pnlMsg.Hide()
            DG.Focus()
        End If


    End Sub
    Private Sub btnSend_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.LostFocus
        btnSend.BackColor = Color.Green
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        ' The text is not trimmed here, so whitespace alone still triggers the confirmation.
        If txtMsg.Text <> "" Then
            Dim X As DialogResult = Nothing
            X = MessageBox.Show("Some message content leave in your messagebox,Are you sure to exit?", "PMS", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If X = Windows.Forms.DialogResult.Yes Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If

    End Sub

    Private Sub MessageToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MessageToolStripMenuItem1.Click
        dmShowMessageBox()
    End Sub

    Private Sub HistoryToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HistoryToolStripMenuItem2.Click
        dmShowMsgHistory()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Same confirm-before-close rule as the Exit menu item.
        If txtMsg.Text <> "" Then
            Dim X As DialogResult = Nothing
            X = MessageBox.Show("Some message content leave in your messagebox,Are you sure to exit?", "PMS", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If X = Windows.Forms.DialogResult.Yes Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If


    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        dmShowMsgHistory()
    End Sub

    Private Sub DG_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellEnter
        ' While the panel is open, moving to another cell re-runs dmShowMessageBox, so the panel,
        ' recipient and history follow the selection.
        If pnlMsg.Visible = True Then
            dmShowMessageBox()
        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        dmShowMsgHistory()
    End Sub

    Private Sub DG_CellContentClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG.CellContentClick

    End Sub

    Private Sub DG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DG.KeyDown
        ' Enter without Shift opens the compose panel and marks the key as handled.
        If e.KeyCode = Keys.Enter And e.Shift = False Then
            dmShowMessageBox()
            e.Handled = True
        End If

    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick toggles the button between the system control colour and red, producing a
        ' blink; DoEvents lets the change paint at once.
        If ToolStripButton4.BackColor = SystemColors.Control Then
            ToolStripButton4.BackColor = Color.Red
            Application.DoEvents()
        Else
            ToolStripButton4.BackColor = SystemColors.Control
            Application.DoEvents()
        End If
    End Sub

    Private Sub dgMsg_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgMsg.DataBindingComplete
        ' Rows whose first cell is "1" are shown bottom-left on the Info colour; all other rows
        ' are shown bottom-right on Azure, styling the second cell.
        For Each row As DataGridViewRow In dgMsg.Rows
            If row.Cells(0).Value = "1" Then
                row.Cells(1).Style.Alignment = DataGridViewContentAlignment.BottomLeft
                row.Cells(1).Style.BackColor = SystemColors.Info
            Else
                row.Cells(1).Style.Alignment = DataGridViewContentAlignment.BottomRight
                row.Cells(1).Style.BackColor = Color.Azure
            End If
        Next
    End Sub

    Private Sub dgMsg_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMsg.CellContentClick

    End Sub
End Class
