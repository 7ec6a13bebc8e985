' Pushes local database tables to a web service in three stages: write a table's rows to CSV files
' in the "upload" folder under the startup path ("C"), upload those files ("U"), then ask the
' service to apply them on the server side for the current licence number ("S"). Each button
' records a one-letter stage in the event field for its table family and starts that family's
' BackgroundWorker. The DoWork handler branches on the field, and the RunWorkerCompleted handler
' calls dmClearCtrl to show a message and reset every event field. A custom selection becomes a
' "column in (...)" filter string that the create stage reads. The same form pushes product images
' after the product server stage, and it loads and saves the auto-sync interval kept in
' parameter2.
Imports System.Data.OleDb
Public Class WebSyncWnd
    ''' <summary>
    ''' Filter clauses for the create stage, such as "pno1 in (3,8)", or empty to mean the whole
    ''' table. pnoList is also read by the product "S" branch to choose which images to push. Only
    ''' Button1 and Button2 reset pnoList, so the product upload and server buttons keep the last
    ''' selection made through Button1.
    ''' </summary>
    Dim pnoList, gnoList, PlcnoList As String
    ''' <summary>
    ''' Stage codes per table family: "C" create CSV, "U" upload, "S" apply on server, "D" set by
    ''' some buttons but with empty branches, "" idle. They are set on the UI thread before
    ''' RunWorkerAsync, read by the worker, and cleared by dmClearCtrl or the two "all" completion
    ''' handlers.
    ''' </summary>
    Private groupEvent, prdEvent, PartyEvent, OrdEvent, StkEvent, PlaceEvent As String
    ''' <summary>
    ''' A single clsSync instance shared by every worker's CSV create and upload calls, and by
    ''' dmPushImagePath_Web to record pushed image codes.
    ''' </summary>
    Dim objsync As New clsSync
    ''' <summary>
    ''' Web service proxy used by the server-stage calls and the image calls. Its Url and Timeout
    ''' are set in the Load handler.
    ''' </summary>
    Private objWeb As New pmsSync.pmsWebService

    ''' <summary>
    ''' Product create stage. It optionally narrows the product CSV to a user selection, then starts
    ''' bgwPrd with prdEvent "C".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        gnoList = ""
        pnoList = ""
        ' The busy check stops a second run from starting while bgwPrd is still working.
        ' RunWorkerAsync would throw on a busy worker.
        If bgwPrd.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        ' With chkCustom ticked, the multi-selection dialog lists products, and the codes it
        ' returns are wrapped as a filter. For example, a returned "12,15" becomes "pno1 in
        ' (12,15)".
        If chkCustom.Checked = True Then
            Dim sql As String = ""
            sql = "select product.pname as Product,groupname as [Group],party.pname as [Company],pno1 as code from product left outer join party on product.company=party.pcode order by product.pname"
            pnoList = dmMultiSelection.dmOpenMultiSelection(sql, PMS_IE.common.con, 4, 0, "PRODUCT LIST", "PRD")
            ' "esc" is the cancel result, so the handler returns before the wait label or cursor
            ' change. Nothing needs restoring.
            If pnoList = "esc" Then Exit Sub
            ' An empty selection leaves pnoList as "", which the create call treats as no filter.
            If pnoList <> "" Then
                pnoList = "pno1 in (" & pnoList & ")"
            End If
        End If
        ' The wait label and wait cursor stay on until dmClearCtrl restores them in the completion
        ' handler.
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        prdEvent = "C"
        bgwPrd.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Group create stage. Unlike Button1, it clears the lists only after the busy check, so a
    ''' running product job's pnoList is not touched when this handler returns early.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If bgwGrp.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        gnoList = ""
        pnoList = ""
        If chkCustom.Checked = True Then
            Dim sql As String = ""
            sql = "select groupname as [Group],gno as code from [group] order by groupname"
            ' The resulting "gno in (...)" clause is applied only to the group table. bgwGrp still
            ' writes the product-level tables without a filter.
            gnoList = dmMultiSelection.dmOpenMultiSelection(sql, PMS_IE.common.con, 2, 0, "GROUP LIST", "")
            If gnoList = "esc" Then Exit Sub
            If gnoList <> "" Then
                gnoList = "gno in (" & gnoList & ")"
            End If
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        groupEvent = "C"
        bgwGrp.RunWorkerAsync()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts the stock worker with StkEvent "C". The same busy-check, wait-UI and RunWorkerAsync
    ''' pattern repeats in every single-stage button below.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If bgwStk.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        StkEvent = "C"
        bgwStk.RunWorkerAsync()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If bgwOrd.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        OrdEvent = "C"
        bgwOrd.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Sends the single image file CARRIER.jpg from the application folder through the same upload
    ''' routine used for product photographs.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim objws As New clsExportStockPartyProduct
        Dim strPath As String
        strPath = Application.StartupPath & "\CARRIER.jpg"
        clsExportStockPartyProduct.dmUploadProductsImageToWeb(strPath)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If bgwParty.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        PartyEvent = "C"
        bgwParty.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Group upload stage. It reads the CSV files written by an earlier "C" run from the upload
    ''' folder.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If bgwGrp.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        groupEvent = "U"
        bgwGrp.RunWorkerAsync()
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        If bgwParty.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        PartyEvent = "U"
        bgwParty.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Product upload stage. It does not reset pnoList, so a later "S" run still sees the last
    ''' custom product selection.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        If bgwPrd.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        Dim pnolst = ""
        prdEvent = "U"
        bgwPrd.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Writes image paths into the local product table. Each list entry has the form "code|path".
    ''' For example, "17|img\17.jpg" runs "update product set ImgProductPath=? where pno1 =17" with
    ''' "img\17.jpg" bound to the placeholder.
    ''' </summary>
    Public Function dmUpdateImagePath_Web(ByVal lst As System.Collections.Generic.List(Of String), ByVal licno As String) As String
        Dim rg As String
        Dim conW As New OleDbConnection
        Dim asp As String()
        Dim sqlstr As String
        Dim commond As New OleDbCommand
        ' It opens its own connection built from the shared connection string, so the open or
        ' closed state of common.con is left as it was.
        conW.ConnectionString = common.con.ConnectionString
        conW.Open()
        For cnt As Integer = 0 To lst.Count - 1
            asp = Split(lst(cnt), "|")
            If asp.Length > 0 Then
                ' The code is run through Val, so a numeric prefix such as "17abc" yields 17. The
                ' path goes in as a positional OleDb parameter, where only the order of
                ' AddWithValue calls matters, not the name.
                sqlstr = "update product set ImgProductPath=? where pno1 =" & Val(asp(0))
                commond = New OleDbCommand(sqlstr, conW)
                commond.Parameters.AddWithValue("@ImgProductPath", asp(1))
                ' A failed update is swallowed so the remaining entries are still processed.
                Try
                    commond.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        Next
        If conW.State = ConnectionState.Open Then conW.Close()
        Return rg
    End Function
    ''' <summary>
    ''' Uploads product image files and sends each product's web image path to the service. In
    ''' default mode it skips products already handled. With a custom filter clause it handles only
    ''' the products that match the clause.
    ''' </summary>
    Public Function dmPushImagePath_Web(Optional ByVal customUp As Boolean = False, Optional ByVal cstmCodeList As String = "") As String
        Dim liPath As Object
        Dim strPath, rg As String
        Dim objws As New clsSync
        Dim estlt As String
        Dim dataPrd As New DataTable
        Dim ImgPath As Object
        Dim imgPathlist = New System.Collections.Generic.List(Of String)
        Dim PrdCode As String = ""
        Dim strprd As String = ""
        Dim pcd() As String
        Dim uploadedCodeLst() As String
        Dim commodityList As String = ""
        ' Default mode takes the codes clsSync reports as uploaded products and as uploaded
        ' product images. The codes found in both lists go into commodityList, which is later
        ' excluded. For example, "1,2,3" and "2,3,9" give commodityList "2,3".
        If customUp = False Then
            PrdCode = objws.dmReturnUploadedCodeListFromXml("product")
            strprd = objws.dmReturnUploadedCodeListFromXml_PrdImg("product")
            ' If either list is empty, commodityList stays empty and every product with an image
            ' path is selected.
            If PrdCode <> "" And strprd <> "" Then
                pcd = Split(PrdCode, ",")
                uploadedCodeLst = Split(strprd, ",")
                ' This is a nested comparison, so its cost grows with the product of the two list
                ' lengths. A code that appears twice in the image list is appended twice, which is
                ' harmless inside NOT IN.
                For ii As Integer = 0 To pcd.Length - 1
                    For jj As Integer = 0 To uploadedCodeLst.Length - 1
                        If uploadedCodeLst(jj) = pcd(ii) Then
                            If commodityList = "" Then
                                commodityList = uploadedCodeLst(jj)
                            Else
                                commodityList = commodityList & "," & uploadedCodeLst(jj)
                            End If
                        End If
                    Next
                Next
            End If
        Else
            commodityList = cstmCodeList
        End If
        ' ImgProductPath <> '' leaves out rows with an empty path. Because of SQL null comparison,
        ' it also leaves out rows where the path is null.
        If commodityList = "" Then
            estlt = "select pno1,ImgProductPath from product where ImgProductPath <> ''"
        Else
            estlt = "select pno1,ImgProductPath from product where ImgProductPath <> '' and pno1 not in(" & commodityList & ")"
        End If
        ' A non-empty cstmCodeList, which is a full clause such as "pno1 in (3,8)", replaces
        ' whatever query was built above. For example, it gives "... where ImgProductPath <> ''
        ' and pno1 in (3,8)".
        If cstmCodeList <> "" Then
            estlt = "select pno1,ImgProductPath from product where ImgProductPath <> '' and " & cstmCodeList & ""
        End If

        dataPrd = objws.dmReturnDataTable(estlt, "product", common.con)
        Dim imgLst As New List(Of String)
        If dataPrd.Rows.Count > 0 Then
            ' The web-side image folder is fetched once per call, before the loop, and is prefixed
            ' to every file name.
            Dim rgrd As String = objWeb.dmGetimagePath(common.licno)
            For cnt As Integer = 0 To dataPrd.Rows.Count - 1
                ImgPath = ""
                liPath = ""
                Try
                    ' Only the file name of the local file under ProductPhotograph is kept. For
                    ' example, a stored "sub\a.jpg" yields liPath "a.jpg" and ImgPath rgrd &
                    ' "\a.jpg".
                    strPath = dataPrd.Rows(cnt)("ImgProductPath")
                    strPath = Application.StartupPath & "\ProductPhotograph\" & strPath
                    If strPath.Trim <> "" Then
                        Dim idinfo As IO.FileInfo
                        idinfo = New IO.FileInfo(strPath)
                        liPath = (idinfo.Name)
                    End If

                Catch ex As Exception

                End Try
                ImgPath = rgrd & "\" & liPath
                ' If reading the path failed, liPath is still "", so an empty web path is sent for
                ' that product.
                If liPath = "" Then ImgPath = ""
                clsExportStockPartyProduct.dmUploadProductsImageToWeb(strPath)
                ' Each entry uses the "code|path" form that the service's image-path update
                ' receives as one batch after the loop.
                imgLst.Add(dataPrd.Rows(cnt)("pno1") & "|" & ImgPath)
                imgPathlist.Add(dataPrd.Rows(cnt)("pno1"))
            Next
            ' All rows are sent in one call after every file has been uploaded. The pushed codes
            ' are then recorded through clsSync for later runs.
            objWeb.dmUpdateImagePath_Web(imgLst.ToArray, common.licno)
            objsync.dmCreateXmlFileForUploadedPrdImages("product", imgPathlist)
        End If
        Return rg
    End Function
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        groupEvent = "D"
        If bgwGrp.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Opens the order form as a modal dialog.
        frmOrderEcom.ShowDialog()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If bgwStk.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        StkEvent = "U"
        bgwStk.RunWorkerAsync()
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        If bgwGrp.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        groupEvent = "S"
        bgwGrp.RunWorkerAsync()
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        If bgwParty.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        PartyEvent = "S"
        bgwParty.RunWorkerAsync()
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        If bgwPrd.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        prdEvent = "S"
        bgwPrd.RunWorkerAsync()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If bgwOrd.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        OrdEvent = "U"
        bgwOrd.RunWorkerAsync()
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        If bgwOrd.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        OrdEvent = "S"
        bgwOrd.RunWorkerAsync()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If bgwParty.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        PartyEvent = "D"
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If bgwPrd.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        prdEvent = "D"
    End Sub

    ''' <summary>
    ''' Runs the group family stage chosen by groupEvent. On Error Resume Next lets each call run
    ''' even if an earlier one fails, and the worker then completes normally.
    ''' </summary>
    Private Sub bgwGrp_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwGrp.DoWork
        On Error Resume Next
        If groupEvent = "C" Then
            Dim filePath As String = ""
            If filePath = "" Then
                filePath = Application.StartupPath & "\upload"
            End If
            ' Only the group CSV receives the gnoList filter. The four product-level tables and
            ' levelproducts are always written in full, keyed by sno or pno1.
            objsync.dmCreateCsvFileToUpload_WEB("group", "", "gno", filePath, gnoList, "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel1", "", "sno", filePath, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel2", "", "sno", filePath, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel3", "", "sno", filePath, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel4", "", "sno", filePath, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("levelproducts", "", "pno1", filePath, "", "", False, False)
        ElseIf groupEvent = "D" Then
        ElseIf groupEvent = "U" Then
            ' filePath is typed Object here. The comparison with "" still works through late-bound
            ' string comparison, and the folder is the same one the "C" branch writes to.
            Dim filePath As Object = ""
            If filePath = "" Then
                filePath = Application.StartupPath & "\upload"
            End If
            ' Each upload passes the local file, the target table, an optional detail table and
            ' its key column. Group is uploaded with "[groupdetail]", so group rows and their
            ' details travel together.
            objsync.dmUploaCSVFILEToWeb(filePath & "\[group].csv", "[group]", "[groupdetail]", "gno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\prodlevel1.csv", "prodlevel1", "", "sno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\prodlevel2.csv", "prodlevel2", "", "sno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\prodlevel3.csv", "prodlevel3", "", "sno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\prodlevel4.csv", "prodlevel4", "", "sno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\levelproducts.csv", "levelproducts", "", "pno1")

        ElseIf groupEvent = "S" Then
            ' The server stage touches no local files. It asks the service to apply the previously
            ' uploaded data for each table, in the same order as the upload, identified by key
            ' column and licence number.
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("gno", "[group]", "groupdetail", common.licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel1", "", common.licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel2", "", common.licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel3", "", common.licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel4", "", common.licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("pno1", "levelproducts", "", common.licno)
        End If
    End Sub

    ''' <summary>
    ''' The order family stage: orderin is always handled together with orderindetail, keyed by sno.
    ''' </summary>
    Private Sub bgwOrd_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwOrd.DoWork
        On Error Resume Next
        If OrdEvent = "C" Then
            Dim filePath As String = ""
            If filePath = "" Then
                filePath = Application.StartupPath & "\upload"
            End If
            objsync.dmCreateCsvFileToUpload_WEB("orderin", "orderindetail", "sno", filePath, "", "", False, False)
        ElseIf OrdEvent = "D" Then
        ElseIf OrdEvent = "U" Then
            Dim filePath As Object = ""
            If filePath = "" Then
                filePath = Application.StartupPath & "\upload"
            End If
            objsync.dmUploaCSVFILEToWeb(filePath & "\orderin.csv", "orderin", "orderindetail", "sno")
        ElseIf OrdEvent = "S" Then
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "orderin", "orderindetail", common.licno)
        End If
    End Sub

    ''' <summary>
    ''' The party family stage, keyed by pcode, with no custom filter.
    ''' </summary>
    Private Sub bgwParty_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwParty.DoWork
        On Error Resume Next
        If PartyEvent = "C" Then
            Dim filePath As String = ""
            If filePath = "" Then
                filePath = Application.StartupPath & "\upload"
            End If
            objsync.dmCreateCsvFileToUpload_WEB("party", "", "pcode", filePath, "", "", False, False)
        ElseIf PartyEvent = "D" Then
        ElseIf PartyEvent = "U" Then
            Dim filePath As Object = ""
            If filePath = "" Then
                filePath = Application.StartupPath & "\upload"
            End If
            objsync.dmUploaCSVFILEToWeb(filePath & "\party.csv", "party", "", "pcode")
        ElseIf PartyEvent = "S" Then
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("pcode", "party", "", common.licno)
        End If
    End Sub

    ''' <summary>
    ''' The product family stage. Here filePath is declared without a type and starts as Nothing,
    ''' and Nothing = "" is True in Visual Basic, so the "U" branch still uses the upload folder.
    ''' </summary>
    Private Sub bgwPrd_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwPrd.DoWork
        On Error Resume Next
        Dim filePath
        If prdEvent = "C" Then
            Dim FolderPath As String = ""
            If FolderPath = "" Then
                FolderPath = Application.StartupPath & "\upload"
            End If
            ' chkCusField is read from the worker thread and only selects the boolean flag passed
            ' with the product CSV request.
            If chkCusField.Checked = True Then
                objsync.dmCreateCsvFileToUpload_WEB("product", "", "pno1", FolderPath, pnoList, "", True, False)
            Else
                objsync.dmCreateCsvFileToUpload_WEB("product", "", "pno1", FolderPath, pnoList, "", False, False)
            End If
        ElseIf prdEvent = "D" Then
        ElseIf prdEvent = "U" Then
            If filePath = "" Then
                filePath = Application.StartupPath & "\upload"
            End If
            objsync.dmUploaCSVFILEToWeb(filePath & "\product.csv", "product", "", "pno1")
        ElseIf prdEvent = "S" Then
            ' After the server applies product data, images follow. A custom selection restricts
            ' them to the selected products, and otherwise default mode skips products already
            ' recorded.
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("pno1", "product", "", common.licno)
            If pnoList <> "" Then
                dmPushImagePath_Web(True, pnoList)
            Else
                dmPushImagePath_Web()
            End If

        End If
    End Sub

    Private Sub bgwStk_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwStk.DoWork
        On Error Resume Next
        If StkEvent = "C" Then

        ElseIf StkEvent = "D" Then
        ElseIf StkEvent = "U" Then
            ' A local clsSync hides the form-level objsync within this branch. Stock has only the
            ' upload call, with no CSV create or server step here.
            Dim objsync As New clsSync
            objsync.dmUploadStockWEB()
        ElseIf StkEvent = "S" Then

        End If
    End Sub

    Private Sub bgwGrp_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwGrp.RunWorkerCompleted
        dmClearCtrl()
    End Sub

    Private Sub bgwOrd_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwOrd.RunWorkerCompleted
        dmClearCtrl()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread from each per-family completion handler. The message is chosen by the
    ''' first match across all event fields, in the order create, group delete, upload, server.
    ''' </summary>
    Private Sub dmClearCtrl()
        If groupEvent = "C" Or StkEvent = "C" Or OrdEvent = "C" Or PartyEvent = "C" Or prdEvent = "C" Then
            MessageBox.Show("File created successfully.")
        ElseIf groupEvent = "D" Then
            ''Delete Event
        ElseIf groupEvent = "U" Or StkEvent = "U" Or OrdEvent = "U" Or PartyEvent = "U" Or prdEvent = "U" Then
            MessageBox.Show("File uploaded successfully.")
        ElseIf groupEvent = "S" Or StkEvent = "S" Or OrdEvent = "S" Or PartyEvent = "S" Or prdEvent = "S" Then
            MessageBox.Show("Record updated successfully on web server.")
        End If
        Me.Cursor = Cursors.Default
        lblwait.Visible = False
        ' Every family's code is cleared here, not only the finishing one. A code set for another
        ' family survives only until the first completion of any worker.
        StkEvent = ""
        OrdEvent = ""
        PartyEvent = ""
        groupEvent = ""
        prdEvent = ""
        PlaceEvent = ""
    End Sub
    Private Sub bgwParty_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwParty.RunWorkerCompleted
        dmClearCtrl()
    End Sub

    Private Sub bgwPrd_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwPrd.RunWorkerCompleted
        dmClearCtrl()
    End Sub

    Private Sub bgwStk_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwStk.RunWorkerCompleted
        dmClearCtrl()
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets the form open even if the settings row or a column is missing.
    ''' </summary>
    Private Sub WebSyncWnd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        If common.WSURL.Trim <> "" Then
            objWeb.Url = common.WSURL
            ' A timeout of -1 means the proxy waits indefinitely, which suits long server-side
            ' imports. The URL is replaced only when a non-blank one is configured.
            objWeb.Timeout = -1
        End If
        ' These are the compact form dimensions. chkMoreOpt switches between this size and the
        ' expanded one.
        Me.Height = 130
        Me.Width = 420
        Dim strSearch As String = ""
        Dim dt As New DataTable
        cmbAuto.SelectedItem = "Hour"
        strSearch = "select * from parameter2 where FieldName1='AutoSyncTime'"
        dt = common.as_TableDataListInDataTable(strSearch, common.con)
        ' The AutoSyncTime row holds the interval in FieldValue1, "H" or "M" in FiledValue2, and
        ' the auto flag as "True"/"False" text in FiledUsedName, as written by Button24. Any other
        ' unit code leaves the default "Hour".
        If dt.Rows.Count > 0 Then
            txtGap.Text = dt.Rows(0)("FieldValue1")
            If dt.Rows(0)("FiledValue2") = "H" Then
                cmbAuto.SelectedItem = "Hour"
            ElseIf dt.Rows(0)("FiledValue2") = "M" Then
                cmbAuto.SelectedItem = "Minute"
            End If
            chkAuto.Checked = dt.Rows(0)("FiledUsedName")
        End If
    End Sub

    ''' <summary>
    ''' Creates and uploads every family in one run, without the server stage. It uses its own
    ''' worker, so the per-family event fields are not set.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        If bgwUAll.IsBusy = True Then
            MessageBox.Show("Please wait,In process")
            Exit Sub
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        bgwUAll.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Unlike the per-family workers, any exception here ends all remaining steps. The order is
    ''' group, orders, party and product, then all five level tables are created before any of them
    ''' is uploaded.
    ''' </summary>
    Private Sub bgwUAll_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwUAll.DoWork
        Try
            Dim filePath As String = ""
            If filePath = "" Then
                filePath = Application.StartupPath & "\upload"
            End If
            ' All create calls here pass an empty filter, so the full tables are exported whatever
            ' the custom selection.
            objsync.dmCreateCsvFileToUpload_WEB("group", "", "gno", filePath, "", "", False, False)
            objsync.dmUploaCSVFILEToWeb(filePath & "\[group].csv", "[group]", "[groupdetail]", "gno")
            objsync.dmCreateCsvFileToUpload_WEB("orderin", "orderindetail", "sno", filePath, "", "", False, False)
            objsync.dmUploaCSVFILEToWeb(filePath & "\orderin.csv", "orderin", "orderindetail", "sno")
            objsync.dmCreateCsvFileToUpload_WEB("party", "", "pcode", filePath, "", "", False, False)
            objsync.dmUploaCSVFILEToWeb(filePath & "\party.csv", "party", "", "pcode")
            If chkCusField.Checked = True Then
                objsync.dmCreateCsvFileToUpload_WEB("product", "", "pno1", filePath, "", "", True, False)
            Else
                objsync.dmCreateCsvFileToUpload_WEB("product", "", "pno1", filePath, "", "", False, False)
            End If
            objsync.dmUploaCSVFILEToWeb(filePath & "\product.csv", "product", "", "pno1")
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel1", "", "sno", filePath, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel2", "", "sno", filePath, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel3", "", "sno", filePath, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel4", "", "sno", filePath, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("levelproducts", "", "pno1", filePath, "", "", False, False)
            objsync.dmUploaCSVFILEToWeb(filePath & "\prodlevel1.csv", "prodlevel1", "", "sno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\prodlevel2.csv", "prodlevel2", "", "sno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\prodlevel3.csv", "prodlevel3", "", "sno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\prodlevel4.csv", "prodlevel4", "", "sno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\levelproducts.csv", "levelproducts", "", "pno1")

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs create, upload and server stages for every family in one run on its own worker.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        If bgwUUAll.IsBusy = True Then
            MessageBox.Show("Please wait,In process")
            Exit Sub
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        bgwUUAll.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Each family is created, uploaded and applied before the next one starts. The product step is
    ''' followed by a default-mode image push, and the level tables are applied last.
    ''' </summary>
    Private Sub bgwUUAll_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwUUAll.DoWork
        Try
            Dim filePath As String = ""
            If filePath = "" Then
                filePath = Application.StartupPath & "\upload"
            End If
            objsync.dmCreateCsvFileToUpload_WEB("group", "", "gno", filePath, "", "", False, False)
            objsync.dmUploaCSVFILEToWeb(filePath & "\[group].csv", "[group]", "[groupdetail]", "gno")
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("gno", "[group]", "groupdetail", common.licno)
            objsync.dmCreateCsvFileToUpload_WEB("orderin", "orderindetail", "sno", filePath, "", "", False, False)
            objsync.dmUploaCSVFILEToWeb(filePath & "\orderin.csv", "orderin", "orderindetail", "sno")
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "orderin", "orderindetail", common.licno)
            objsync.dmCreateCsvFileToUpload_WEB("party", "", "pcode", filePath, "", "", False, False)
            objsync.dmUploaCSVFILEToWeb(filePath & "\party.csv", "party", "", "pcode")
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("pcode", "party", "", common.licno)
            If chkCusField.Checked = True Then
                objsync.dmCreateCsvFileToUpload_WEB("product", "", "pno1", filePath, "", "", True, False)
            Else
                objsync.dmCreateCsvFileToUpload_WEB("product", "", "pno1", filePath, "", "", False, False)
            End If
            objsync.dmUploaCSVFILEToWeb(filePath & "\product.csv", "product", "", "pno1")
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("pno1", "product", "", common.licno)
            ' No filter clause is passed here, so already-recorded products are skipped.
            dmPushImagePath_Web()
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel1", "", "sno", filePath, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel2", "", "sno", filePath, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel3", "", "sno", filePath, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel4", "", "sno", filePath, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("levelproducts", "", "pno1", filePath, "", "", False, False)
            objsync.dmUploaCSVFILEToWeb(filePath & "\prodlevel1.csv", "prodlevel1", "", "sno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\prodlevel2.csv", "prodlevel2", "", "sno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\prodlevel3.csv", "prodlevel3", "", "sno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\prodlevel4.csv", "prodlevel4", "", "sno")
            objsync.dmUploaCSVFILEToWeb(filePath & "\levelproducts.csv", "levelproducts", "", "pno1")
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel1", "", common.licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel2", "", common.licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel3", "", common.licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel4", "", common.licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("pno1", "levelproducts", "", common.licno)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' No event field is set by the "all" workers, so this handler only restores the cursor and
    ''' label, clears the codes and shows no message.
    ''' </summary>
    Private Sub bgwUAll_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwUAll.RunWorkerCompleted
        Me.Cursor = Cursors.Default
        lblwait.Visible = False
        StkEvent = ""
        OrdEvent = ""
        PartyEvent = ""
        groupEvent = ""
        prdEvent = ""
    End Sub

    Private Sub bgwUUAll_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwUUAll.RunWorkerCompleted
        Me.Cursor = Cursors.Default
        lblwait.Visible = False
        StkEvent = ""
        OrdEvent = ""
        PartyEvent = ""
        groupEvent = ""
        prdEvent = ""
    End Sub

    ''' <summary>
    ''' Expands the form to show the extra options, and collapses it back to the size set in Load.
    ''' </summary>
    Private Sub chkMoreOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMoreOpt.CheckedChanged
        If chkMoreOpt.Checked = True Then
            Me.Height = 337
            Me.Width = 722
        Else
            Me.Height = 130
            Me.Width = 420
        End If
    End Sub

    Private Sub txtGap_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGap.EnabledChanged

    End Sub

    Private Sub txtGap_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGap.KeyPress
    End Sub

    Private Sub txtGap_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGap.TextChanged

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuto.CheckedChanged

    End Sub

    ''' <summary>
    ''' Saves the auto-sync interval, unit and on/off flag into the single AutoSyncTime row of
    ''' parameter2.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Dim oleCommand As New OleDbCommand
        Dim strsql As String = ""
        Dim dt As New DataTable
        Dim strauto As String
        Dim strtime As String
        Dim strcmb As String
        ' The interval must be numeric before the range checks. For example, "abc" and "" are both
        ' rejected here.
        If txtGap.Text.Trim = "" Or IsNumeric(txtGap.Text.Trim) = False Then
            MessageBox.Show("Please enter proper value.")
            txtGap.Focus()
            Exit Sub
        End If
        ' The allowed range depends on the unit. For example, 30 is rejected with "Hour" (1 to 24)
        ' but accepted with "Minute" (1 to 60).
        If cmbAuto.SelectedItem = "Hour" Then
            If Val(txtGap.Text) > 24 Or Val(txtGap.Text) < 1 Then
                MessageBox.Show("Value must between 1 to 24.")
                txtGap.Focus()
                Exit Sub
            End If
        End If
        If cmbAuto.SelectedItem = "Minute" Then
            If Val(txtGap.Text) > 60 Or Val(txtGap.Text) < 1 Then
                MessageBox.Show("Value must between 1 to 60.")
                txtGap.Focus()
                Exit Sub
            End If
        End If
        ' Boolean.ToString gives "True" or "False", which Load converts back when assigning
        ' chkAuto.Checked.
        strauto = chkAuto.Checked.ToString
        strtime = txtGap.Text
        ' Any selection other than "Hour" is stored as "M".
        If cmbAuto.SelectedItem = "Hour" Then
            strcmb = "H"
        Else
            strcmb = "M"
        End If
        strsql = "select * from parameter2 where FieldName1='AutoSyncTime'"
        dt = common.as_TableDataListInDataTable(strsql, common.con)
        ' The existing row is updated if present and inserted otherwise, so at most one
        ' AutoSyncTime row is created by this handler.
        If dt.Rows.Count > 0 Then
            strsql = "update parameter2 set FieldValue1=" & Val(strtime) & ", FiledValue2='" & strcmb & "',FiledUsedName='" & strauto & "' where FieldName1='AutoSyncTime'"
        Else
            strsql = "insert into parameter2 (FieldName1,FieldValue1,FiledValue2,FiledUsedName) values ('AutoSyncTime'," & Val(strtime) & ",'" & strcmb & "','" & strauto & "')"
        End If
        oleCommand = New OleDbCommand(strsql, common.con)
        ' The shared connection is opened if closed and left open after the command.
        If common.con.State = ConnectionState.Closed Then common.con.Open()
        Try
            oleCommand.ExecuteNonQuery()
            MessageBox.Show("Setting saved.")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub lblSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSetting.Click
        frmFileCreateSetting.ShowDialog()
    End Sub

    Private Sub cmbAuto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAuto.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' The place family stage, keyed by placeno. The create branch applies the PlcnoList filter
    ''' from Button25.
    ''' </summary>
    Private Sub bgwPlace_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwPlace.DoWork
        On Error Resume Next
        If PlaceEvent = "C" Then
            Dim FolderPath As String = ""
            If FolderPath = "" Then
                FolderPath = Application.StartupPath & "\upload"
            End If
            objsync.dmCreateCsvFileToUpload_WEB("place", "", "placeno", FolderPath, PlcnoList, "", False, False)
        ElseIf PlaceEvent = "D" Then
        ElseIf PlaceEvent = "U" Then
            Dim filePath As Object = ""
            If filePath = "" Then
                filePath = Application.StartupPath & "\upload"
            End If
            objsync.dmUploaCSVFILEToWeb(filePath & "\place.csv", "place", "", "placeno")
        ElseIf PlaceEvent = "S" Then
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("placeno", "place", "", common.licno)

        End If
    End Sub
    ''' <summary>
    ''' Place create stage. As with products, a custom selection becomes "placeno in (...)", and
    ''' "esc" cancels before the worker starts.
    ''' </summary>
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        If bgwPlace.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        PlcnoList = ""
        If chkCustom.Checked = True Then
            Dim sql As String = ""
            sql = "select placename as PLACE,placeno as code from Place order by placename"
            PlcnoList = dmMultiSelection.dmOpenMultiSelection(sql, PMS_IE.common.con, 2, 0, "PLACE LIST", "")
            If PlcnoList = "esc" Then Exit Sub
            If PlcnoList <> "" Then
                PlcnoList = "placeno in (" & PlcnoList & ")"
            End If
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        PlaceEvent = "C"
        bgwPlace.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Place upload stage. It reads place.csv written by an earlier create run.
    ''' </summary>
    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        If bgwPlace.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        PlaceEvent = "U"
        bgwPlace.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Place server stage. It asks the service to apply the uploaded place data for the current
    ''' licence.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        If bgwPlace.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
            Return
        End If
        lblwait.Visible = True
        Me.Cursor = Cursors.WaitCursor
        PlaceEvent = "S"
        bgwPlace.RunWorkerAsync()
    End Sub

    Private Sub bgwPlace_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwPlace.RunWorkerCompleted
        dmClearCtrl()
    End Sub

End Class
