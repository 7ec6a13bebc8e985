Imports PMS_IE.pmsSync
Public Class frmEcomSync
    ''' <summary>
    ''' Form-wide clsSync shared by the group, party, product, place and upload-all workers. Each
    ''' menu click checks only its own worker's IsBusy, so several of these workers can be using
    ''' this instance at the same moment.
    ''' </summary>
    Dim objsync As New clsSync
    ''' <summary>
    ''' Web service proxy shared by the workers. Its Url and Timeout are set in Form1_Load, so every
    ''' worker that calls it relies on the form having loaded first.
    ''' </summary>
    Dim objWeb As New pmsSync.pmsWebService
    ''' <summary>
    ''' Either empty, meaning all products, or a SQL condition such as "pno1 in (4,9)" built in
    ''' Label6_Click. It is passed both as the CSV filter and as the condition for
    ''' dmPushImagePath_Web.
    ''' </summary>
    Dim pnoList As String
    ''' <summary>
    ''' Either empty, meaning all groups, or a condition such as "gno in (3,8)" built in
    ''' Label5_Click and used only by bgwGrp.
    ''' </summary>
    Dim gnoList As String
    ''' <summary>
    ''' Either empty or a condition such as "placeno in (2,5)" built in Label9_Click. Both bgwPlace
    ''' and bgwUAll read it.
    ''' </summary>
    Dim PlcnoList As String
    ''' <summary>
    ''' Event markers that dmClearCtrl resets to empty after every completed worker. Among them,
    ''' only PlaceEvent is set in this form.
    ''' </summary>
    Dim groupEvent As String
    Dim prdEvent As String
    Dim PartyEvent As String
    Dim OrdEvent As String
    Dim StkEvent As String
    Dim PlaceEvent As String
    ''' <summary>
    ''' Set when the server returns no image folder in dmPushImagePath_Web. The next product run
    ''' then only retries the image push and clears the flag, without rebuilding or re-uploading the
    ''' product CSV.
    ''' </summary>
    Dim prdImageTryAgain As Boolean = False
    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLine.Click
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Timeout -1 is infinite for the web service proxy, so a long server-side CSV import is
        ' never cut off by the client.
        objWeb.Url = common.WSURL
        objWeb.Timeout = -1
    End Sub

    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Centres picLine, allowing 20 pixels for the window border. For example, a Width of 1000
        ' and a picLine width of 780 give (1000 - 780 - 20) / 2 = 100. The other panels then take
        ' the same left edge.
        picLine.Left = (Me.Width - picLine.Width - 20) / 2
        picBtmLine.Left = picLine.Left

        pnlUpload.Left = picLine.Left
        pnlBody.Left = picLine.Left
        pnlUpload.Left = pnlBody.Left
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        frmOrderEcom.ShowDialog()
    End Sub

    ''' <summary>
    ''' "IN" shows the highlighted background image with white text. Any other value restores the
    ''' normal image and takes the text colour from lblFlag, so the resting colour follows whatever
    ''' lblFlag is set to.
    ''' </summary>
    Private Sub ChangeMenuBgOnMouseOver(ByVal lbl As Label, ByVal type As String)
        If type = "IN" Then
            lbl.Image = My.Resources.button_hbg
            lbl.ForeColor = Color.White
        Else
            lbl.Image = My.Resources.button_bg
            lbl.ForeColor = Color.Black
            lbl.ForeColor = lblFlag.ForeColor
        End If
    End Sub

    Private Sub Label1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.MouseHover
        ChangeMenuBgOnMouseOver(Label1, "IN")
    End Sub

    Private Sub Label1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.MouseLeave
        ChangeMenuBgOnMouseOver(Label1, "OUT")
    End Sub

    Private Sub Label5_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.MouseHover
        ChangeMenuBgOnMouseOver(Label5, "IN")
    End Sub

    Private Sub Label5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.MouseLeave
        ChangeMenuBgOnMouseOver(Label5, "OUT")
    End Sub

    Private Sub Label6_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label6.MouseHover
        ChangeMenuBgOnMouseOver(Label6, "IN")
    End Sub

    Private Sub Label6_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label6.MouseLeave
        ChangeMenuBgOnMouseOver(Label6, "OUT")
    End Sub

    Private Sub Label7_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label7.MouseHover
        ChangeMenuBgOnMouseOver(Label7, "IN")
    End Sub

    Private Sub Label7_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label7.MouseLeave
        ChangeMenuBgOnMouseOver(Label7, "OUT")
    End Sub

    Private Sub Label8_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label8.MouseHover
        ChangeMenuBgOnMouseOver(Label8, "IN")
    End Sub

    Private Sub Label8_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label8.MouseLeave
        ChangeMenuBgOnMouseOver(Label8, "OUT")
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Dim result As New DialogResult
        result = MessageBox.Show("Are you sure to close?", "PMS", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ' Presets the settings dialog before showing it modally: the manual panel is enabled, the
        ' third tab is selected, and only the e-commerce box is ticked. Any exception from the
        ' dialog is discarded.
        Try
            frmFileCreateSetting.manPnl.Enabled = True
            frmFileCreateSetting.TabControl1.SelectedIndex = 2
            frmFileCreateSetting.chkAdmin.Checked = False
            frmFileCreateSetting.chkOrdApp.Checked = False
            frmFileCreateSetting.chkEcom.Checked = True
            frmFileCreateSetting.ShowDialog()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds CSVs for groups (filtered by gnoList), the four product levels and levelproducts, and
    ''' uploads all of them before any server-side apply. Each table is then applied only if its own
    ''' upload answered OK, and each level's images are pushed right after that level's data. Only
    ''' the group status becomes e.Result, so a failed level or levelproducts upload still ends in
    ''' the success message.
    ''' </summary>
    Private Sub bgwGrp_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwGrp.DoWork
        Dim path As String = ""
        If path = "" Then path = Application.StartupPath & "\upload"
        Dim sts1 As String = ""
        Dim sts2 As String = ""
        Dim sts3 As String = ""
        Dim sts4 As String = ""
        Dim stsGroup As String = ""
        Dim stsLprd As String = ""

        objsync.dmCreateCsvFileToUpload_WEB("group", "", "gno", path, gnoList, "", False, False)
        objsync.dmCreateCsvFileToUpload_WEB("prodlevel1", "", "sno", path, "", "", False, False)
        objsync.dmCreateCsvFileToUpload_WEB("prodlevel2", "", "sno", path, "", "", False, False)
        objsync.dmCreateCsvFileToUpload_WEB("prodlevel3", "", "sno", path, "", "", False, False)
        objsync.dmCreateCsvFileToUpload_WEB("prodlevel4", "", "sno", path, "", "", False, False)
        objsync.dmCreateCsvFileToUpload_WEB("levelproducts", "", "pno1", path, "", "", False, False)


        stsGroup = objsync.dmUploaCSVFILEToWeb(path & "\[group].zip", "[group]", "[groupdetail]", "gno")
        sts1 = objsync.dmUploaCSVFILEToWeb(path & "\prodlevel1.zip", "prodlevel1", "", "sno")
        sts2 = objsync.dmUploaCSVFILEToWeb(path & "\prodlevel2.zip", "prodlevel2", "", "sno")
        sts3 = objsync.dmUploaCSVFILEToWeb(path & "\prodlevel3.zip", "prodlevel3", "", "sno")
        sts4 = objsync.dmUploaCSVFILEToWeb(path & "\prodlevel4.zip", "prodlevel4", "", "sno")
        stsLprd = objsync.dmUploaCSVFILEToWeb(path & "\levelproducts.zip", "levelproducts", "", "pno1")
        e.Result = stsGroup


        ' ToUpper makes an answer of "ok" count as success. An empty status skips the apply for
        ' that table.
        If stsGroup.ToUpper = "OK" Then objWeb.dmPrepareDataFromCsvToExecuteOnWEB("gno", "[group]", "groupdetail", licno)
        If sts1.ToUpper = "OK" Then
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel1", "", licno)
            Try
                ' The image column imgpath and key sno are read from prodlevel1, local files come
                ' from OPERATION\IMAGES\PLEVEL1IMG, and level 1 selects the server folder
                ' prdlevelImg/1. Any exception from the image push is dropped, so the remaining
                ' levels still run.
                dmPushImagePath_Web_PrdLevels(False, "", "prodlevel1", "imgpath", "sno", "PLEVEL1IMG", 1)
            Catch ex As Exception

            End Try
        End If
        If sts2.ToUpper = "OK" Then
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel2", "", licno)
            Try
                dmPushImagePath_Web_PrdLevels(False, "", "prodlevel2", "imgpath", "sno", "PLEVEL2IMG", 2)
            Catch ex As Exception

            End Try
        End If
        If sts3.ToUpper = "OK" Then
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel3", "", licno)
            Try
                dmPushImagePath_Web_PrdLevels(False, "", "prodlevel3", "imgpath", "sno", "PLEVEL3IMG", 3)
            Catch ex As Exception

            End Try
        End If
        If sts4.ToUpper = "OK" Then
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel4", "", licno)
            Try
                dmPushImagePath_Web_PrdLevels(False, "", "prodlevel4", "imgpath", "sno", "PLEVEL4IMG", 4)
            Catch ex As Exception

            End Try
        End If
        If stsLprd.ToUpper = "OK" Then
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("pno1", "levelproducts", "", licno)
        End If

    End Sub


    ''' <summary>
    ''' On Error Resume Next skips any failing statement and continues with the next. If the upload
    ''' throws, sts stays "", e.Result is "", and the server apply is skipped because "" is not
    ''' "OK". The seven-second sleep holds only this worker thread, not the UI.
    ''' </summary>
    Private Sub bgwParty_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwParty.DoWork
        On Error Resume Next
        Dim sts As String = ""
        Dim path As String = ""
        If path = "" Then path = Application.StartupPath & "\upload"
        objsync.dmCreateCsvFileToUpload_WEB("party", "", "pcode", path, "", "", False, False)
        sts = objsync.dmUploaCSVFILEToWeb(path & "\party.zip", "party", "", "pcode")
        e.Result = sts
        Threading.Thread.Sleep(7000)
        If sts.ToUpper = "OK" Then
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("pcode", "party", "", licno)
        End If
    End Sub

    ''' <summary>
    ''' Runs in one of two modes. If the previous image push could not reach the server, this run
    ''' only retries images. Otherwise it builds the product CSV filtered by pnoList, with the
    ''' custom-field flag taken from chkCusField, then uploads, applies and pushes images.
    ''' </summary>
    Private Sub bgwPrd_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwPrd.DoWork
        Dim sts As String = ""
        Dim path As String = ""
        If path = "" Then path = Application.StartupPath & "\upload"
        If prdImageTryAgain = True Then
            prdImageTryAgain = False
            ' The retry uses the defaults, so it covers products not yet recorded as
            ' image-uploaded. e.Result stays Nothing, so dmClearCtrl reports success.
            dmPushImagePath_Web()
        Else
            If chkCusField.Checked = True Then
                objsync.dmCreateCsvFileToUpload_WEB("product", "", "pno1", path, pnoList, "", True, False)
            Else
                objsync.dmCreateCsvFileToUpload_WEB("product", "", "pno1", path, pnoList, "", False, False)
            End If

            Try
                sts = objsync.dmUploaCSVFILEToWeb(path & "\product.zip", "product", "", "pno1")
            Catch ex As Exception

            End Try
            ' If the upload threw, sts is still "". dmClearCtrl then shows an empty message
            ' instead of the success text.
            e.Result = sts
            Threading.Thread.Sleep(5000)
            If sts.ToUpper = "OK" Then

                Try
                    objWeb.dmPrepareDataFromCsvToExecuteOnWEB("pno1", "product", "", licno)
                Catch ex As Exception

                End Try
                Try
                    ' A user-picked condition such as "pno1 in (4,9)" limits the image push to
                    ' those products. Without one, products already recorded as having images
                    ' uploaded are excluded.
                    If pnoList <> "" Then
                        dmPushImagePath_Web(True, pnoList)
                    Else
                        dmPushImagePath_Web()
                    End If

                Catch ex As Exception
                    ' Image errors are reported to the user here, while errors from the upload and
                    ' the server apply above are silently dropped.
                    MessageBox.Show("Image Upload Err:" & ex.ToString)
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uploads product image files and sends the server one "pno1|serverpath" entry per product
    ''' that has a non-empty ImgProductPath. In default mode, products whose codes appear both in
    ''' the uploaded-product XML list and in the uploaded-image XML list are skipped. After the
    ''' loop, the processed codes are recorded through dmCreateXmlFileForUploadedPrdImages, so a
    ''' later default run leaves them out. It returns sts, which is never set in the body.
    ''' </summary>
    Public Function dmPushImagePath_Web(Optional ByVal customUp As Boolean = False, Optional ByVal cstmCodeList As String = "") As String
        ' This local clsSync shadows the form field for the queries here. The record of uploaded
        ' images at the end goes through Me.objsync, the form's shared instance.
        Dim objsync As New clsSync
        Dim dt As New DataTable
        Dim sql As String
        Dim sts As String

        Dim imgPath As String
        Dim uploadedImgCodeList_Lst As New List(Of String)
        Dim imgPathSplit() As String
        Dim imgCodeSplit() As String
        Dim uploadedCodeList As String = ""
        Dim uploadedImgCodeList As String = ""
        Dim uploadcode As String = ""
        If customUp = False Then
            uploadedCodeList = objsync.dmReturnUploadedCodeListFromXml("product")
            uploadedImgCodeList = objsync.dmReturnUploadedCodeListFromXml_PrdImg("product") 'it contains images uploaded code.
            ' Keeps codes present in both lists, in the order of the uploaded-product list. For
            ' example, products "1,2,3" and images "2,3,9" give uploadcode "2,3". A code repeated
            ' in either list is added once per matching pair.
            If uploadedCodeList <> "" And uploadedImgCodeList <> "" Then
                imgCodeSplit = Split(uploadedCodeList, ",")
                imgPathSplit = Split(uploadedImgCodeList, ",")
                For m = 0 To imgCodeSplit.Length - 1
                    For n = 0 To imgPathSplit.Length - 1
                        If imgPathSplit(n) = imgCodeSplit(m) Then
                            If uploadcode = "" Then
                                uploadcode = imgPathSplit(n)
                            Else
                                uploadcode = uploadcode & "," & imgPathSplit(n)
                            End If
                        End If
                    Next
                Next
            End If
        Else
            uploadcode = cstmCodeList
        End If

        ' With no overlap, every product with an image path is selected. Otherwise the overlapping
        ' codes are inserted unquoted into NOT IN, exactly as stored in the XML lists.
        If uploadcode = "" Then
            sql = "select pno1,ImgProductPath from product where ImgProductPath <> ''"
        Else
            sql = "select pno1,ImgProductPath from product where ImgProductPath <> '' and pno1 not in(" & uploadcode & ")"
        End If
        ' Any non-empty cstmCodeList replaces the query built above and is used as a whole SQL
        ' condition. For example, "pno1 in (5,7)" gives "... where ImgProductPath <> '' and pno1
        ' in (5,7)". This is why custom mode never uses the NOT IN form.
        If cstmCodeList <> "" Then
            sql = "select pno1,ImgProductPath from product where ImgProductPath <> '' and " & cstmCodeList & ""
        End If


        dt = objsync.dmReturnDataTable(sql, "product", con)
        Dim lst As New List(Of String)
        If dt.Rows.Count > 0 Then
            ' Asks the server for this licence's image folder. An empty answer shows a message and
            ' sets prdImageTryAgain, so the next product click goes straight to the image retry.
            Dim imgNmefull As String = objWeb.dmGetimagePath(licno)
            If imgNmefull.Trim = "" Then
                MessageBox.Show("Server is not responding currently. Please Try again.")
                prdImageTryAgain = True
            Else
                For j = 0 To dt.Rows.Count - 1

                    Dim coln As String = ""
                    Dim oleTop As String = ""

                    Try
                        ' ImgProductPath is relative to StartupPath\ProductPhotograph, and only
                        ' the file name is sent to the server. For example, "a\b.jpg" gives oleTop
                        ' "b.jpg" and coln = folder & "\b.jpg". If the row can't be read, oleTop
                        ' stays "" and coln becomes "".
                        imgPath = dt.Rows(j)("ImgProductPath")
                        imgPath = Application.StartupPath & "\ProductPhotograph\" & imgPath
                        If imgPath.Trim <> "" Then
                            Dim finf As New IO.FileInfo(imgPath)
                            oleTop = finf.Name
                        End If
                    Catch ex As Exception

                    End Try
                    coln = imgNmefull & "\" & oleTop
                    If oleTop = "" Then coln = ""
                    ' Passes the full local path to the file upload for every row, even when coln
                    ' ended up empty.
                    clsExportStockPartyProduct.dmUploadProductsImageToWeb(imgPath)

                    ' Each entry has the form "pno1|path", for example "12|<folder>\b.jpg", or
                    ' "12|" when no file name was found.
                    lst.Add(dt.Rows(j)("pno1") & "|" & coln)
                    uploadedImgCodeList_Lst.Add(dt.Rows(j)("pno1"))
                Next

                If imgNmefull.Trim <> "" Then
                    ' All paths go to the server in one batch after the loop. The codes are then
                    ' written to the uploaded-image XML that default runs read through
                    ' dmReturnUploadedCodeListFromXml_PrdImg.
                    objWeb.dmUpdateImagePath_Web(lst.ToArray, licno)
                    Me.objsync.dmCreateXmlFileForUploadedPrdImages("product", uploadedImgCodeList_Lst)
                End If
            End If
        End If
        Return sts
    End Function
    ''' <summary>
    ''' Handles images for one product-level table. It selects the key and image columns of rows
    ''' with a non-empty image, builds the local path under OPERATION\IMAGES\imgFolder, and calls
    ''' dmUploadProdLevelImageToWeb for each row with the level number. It also collects "key|path"
    ''' entries and keys in lists the method keeps to itself. It returns sts, which is never set in
    ''' the body.
    ''' </summary>
    Public Function dmPushImagePath_Web_PrdLevels(Optional ByVal customUp As Boolean = False, _
                                                  Optional ByVal cstmCodeList As String = "", _
                                                  Optional ByVal tableName As String = "", _
                                                  Optional ByVal imgCol As String = "", _
                                                  Optional ByVal indexCol As String = "", _
                                                  Optional ByVal imgFolder As String = "", _
                                                  Optional ByVal level As Integer = 0) As String
        Dim objsync As New clsSync
        Dim dt As New DataTable
        Dim sql As String
        Dim sts As String

        Dim imgPath As String
        Dim uploadedImgCodeList_Lst As New List(Of String)
        Dim imgPathSplit() As String
        Dim imgCodeSplit() As String
        Dim uploadedCodeList As String = ""
        Dim uploadedImgCodeList As String = ""
        Dim uploadcode As String = ""

        ' The query is assembled from the arguments. For example, tableName prodlevel1, imgCol
        ' imgpath and indexCol sno give "select sno,imgpath from prodlevel1 where imgpath <> ''".
        sql = "select " & indexCol & "," & imgCol & " from " & tableName & " where " & imgCol & " <> ''"
        dt = objsync.dmReturnDataTable(sql, tableName, con)
        Dim imgFullPath As String
        Dim lst As New List(Of String)
        Dim strPath As String = ""
        ' The server folder depends on licence and level. For a licence L1 and level 2, it is
        ' "~/db/L1/prdlevelImg/2".
        strPath = "~/db/" & licno & "/prdlevelImg/" & level.ToString
        If dt.Rows.Count > 0 Then

            For j = 0 To dt.Rows.Count - 1
                Dim coln As String = ""
                Dim oleTop As String = ""

                Try
                    imgPath = dt.Rows(j)(imgCol)
                    ' For example, imgpath "x.png" with folder PLEVEL1IMG gives
                    ' StartupPath\OPERATION\IMAGES\PLEVEL1IMG\x.png.
                    imgPath = Application.StartupPath & "\OPERATION\IMAGES\" & imgFolder & "\" & imgPath
                    If imgPath.Trim <> "" Then
                        Dim finf As New IO.FileInfo(imgPath)
                        oleTop = finf.Name
                    End If
                Catch ex As Exception

                End Try
                coln = imgFullPath & "\" & oleTop
                If oleTop = "" Then coln = ""
                ' An empty path throws ArgumentException out of the called method. bgwGrp's Try
                ' around this whole method absorbs it, which ends the remaining rows of that
                ' level.
                dmUploadProdLevelImageToWeb(imgPath, level)
                lst.Add(dt.Rows(j)(indexCol) & "|" & coln)
                uploadedImgCodeList_Lst.Add(dt.Rows(j)(indexCol))
            Next

        End If
        Return sts
    End Function

    ''' <summary>
    ''' Reads the whole image file into a byte array sized from FileInfo.Length. It then prepares a
    ''' web proxy and the level's server folder in the same
    ''' "~/db/&lt;licence&gt;/prdlevelImg/&lt;level&gt;" form used by the caller. Every exception
    ''' after the argument check is discarded, and there is no Return, so the caller gets Nothing.
    ''' </summary>
    Private Function dmUploadProdLevelImageToWeb(ByVal imgPath As String, ByVal level As Integer)
        Dim image() As Byte = Nothing

        Dim fileInfo As System.IO.FileInfo
        Dim fileStream As System.IO.FileStream
        Dim binaryReader As System.IO.BinaryReader
        ' This check sits outside the Try, so it is the only error that reaches the caller.
        If String.IsNullOrEmpty(imgPath) Then
            Throw New ArgumentException _
             ("Image file name can not be null or empty.", "Image file path.")
        End If
        Try
            fileInfo = New System.IO.FileInfo(imgPath)
            Dim numBytes As Long = fileInfo.Length
            fileStream = New System.IO.FileStream _
                (imgPath, IO.FileMode.Open, System.IO.FileAccess.Read)
            binaryReader = New System.IO.BinaryReader(fileStream)
            Dim filenm As String = ""
            filenm = fileInfo.Name
            ' Convert.ToInt32 throws OverflowException for files larger than Int32.MaxValue bytes,
            ' and the Catch below absorbs it.
            image = binaryReader.ReadBytes(Convert.ToInt32(numBytes))
            fileInfo = Nothing
            fileStream.Close()
            fileStream.Dispose()
            binaryReader.Close()
            '-----------------------------------------------------
            Dim objWeb As New pmsSync.pmsWebService
            ' When WSURL is blank, the proxy keeps its default Url, and its Timeout is left as
            ' well.
            If common.WSURL.Trim <> "" Then
                objWeb.Url = common.WSURL
                objWeb.Timeout = -1
            End If

            Dim uploadpath As String = ""
            uploadpath = "~/db/" & licno & "/prdlevelImg/" & level.ToString

            '---------------------------------------------------------

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Uses a fresh clsSync for each run. The answer from dmUploadStockWEB goes to dmClearCtrl,
    ''' where anything other than OK, ignoring case, is shown as the message.
    ''' </summary>
    Private Sub bgwStk_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwStk.DoWork
        Dim objsync As New clsSync
        e.Result = objsync.dmUploadStockWEB()
    End Sub


    ''' <summary>
    ''' Unlike the other single-table workers, this one asks the server to apply the place CSV
    ''' whatever the upload answered. The upload answer is still the reported result.
    ''' </summary>
    Private Sub bgwPlace_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwPlace.DoWork
        Dim path As String = ""
        If path = "" Then path = Application.StartupPath & "\upload"
        objsync.dmCreateCsvFileToUpload_WEB("place", "", "placeno", path, PlcnoList, "", False, False)
        e.Result = objsync.dmUploaCSVFILEToWeb(path & "\place.zip", "place", "", "placeno")
        objWeb.dmPrepareDataFromCsvToExecuteOnWEB("placeno", "place", "", licno)
    End Sub

    ''' <summary>
    ''' Builds and uploads every CSV first, then processes them on the server: groups, levels,
    ''' party, product, then images, place, and stock last. Any exception ends the remaining steps,
    ''' and its message is shown in place of the success message.
    ''' </summary>
    Private Sub bgwUAll_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwUAll.DoWork
        Try
            Dim path As String = ""
            If path = "" Then path = Application.StartupPath & "\upload"

            ' Groups and products are built unfiltered here, while place and images below still
            ' use PlcnoList and pnoList as left by the last custom Place or Product click. The
            ' individual upload answers are discarded.
            objsync.dmCreateCsvFileToUpload_WEB("group", "", "gno", path, "", "", False, False)
            objsync.dmUploaCSVFILEToWeb(path & "\[group].zip", "[group]", "[groupdetail]", "gno")
            objsync.dmCreateCsvFileToUpload_WEB("party", "", "pcode", path, "", "", False, False)
            objsync.dmUploaCSVFILEToWeb(path & "\party.zip", "party", "", "pcode")
            If chkCusField.Checked = True Then
                objsync.dmCreateCsvFileToUpload_WEB("product", "", "pno1", path, "", "", True, False)
            Else
                objsync.dmCreateCsvFileToUpload_WEB("product", "", "pno1", path, "", "", False, False)
            End If

            objsync.dmUploaCSVFILEToWeb(path & "\product.zip", "product", "", "pno1")

            objsync.dmCreateCsvFileToUpload_WEB("prodlevel1", "", "sno", path, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel2", "", "sno", path, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel3", "", "sno", path, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("prodlevel4", "", "sno", path, "", "", False, False)
            objsync.dmCreateCsvFileToUpload_WEB("levelproducts", "", "pno1", path, "", "", False, False)

            objsync.dmUploaCSVFILEToWeb(path & "\prodlevel1.zip", "prodlevel1", "", "sno")
            objsync.dmUploaCSVFILEToWeb(path & "\prodlevel2.zip", "prodlevel2", "", "sno")
            objsync.dmUploaCSVFILEToWeb(path & "\prodlevel3.zip", "prodlevel3", "", "sno")
            objsync.dmUploaCSVFILEToWeb(path & "\prodlevel4.zip", "prodlevel4", "", "sno")
            objsync.dmUploaCSVFILEToWeb(path & "\levelproducts.zip", "levelproducts", "", "pno1")

            ' PlcnoList keeps the last value from Label9_Click, so a custom place choice made
            ' earlier also limits this upload.
            objsync.dmCreateCsvFileToUpload_WEB("place", "", "placeno", path, PlcnoList, "", False, False)
            objsync.dmUploaCSVFILEToWeb(path & "\place.zip", "place", "", "placeno")

            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("gno", "[group]", "groupdetail", licno)

            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel1", "", licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel2", "", licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel3", "", licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("sno", "prodlevel4", "", licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("pno1", "levelproducts", "", licno)

            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("pcode", "party", "", licno)
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("pno1", "product", "", licno)

            ' pnoList comes from the last Label6_Click and is cleared by Label5_Click. When it is
            ' empty, images follow the default XML-based selection.
            If pnoList <> "" Then
                dmPushImagePath_Web(True, pnoList)
            Else
                dmPushImagePath_Web()
            End If
            objWeb.dmPrepareDataFromCsvToExecuteOnWEB("placeno", "place", "", licno)

            Dim objStk As New clsSync
            objStk.dmUploadStockWEB()
        Catch ex As Exception
            e.Result = ex.Message
        End Try
    End Sub

    Private Sub Label9_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label9.MouseHover
        ChangeMenuBgOnMouseOver(Label9, "IN")
    End Sub

    Private Sub Label9_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label9.MouseLeave
        ChangeMenuBgOnMouseOver(Label9, "OUT")
    End Sub

    ''' <summary>
    ''' Group upload. In custom mode, the multi-selection dialog returns "esc" on cancel, which
    ''' hides the progress label and starts nothing. For example, a choice of "3,8" becomes "gno in
    ''' (3,8)", and an empty choice means all groups. pnoList is also cleared here, which changes
    ''' what a later upload-all does with images.
    ''' </summary>
    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        If bgwGrp.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
        Else
            gnoList = ""
            pnoList = ""
            lblPrg.Visible = True
            If chkCustom.Checked = True Then
                Dim sql As String = ""
                sql = "select groupname as [Group],gno as code from [group] order by groupname"
                gnoList = dmMultiSelection.dmOpenMultiSelection(sql, con, 2, 0, "GROUP LIST", "")
                If gnoList = "esc" Then lblPrg.Visible = False : Exit Sub
                If gnoList <> "" Then
                    gnoList = "gno in (" & gnoList & ")"
                End If
            End If
            Me.Cursor = Cursors.WaitCursor
            bgwGrp.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Product upload. The filters are cleared before the busy check. With Pending ticked, products
    ''' already recorded as uploaded are left out of the list. For example, a recorded list of "4,9"
    ''' adds " where pno1 not in(4,9)" before the order by.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        gnoList = ""
        pnoList = ""
        Dim uploadedCodeList As String = String.Empty
        If bgwPrd.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
        Else
            lblPrg.Visible = True
            Dim objsync As New clsSync
            If chkCustom.Checked = True Then
                Dim sql As String = ""
                If chkPending.Checked = True Then
                    uploadedCodeList = objsync.dmReturnUploadedCodeListFromXml("product")
                    If uploadedCodeList.Trim <> "" Then
                        uploadedCodeList = " where pno1 not in(" & uploadedCodeList & ")"
                    End If
                End If
                sql = "select product.pname as Product,groupname as [Group],party.pname as [Company],pno1 as code from product left outer join party on product.company=party.pcode " & uploadedCodeList & " order by product.pname"
                pnoList = dmMultiSelection.dmOpenMultiSelection(sql, con, 4, 0, "PRODUCT LIST", "PRD")
                ' "esc" means the dialog was cancelled. A non-empty choice becomes the "pno1 in
                ' (...)" condition that bgwPrd reads.
                If pnoList = "esc" Then lblPrg.Visible = False : Exit Sub
                If pnoList <> "" Then
                    pnoList = "pno1 in (" & pnoList & ")"
                End If
            End If
            Me.Cursor = Cursors.WaitCursor
            bgwPrd.RunWorkerAsync()
        End If
    End Sub
    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click
        ' Party upload has no selection step and always sends the whole party table.
        If bgwParty.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
        Else
            lblPrg.Visible = True
            Me.Cursor = Cursors.WaitCursor
            bgwParty.RunWorkerAsync()
        End If
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        If bgwPlace.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
        Else
            lblPrg.Visible = True
            PlcnoList = ""
            ' In custom mode, a cancel returns "esc" and aborts. A choice such as "2,5" becomes
            ' "placeno in (2,5)". When not in custom mode, PlcnoList stays empty and all places
            ' are sent.
            If chkCustom.Checked = True Then
                Dim sql As String = ""
                sql = "select placename as PLACE,placeno as code from Place order by placename"
                PlcnoList = dmMultiSelection.dmOpenMultiSelection(sql, con, 2, 0, "PLACE LIST", "")
                If PlcnoList = "esc" Then lblPrg.Visible = False : Exit Sub
                If PlcnoList <> "" Then
                    PlcnoList = "placeno in (" & PlcnoList & ")"
                End If
            End If
            Me.Cursor = Cursors.WaitCursor
            PlaceEvent = "C"
            bgwPlace.RunWorkerAsync()
        End If
    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        ' Stock upload has no selection step. Its result comes from clsSync.dmUploadStockWEB.
        If bgwStk.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
        Else
            lblPrg.Visible = True
            Me.Cursor = Cursors.WaitCursor
            bgwStk.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Completion handler shared by all workers. It runs on the UI thread, shows the worker's
    ''' error or an upload answer other than OK in place of the success message, restores the
    ''' cursor and progress label, and clears the event markers.
    ''' </summary>
    Private Sub dmClearCtrl(ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message)
        ElseIf e.Result IsNot Nothing AndAlso e.Result.ToString.ToUpper <> "OK" Then
            MessageBox.Show(e.Result.ToString)
        Else
            MessageBox.Show("Record updated successfully on web server.")
        End If
        Me.Cursor = Cursors.Default
        lblPrg.Visible = False
        StkEvent = ""
        OrdEvent = ""
        PartyEvent = ""
        groupEvent = ""
        prdEvent = ""
        PlaceEvent = ""
    End Sub
    Private Sub bgwGrp_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwGrp.RunWorkerCompleted
        dmClearCtrl(e)
    End Sub

    Private Sub bgwOrd_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwOrd.DoWork

    End Sub

    Private Sub bgwParty_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwParty.RunWorkerCompleted
        dmClearCtrl(e)
    End Sub

    Private Sub bgwPrd_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwPrd.RunWorkerCompleted
        dmClearCtrl(e)
    End Sub

    Private Sub bgwStk_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwStk.RunWorkerCompleted
        dmClearCtrl(e)
    End Sub

    Private Sub bgwUAll_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwUAll.RunWorkerCompleted
        dmClearCtrl(e)
    End Sub

    Private Sub bgwPlace_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwPlace.RunWorkerCompleted
        dmClearCtrl(e)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' The busy check covers only the upload-all worker, so it can start while a single-table
        ' worker is still running.
        If bgwUAll.IsBusy = True Then
            MessageBox.Show("Please wait,In process")
        Else
            lblPrg.Visible = True
            Me.Cursor = Cursors.WaitCursor
            bgwUAll.RunWorkerAsync()
        End If
    End Sub


    ''' <summary>
    ''' Unticking custom mode also unticks and disables the custom-field and pending boxes. As a
    ''' result, product uploads, including the upload-all, use custom fields only while custom mode
    ''' is on.
    ''' </summary>
    Private Sub chkCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustom.CheckedChanged
        If chkCustom.Checked = False Then
            chkCusField.Checked = False
            chkPending.Checked = False
            chkCusField.Enabled = False
            chkPending.Enabled = False
        Else
            chkCusField.Enabled = True
            chkPending.Enabled = True
        End If
    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        ' Starts the closing-balance worker, which reports through dmClearCtrl like the upload
        ' workers.
        If bgwCloBalance.IsBusy = True Then
            MessageBox.Show("Please wait,In Progress.")
        Else
            lblPrg.Visible = True
            Me.Cursor = Cursors.WaitCursor
            bgwCloBalance.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Computes balances for parties of account type 1. e.Result stays Nothing, so dmClearCtrl
    ''' reports success once the work finishes.
    ''' </summary>
    Private Sub bgwCloBalance_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwCloBalance.DoWork
        dmReturnPartyClosingBalance(1)
    End Sub

    ''' <summary>
    ''' Builds a "closingbalance" table with one row per party of the given account type, each
    ''' holding common.ReturnBalance as of Now. acTp is concatenated into the SQL, so 1 gives "where
    ''' accounttype=1". With no matching parties, it returns an empty table with the three columns,
    ''' not Nothing.
    ''' </summary>
    Private Function dmReturnPartyClosingBalance(ByVal acTp As Object) As DataTable
        Dim dtParty As New DataTable
        dtParty = common.as_TableDataListInDataTable("select pcode,pname from party where accounttype=" & acTp & "", con)
        Dim dt As New DataTable
        dt.TableName = "closingbalance"
        dt.Columns.Add("pcode")
        dt.Columns.Add("pname")
        dt.Columns.Add("balance")
        Dim r As DataRow
        Dim bal As Double
        If dtParty.Rows.Count > 0 Then
            For i = 0 To dtParty.Rows.Count - 1
                r = dt.NewRow
                bal = common.ReturnBalance(dtParty.Rows(i)!pcode, Now, con)
                r!pcode = dtParty.Rows(i)!pcode
                r!pname = dtParty.Rows(i)!pname
                r!balance = bal
                dt.Rows.Add(r)
            Next
        End If
        Return dt
    End Function

    ''' <summary>
    ''' Writes each row's balance into the closingbalance table of the OLE DB database named in
    ''' settings. For every pcode, it runs one lookup to choose between update and insert. A row
    ''' whose command fails is skipped and not counted in rowa. A failure to open the connection is
    ''' not caught and goes to the caller. It returns sts, which is never set in the body.
    ''' </summary>
    Public Function dmSyncPartyClosingBalance(ByVal dt As DataTable) As String
        Dim sts As String
        Dim ADOConn As New System.Data.OleDb.OleDbConnection
        Dim ADOCmd As OleDb.OleDbCommand
        Dim rowa As Long
        ADOConn.ConnectionString = My.Settings.EcomClosingBalanceConnection
        ADOConn.Open()
        Dim sql As String
        Dim dat As New DataTable
        Dim adap As New OleDb.OleDbDataAdapter
        For i = 0 To dt.Rows.Count - 1
            sql = "select pcode from closingbalance where pcode = ?"
            adap = New OleDb.OleDbDataAdapter(sql, ADOConn)
            adap.SelectCommand.Parameters.AddWithValue("@pcode", dt.Rows(i)("pcode"))
            ' The same DataTable is reused for every row. Without Clear, rows from earlier pcodes
            ' would build up, so Count would stay above zero and a new party would be updated
            ' instead of inserted.
            dat.Clear()
            adap.Fill(dat)
            If dat.Rows.Count > 0 Then
                ' OLE DB binds "?" placeholders by position and ignores parameter names. That is
                ' why the update adds balance, date, pcode while the insert adds pcode, balance,
                ' date. The date is stored as a "yyyy/MM/dd" text value.
                sql = "update closingbalance set cbalance=?,cdate=? where pcode = ?"
                ADOCmd = New OleDb.OleDbCommand(sql, ADOConn)
                ADOCmd.Parameters.AddWithValue("@cbalance", dt.Rows(i)("balance"))
                ADOCmd.Parameters.AddWithValue("@cdate", Format(Now, "yyyy/MM/dd"))
                ADOCmd.Parameters.AddWithValue("@pcode", dt.Rows(i)("pcode"))
            Else
                sql = "insert into  closingbalance (pcode,cbalance,cdate) values (?,?,?)"
                ADOCmd = New OleDb.OleDbCommand(sql, ADOConn)
                ADOCmd.Parameters.AddWithValue("@pcode", dt.Rows(i)("pcode"))
                ADOCmd.Parameters.AddWithValue("@cbalance", dt.Rows(i)("balance"))
                ADOCmd.Parameters.AddWithValue("@cdate", Format(Now, "yyyy/MM/dd"))
            End If
            Try
                ADOCmd.ExecuteNonQuery()
                rowa = rowa + 1
            Catch ex As Exception

            End Try
        Next
        ' The connection is closed only after all rows are processed, and a single connection
        ' serves every lookup and write.
        ADOConn.Close()
        ADOConn.Dispose()
        Return sts
    End Function

    Private Sub bgwCloBalance_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwCloBalance.RunWorkerCompleted
        dmClearCtrl(e)
    End Sub
End Class
