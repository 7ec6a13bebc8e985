''' <summary>
''' Upload window for every table (transactions and masters); see modAllWork.
''' </summary>
Public Class frmAllWork

    ' The tables listed (see modAllWork); each upload window is this form with its own list.
    Protected Overridable ReadOnly Property Kind As String
        Get
            ' "ALL" makes dmAllWorkStart list both TmsT and TmsM, transactions first, then
            ' masters.
            Return "ALL"
        End Get
    End Property

    Private Sub frmAllWork_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Filling the grid and wiring chkAll and both buttons is left to dmAllWorkStart.
        dmAllWorkStart(Me, DataGridView1, chkAll, lblStatus, btnUpload, btnClose, Kind)
    End Sub
End Class

''' <summary>
''' The upload windows (frmAllWork*): a ticked list of tables, each uploaded the way frmTmsSync
''' uploads one (clsSync.dmCreateCsvFileToUpload_WEB into upload\, clsSync.dmUploaCSVFILEToWeb,
''' then tmsWebSync.dmPrepareDataFromCsvToExecuteOnWEB).
''' </summary>
Module modAllWork
    ' table, detail, key, caption
    Private ReadOnly TmsT() As String = {"sale,saledetail,invno,BILL", "chalan,chalandetail,cno,CONSIGNMENT", "delivery,deliverydetail,deliveryno,DELIVERY", "gatepass,gatepassdetail,sno,GATEPASS", "load,loaddetail,sno,LOAD MANIFEST", "pod,,sno,POD"}
    ''' <summary>
    ''' Master tables have no detail table, so their second field is empty.
    ''' </summary>
    Private ReadOnly TmsM() As String = {"party,,pcode,ACCOUNT", "branch,,branchno,BRANCH", "place,,placeno,PLACE"}
    Private ReadOnly SmsT() As String = {"sale,saledetail,invno,SALE", "purchase,purchasedetail,sno,PURCHASE", "orderin,orderindetail,sno,ORDER"}
    Private ReadOnly SmsM() As String = {"party,,pcode,ACCOUNT", "product,,pno1,PRODUCT"}
    ' Hospital tables of clsLhmsSync.dmPrepareMasterList that record patients' visits and bills.
    Private ReadOnly HmsT() As String = {"opdpatientque", "Patient", "newregistration", "debit", "doctorprescription", "indoor"}

    ''' <summary>
    ''' Kinds other than ALL, T, M, T_SMS, M_SMS or one ending in _HMS add no entries and leave an
    ''' empty grid.
    ''' </summary>
    Public Sub dmAllWorkStart(ByVal frm As Form, ByVal dg As DataGridView, ByVal chkAll As CheckBox, ByVal lbl As Label, ByVal btnUp As Button, ByVal btnClose As Button, ByVal kind As String)
        Dim dt As New DataTable
        dt.Columns.Add("Upload", GetType(Boolean))
        For Each c As String In {"Caption", "Table", "Detail", "Key"}
            dt.Columns.Add(c)
        Next
        Dim list As New List(Of String)
        If kind = "ALL" Or kind = "T" Then list.AddRange(TmsT)
        If kind = "ALL" Or kind = "M" Then list.AddRange(TmsM)
        If kind = "T_SMS" Then list.AddRange(SmsT)
        If kind = "M_SMS" Then list.AddRange(SmsM)
        ' T_HMS keeps only tables named in HmsT, while any other _HMS kind keeps the tables not in
        ' HmsT.
        If kind.EndsWith("_HMS") Then
            For Each rv As DataRowView In New clsLhmsSync().dmPrepareMasterList()
                If Array.IndexOf(HmsT, CStr(rv("t"))) >= 0 = (kind = "T_HMS") Then list.Add(rv("t") & "," & rv("td") & "," & rv("c") & "," & rv("H"))
            Next
        End If
        For Each s As String In list
            ' Fields are table, detail, key, caption, and the caption goes first to match the
            ' column order; "pod,,sno,POD" gives an empty detail.
            Dim a() As String = s.Split(","c)
            dt.Rows.Add(True, a(3), a(0), a(1), a(2))
        Next
        dg.DataSource = dt
        ' Column 0, the Upload tick, stays editable.
        For i As Integer = 1 To dg.Columns.Count - 1
            dg.Columns(i).ReadOnly = True
        Next
        chkAll.Checked = True
        ' Toggling chkAll overwrites every row's tick with its state, discarding single ticks.
        AddHandler chkAll.CheckedChanged, Sub()
                                              For Each r As DataRow In dt.Rows
                                                  r(0) = chkAll.Checked
                                              Next
                                          End Sub
        AddHandler btnClose.Click, Sub() frm.Close()
        AddHandler btnUp.Click, Sub()
                                    ' EndEdit commits a tick still in edit, so dt holds it before
                                    ' the loop reads r(0).
                                    dg.EndEdit()
                                    ' DoEvents in dmAllWorkUpload lets clicks through, so the
                                    ' button is disabled to stop a second upload starting mid-run.
                                    btnUp.Enabled = False
                                    dmAllWorkUpload(dt, lbl)
                                    btnUp.Enabled = True
                                End Sub
    End Sub

    Private Sub dmAllWorkUpload(ByVal dt As DataTable, ByVal lbl As Label)
        Dim objS As New clsSync
        Dim tmsWeb As New tmsWebSync.tmpWebSync
        tmsWeb.Url = WSURL
        ' A timeout of -1 lets each web call wait without limit.
        tmsWeb.Timeout = -1
        Dim filePath As String = Application.StartupPath & "\upload"
        If Not IO.Directory.Exists(filePath) Then IO.Directory.CreateDirectory(filePath)
        Dim done As Integer = 0, failed As String = ""
        For Each r As DataRow In dt.Rows
            If r(0) <> True Then Continue For
            Dim t As String = r("Table"), td As String = r("Detail") & "", key As String = r("Key")
            lbl.Text = "Uploading " & r("Caption") & "..."
            Application.DoEvents()
            Try
                ' The zip is sent only when CSV creation returns "OK", yet the server step below
                ' runs regardless, and the table counts as done unless a call throws.
                If objS.dmCreateCsvFileToUpload_WEB(t, td, key, filePath, "", "", False, False) = "OK" Then
                    objS.dmUploaCSVFILEToWeb(filePath & "\" & t & ".zip", t, td, key)
                End If
                tmsWeb.dmPrepareDataFromCsvToExecuteOnWEB(key, t, td, licno)
                done += 1
            Catch ex As Exception
                failed &= r("Caption") & ": " & ex.Message & vbCrLf
            End Try
        Next
        lbl.Text = done & " table(s) uploaded."
        If failed <> "" Then
            MsgBox(failed, MsgBoxStyle.Exclamation)
        Else
            MsgBox("Upload completed.", MsgBoxStyle.Information)
        End If
    End Sub
End Module
