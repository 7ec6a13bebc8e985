' Acts as the application's main shell. A side menu of numbered labels swaps one child form at a
' time into a content panel. On load, the form opens an ADO connection and an OleDb connection
' from a connection string taken from the command line. Mouse handlers on the menu, header and two
' panels let the user drag the window. Both connections live in shared variables `con` and
' `G_Con`, which the close handler shuts before exiting.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing
Public Class frmPMSToPMSMain
    ''' <summary>
    ''' `bit` is 1 while a mouse button is held on a drag surface and 0 otherwise, so mouse moves
    ''' only drag between press and release.
    ''' </summary>
    Dim bit As Integer
    Dim p1 As Point
    ''' <summary>
    ''' `p2` is the press point relative to the control under the cursor.
    ''' </summary>
    Dim p2 As Point


    ''' <summary>
    ''' Highlights the menu label whose name ends in `tp` and resets every other "lbl" label to the
    ''' default blue; for example, `tp` = 3 colors `lbl3` MediumBlue. A name with a non-numeric
    ''' suffix gives `Val` 0, which matches no menu number.
    ''' </summary>
    Private Sub ChangeStyle(ByVal tp As Integer)
        On Error Resume Next
        Dim ctrl As Control
        For Each ctrl In pnlMenu.Controls
            If TypeOf ctrl Is Label Then
                If ctrl.Name.Contains("lbl") Then
                    If Val(ctrl.Name.Replace("lbl", "")) = tp Then
                        ctrl.BackColor = Color.MediumBlue
                    Else
                        ctrl.BackColor = Color.FromArgb(46, 110, 233)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The sender's name number drives the highlight, and its `Tag` becomes the header text.
    ''' Clearing the container first leaves only the newly chosen child form in it.
    ''' </summary>
    Private Sub lbl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl7.Click, lbl6.Click, lbl5.Click, lbl4.Click, lbl3.Click, lbl2.Click, lbl1.Click
        ChangeStyle(Val(sender.name.replace("lbl", "")))
        lblHeader.Text = sender.tag
        pnlContainer.Controls.Clear()


        If sender Is lbl1 Then
            ' `TopLevel` must be False before a form can be added to a control collection;
            ' WinForms rejects top-level forms there.
            frmOrderFile.TopLevel = False
            frmOrderFile.Dock = DockStyle.Fill
            pnlContainer.Controls.Add(frmOrderFile)
            pnlContainer.Dock = DockStyle.Fill
            frmOrderFile.Show()
        ElseIf sender Is lbl2 Then
            frmInvoiceExport.TopLevel = False
            frmInvoiceExport.Dock = DockStyle.Fill
            pnlContainer.Controls.Add(frmInvoiceExport)
            pnlContainer.Dock = DockStyle.Fill
            frmInvoiceExport.Show()
        ElseIf sender Is lbl3 Then
            frmOrderImport.TopLevel = False
            frmOrderImport.Dock = DockStyle.Fill
            pnlContainer.Controls.Add(frmOrderImport)
            pnlContainer.Dock = DockStyle.Fill
            frmOrderImport.Show()
        ElseIf sender Is lbl4 Then
            frmInvoiceImport.TopLevel = False
            frmInvoiceImport.Dock = DockStyle.Fill
            pnlContainer.Controls.Add(frmInvoiceImport)
            pnlContainer.Dock = DockStyle.Fill
            frmInvoiceImport.Show()
        ElseIf sender Is lbl5 Then
            frmProductMappingList.TopLevel = False
            frmProductMappingList.Dock = DockStyle.Fill
            pnlContainer.Controls.Add(frmProductMappingList)
            pnlContainer.Dock = DockStyle.Fill
            frmProductMappingList.Show()
        ElseIf sender Is lbl6 Then
            frmPartnerList.TopLevel = False
            frmPartnerList.Dock = DockStyle.Fill
            pnlContainer.Controls.Add(frmPartnerList)
            pnlContainer.Dock = DockStyle.Fill
            frmPartnerList.Show()

        ElseIf sender Is lbl7 Then
            frmSettings.TopLevel = False
            frmSettings.Dock = DockStyle.Fill
            pnlContainer.Controls.Add(frmSettings)
            pnlContainer.Dock = DockStyle.Fill
            frmSettings.Show()

        End If
    End Sub



    Private Sub pnlMenu_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlMenu.Paint

    End Sub

    ''' <summary>
    ''' Both shared connections are closed before the process ends.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click

        con.Close()
        G_Con.Close()
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Expects a command line containing NEWPMSTOPMS, with the connection string after the "|PMS|"
    ''' separator. For `app.exe NEWPMSTOPMS|PMS|Provider=X`, `ar(1)` is "Provider=X". Without the
    ''' marker, `VariablePath` stays empty and the app exits.
    ''' </summary>
    Private Sub frmPMSToPMSMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim VariablePath As String = ""
        D_Pwd = ""
        Dim ar() As String
        Dim myCommandLine As String = Environment.CommandLine
        If myCommandLine.Contains("NEWPMSTOPMS") Then
            ar = Split(myCommandLine, "|PMS|")
            VariablePath = ar(1)

            If VariablePath.Trim = "" Then

                Application.Exit()

                Exit Sub

            End If
            ' An ADO state of 1 means open; open connections are closed before being replaced.
            If G_Con.State = 1 Then G_Con.Close()
            If con.State = ConnectionState.Open Then con.Close()
            G_Con = New ADODB.Connection
            G_Con.Open(VariablePath)
            ADOStrcnn = VariablePath
            con = New System.Data.OleDb.OleDbConnection(VariablePath)

            con.Open()
        End If

        If VariablePath.Trim = "" Then

            Application.Exit()

            Exit Sub

        End If


        con.Close()
        G_Con.Close()
        G_Con = New ADODB.Connection
        G_Con.Open(VariablePath)
        ADOStrcnn = VariablePath
        con = New System.Data.OleDb.OleDbConnection(VariablePath)

        con.Open()

        ' Shows which data source the OleDb connection reached.
        lblDatabaseInfo.Text = con.DataSource.ToString()

    End Sub


    ''' <summary>
    ''' Records the drag start for the move handler.
    ''' </summary>
    Private Sub pnlMenu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMenu.MouseDown, Panel2.MouseDown, Panel3.MouseDown, lblHeader.MouseDown
        bit = 1
        p1 = Me.Location
        p2 = e.Location
    End Sub

    Private Sub pnlMenu_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMenu.MouseMove, Panel2.MouseMove, Panel3.MouseMove, lblHeader.MouseMove
        If bit = 1 Then
            ' `e.Location` is relative to the control, which moves with the form, so each move
            ' shifts the form by the cursor's drift from the press point. For example, a press at
            ' (10,5) and a move to (14,7) shift the form by (4,2).
            Me.Location += (e.Location - p2)
        End If
    End Sub

    Private Sub pnlMenu_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMenu.MouseUp, Panel2.MouseUp, Panel3.MouseUp, lblHeader.MouseUp
        bit = 0
    End Sub
End Class
