Imports System.IO
Imports System.Windows.Forms
Imports Mono.Data.Sqlite

' The web-sync windows of the TMS, SMS and HMS start-ups, against the stand-in server started here.
Public Class SyncTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own server process and
    ''' store directory.
    ''' </summary>
    Private ReadOnly srv As Process, store As String = Path.Combine(Path.GetTempPath(), "pmsie-tests", Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' Next(2000) returns 0 to 1999, so the port falls between 18000 and 19999.
        Dim port = 18000 + New Random().Next(2000)
        ' mono runs PMSIEServer.exe with three arguments: its quoted path, the port and the quoted
        ' store directory. Standard output is redirected so it can be read.
        srv = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PMSIEServer.exe"), port, store)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Waits for the server's first line of output before the test goes on to use it.
        srv.StandardOutput.ReadLine()
        SampleDb.OpenMain()
        common.WSURL = "http://127.0.0.1:" & port & "/pms/pmswebservice/tmswebsync.asmx"
        ' The licence number follows the port, for example "T18042", and Stored filters the
        ' store's rows by it.
        common.licno = "T" & port
        common.exeType = "TMS"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose ends the server process after each test.
        srv.Kill()
    End Sub

    ''' <summary>
    ''' Reads store.db in the store directory and returns this licence's col values in order, joined
    ''' by ",", for example "S1,S2,S3". When no row matches, group_concat gives null, and &amp; ""
    ''' turns that into "".
    ''' </summary>
    Private Function Stored(ByVal table As String, ByVal col As String) As String
        Using c As New SqliteConnection("Data Source=" & Path.Combine(store, "store.db")), cmd = c.CreateCommand()
            c.Open()
            cmd.CommandText = "select group_concat(" & col & ") from (select " & col & " from """ & table & """ where licno = @l order by 1)"
            cmd.Parameters.AddWithValue("@l", common.licno)
            Return cmd.ExecuteScalar() & ""
        End Using
    End Function

    ' Runs act, pumping messages until the window's workers are done, while a timer answers each message box.
    Private Shared Sub Answering(ByVal act As Action, ParamArray workers() As System.ComponentModel.BackgroundWorker)
        ' This version answers boxes like the one in PmsToPmsTests but counts none, and it also
        ' waits for the background workers.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                   If f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else f.Close()
                               Next
                           End Sub
        t.Start() : act()
        ' The loop runs for at least two seconds, and longer while any listed worker is busy. With
        ' no workers, it just waits the two seconds.
        Dim until = Now.AddSeconds(2)
        While workers.Any(Function(w) w.IsBusy) OrElse Now < until
            ' DoEvents pumps messages so that timer ticks and the workers' completion handlers can
            ' run on this thread.
            Application.DoEvents()
        End While
        t.Stop()
    End Sub

    <Fact>
    Public Sub AllTransactionsWindowPutsEveryTmsTableIntoTheStore()
        Using f As New frmAllWorkT
            f.Show()
            Answering(Sub() f.btnUpload.PerformClick())
        End Using
        ' Each "table.column" pair is passed to Stored, and the results are joined with "|" in the
        ' order listed.
        Assert.Equal("S1,S2,S3|PN101,PN102|PN-D1,PN-D2|PN-G1,PN-G2|PN-L1,PN-L2|PN-P1,PN-P2",
                     String.Join("|", {"sale.invno", "chalan.cno", "delivery.deliveryno", "gatepass.sno", "load.sno", "pod.sno"}.Select(Function(c) Stored(c.Split("."c)(0), c.Split("."c)(1)))))
    End Sub

    <Fact>
    Public Sub PendingDatesReadTheAskedTableForEveryBranch()
        ' Adds branch 2 with the short name NS and a delivery dated today for it. The result is
        ' expected to contain today's date followed by NS and the delivery number.
        common.RunQuery("insert into branch values (2,'NS','AUTO','NASIK')", common.con)
        common.RunQuery("insert into delivery (deliveryno,ENTRYDATE,branchno) values ('NS-D1',#" & Format(Now, "MM/dd/yyyy") & "#,2)", common.con)
        Using f As New frmTmsSync
            Assert.Contains(Format(Now, "MM/dd/yyyy") & "|NSNS-D1", f.dmGetLastUploadedNo_WEB("delivery", "deliveryno", "ENTRYDATE"))
        End Using
    End Sub

    <Fact>
    Public Sub SmsTransactionMenuOpensTheEntryUploadWindow()
        ' The menu item is expected to open exactly one MDI child, frmAllWorkT_SMS.
        Using m As New tmsMain With {.IsMdiContainer = True}
            m.ToolStripMenuItem3.PerformClick()
            Assert.Equal({"frmAllWorkT_SMS"}, m.MdiChildren.Select(Function(x) x.Name).ToArray())
            m.MdiChildren(0).Close()
        End Using
    End Sub

    <Fact>
    Public Sub SyncWindowCreatesUploadsAndDownloadsTheBills()
        ' In HMS mode, bills are created, uploaded and checked on the server. S1 is then deleted
        ' locally, and the download is expected to bring it back.
        common.exeType = "HMS"
        Using f As New frmSyncWnd
            f.Show()
            f.chkUpBill.Checked = True
            f.chkDwBill.Checked = True
            Answering(Sub() f.btnCreateFl.PerformClick(), f.bgwCFile)
            Answering(Sub() f.btnUpload.PerformClick(), f.bgwUFile)
            Assert.Equal("S1,S2,S3", Stored("sale", "invno"))
            common.RunQuery("delete from sale where invno='S1'", common.con)
            Answering(Sub() f.btnDownload.PerformClick(), f.bgwDFile)
        End Using
        ' The count is read after the form is disposed and is expected to be 1.
        Assert.Equal("1", common.GetValue("count(*)", "sale", "invno", "'S1'"))
    End Sub

    <Fact>
    Public Sub SyncWindowHandsOnAFailedUpload()
        common.exeType = "HMS"
        ' Port 1 makes the upload fail to connect. The result that reaches RunWorkerCompleted must
        ' still be non-null.
        common.WSURL = "http://127.0.0.1:1/pms/pmswebservice/tmswebsync.asmx"
        Dim result As Object = Nothing
        Using f As New frmSyncWnd
            f.Show()
            f.chkUpBill.Checked = True
            AddHandler f.bgwUFile.RunWorkerCompleted, Sub(s, ev) result = ev.Result
            Answering(Sub() f.btnUpload.PerformClick(), f.bgwUFile)
        End Using
        Assert.NotNull(result)
    End Sub

    ' An e-commerce upload that sends nothing is handed on to the completion, not taken as done.
    <Fact>
    Public Sub EcomPlaceUploadHandsOnAnUploadThatSentNothing()
        ' The empty place table and the deleted upload/place.zip leave nothing to send.
        common.RunQuery("delete from place", common.con)
        IO.File.Delete(Path.Combine(Application.StartupPath, "upload", "place.zip"))
        Dim result As Object = Nothing
        Using f As New frmEcomSync
            f.Show()
            AddHandler f.bgwPlace.RunWorkerCompleted, Sub(s, ev) result = ev.Result
            ' A Label has no PerformClick, so its protected OnClick is invoked by reflection. The
            ' result that reaches RunWorkerCompleted is expected to be "NO FILE".
            Answering(Sub() GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Label9, {EventArgs.Empty}), f.bgwPlace)
        End Using
        Assert.Equal("NO FILE", result)
    End Sub

    ' Sales of two earlier days that the server lacks both go up on the HMS upload.
    <Fact>
    Public Sub HmsUploadSendsEveryBackDayTheServerLacks()
        common.RunQuery("delete from sale", common.con)
        ' The back-days setting of 2 covers Y1, dated yesterday, and Y2, dated two days ago.
        common.RunQuery("insert into parameter2 (FieldName1,FieldValue1) values ('AUTOSYNCBACKDAYS','2')", common.con)
        For Each d In {1, 2}
            common.RunQuery("insert into sale (invno,invdate) values ('Y" & d & "',#" & Format(Now.AddDays(-d), "MM/dd/yyyy") & "#)", common.con)
        Next
        Using m As New tmsMain
            ' The main form's upload worker is started directly, and the store is expected to hold
            ' "Y1,Y2".
            Answering(Sub() m.bgwUFile.RunWorkerAsync(), m.bgwUFile)
        End Using
        Assert.Equal("Y1,Y2", Stored("sale", "invno"))
    End Sub

    ' A tick that finds the last upload still running leaves the timer on for the next tick.
    <Fact>
    Public Sub HmsTimerStaysOnWhileAnUploadIsStillRunning()
        Using m As New tmsMain, hold As New Threading.ManualResetEvent(False)
            ' The added DoWork handler waits on hold, so the worker stays busy until it is set.
            AddHandler m.bgwUFile.DoWork, Sub() hold.WaitOne()
            m.bgwUFile.RunWorkerAsync()
            GetType(tmsMain).GetField("X1", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(m, 1)
            ' Timer1_Tick is non-public, so it is invoked by reflection, with X1 at 1, while the
            ' worker is still blocked.
            GetType(tmsMain).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {m, EventArgs.Empty})
            Assert.True(m.Timer1.Enabled)
            ' Releases the blocked worker so it can finish before the form is disposed.
            hold.Set()
        End Using
    End Sub
End Class
