' Reads an Excel price sheet into a DataSet for an MRP update. A parameter row for the plan says
' which sheet columns hold the product number, name, MRP, sale rate, tax, HSN code and batch. Each
' worksheet row from the configured start row becomes one row of DTNEW. Rows flagged by
' dmValidateNewProductMRPUpdate or pmsStocknewMrpUpdate are also copied into a NEWPROD table,
' which is shown in frmProductMapping as a modal dialog after the workbook is closed. Check boxes
' on frmImportMrp choose how batches are handled, and chkAccept reports whether the batch setting
' let the import run.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports amitvalidator.validatetxt
Partial Public Class clsImportPurJasper

    Function dmPrepareTableFromExcelFile(fileName As String, pb As ProgressBar, planName As String, chkbatch As CheckBox) As DataSet
        ' With On Error Resume Next, any failing statement is skipped and execution goes on with
        ' the next line. This covers an unreadable cell, a missing split index or a failed Excel
        ' call, so a row may still be added with some columns left unset.
        On Error Resume Next
        Dim ds As New DataSet("MRP")
        Dim dtExct As New DataTable
        Dim dtnew As New DataTable
        ' Excel is driven through COM and only the first worksheet is read. The application is
        ' closed and released both at the normal end and on the batch-setting exit below.
        Dim ExcelFile As New Microsoft.Office.Interop.Excel.Application()
        Dim pworkBook = ExcelFile.Workbooks.Open(fileName)
        Dim popenW = pworkBook.Sheets(1)
        Dim nopenW
        Dim startRow
        ' dtExct stays an empty table and is returned as the schema. dtnew is replaced by its
        ' clone below, so both tables share the same columns.
        dtExct = dmPrepareDatatableFromFile()

        dtnew = dmPrepareDatatableFromFile()

        Dim ActComp As String = "GEN"
        Dim dtGCM As New DataTable
        ' ActComp defaults to GEN and takes the first group name starting with GEN when one
        ' exists.
        dtGCM = as_TableDataListInDataTable("select top 1 groupname  from [group] where groupname like 'GEN%'", con)
        If dtGCM.Rows.Count > 0 Then
            ActComp = dtGCM.Rows(0).Item(0)
        End If

        dtnew = dtExct.Clone
        dtnew.TableName = "DTNEW"
        nopenW = popenW.UsedRange

        Dim drNEW, drNEW_Change As DataRow

        Dim pcolumn As String

        Dim sqlMRPUPDATE As String
        ' Column settings are stored per plan in parameter2. Single quotes in planName are doubled
        ' so the name stays inside the SQL literal.
        sqlMRPUPDATE = "select * from parameter2 where FieldName1='" & Replace(planName, "'", "''") & "' and FiledValue2='MRPRATEUPDATE' and FieldValue1=1"
        Dim dtMRPUPDATE As New DataTable
        dtMRPUPDATE = as_TableDataListInDataTable(sqlMRPUPDATE, con)

        Dim strValue, pname, pno, pm, MRP, psale, ptran, paddress, BatchNo As String
        Dim pnoValue, batchValue As String

        ' When no setting row exists, every column variable stays empty, so each field below falls
        ' back to its blank or zero default.
        If dtMRPUPDATE.Rows.Count > 0 Then
            Dim pcolumnValue As String
            pcolumnValue = dtMRPUPDATE.Rows(0).Item("FIELDVALUE3").ToString
            Dim arrSplitColumnValue() As String
            ' FIELDVALUE3 holds colon-separated settings with spaces removed. By position they are
            ' a first value, the header row count, then the column numbers for product number,
            ' name, MRP, sale rate, tax, HSN code and batch. For example, A:1:2:3,4:5:6:7:8:9
            ' starts at row 2, reads the number from column 2 and joins columns 3 and 4 for the
            ' name.
            arrSplitColumnValue = Split(pcolumnValue.Trim.Replace(" ", ""), ":")
            Dim intF As Integer
            For intF = 0 To arrSplitColumnValue.Length Step 1
                If intF = 0 Then
                    strValue = arrSplitColumnValue(intF).ToString
                ElseIf intF = 1 Then
                    pname = arrSplitColumnValue(intF)
                ElseIf intF = 2 Then
                    pno = arrSplitColumnValue(intF)
                ElseIf intF = 3 Then
                    pm = arrSplitColumnValue(intF)
                ElseIf intF = 4 Then
                    MRP = arrSplitColumnValue(intF)
                ElseIf intF = 5 Then
                    psale = arrSplitColumnValue(intF)
                ElseIf intF = 6 Then
                    ptran = arrSplitColumnValue(intF)
                ElseIf intF = 7 Then
                    paddress = arrSplitColumnValue(intF)
                ElseIf intF = 8 Then
                    BatchNo = arrSplitColumnValue(intF)
                End If

            Next

        End If

        ' Data starts on the row after the configured header count. Val returns 0 for a
        ' non-numeric value, which gives row 1.
        startRow = Val(pname) + 1
        Dim pFlg As Boolean = False

        Dim dtNewProduct As New DataTable
        dtNewProduct = dmPrepareDatatableFromFile()
        dtNewProduct.TableName = "NEWPROD"

        pb.Value = 0
        ' The bar is sized to the used-range row count and advances once per processed row. It is
        ' reset to zero before returning.
        pb.Maximum = CInt(nopenW.rows.count)
        pb.Update()
        For row As Long = startRow To nopenW.rows.count
            pb.Value = pb.Value + 1
            pb.Update()
            drNEW = dtnew.NewRow
            ' The expression parses as (pno = "") = False, so this branch runs only when a
            ' product-number column is configured.
            If pno = "" = False Then
                pnoValue = Trim(UCase(nopenW.cells(row, Val(pno)).value).ToString.Trim)
                pnoValue = pnoValue.Replace(" ", "")
                If pnoValue = "" Then
                    ' A row whose product number is blank after spaces are removed is skipped and
                    ' appears in neither table.
                    Continue For
                End If

                If BatchNo = "" = False Then
                    ' batchValue is only the key for the stock check below. When chkwtbatch is
                    ' checked, every row uses the wildcard batch *.
                    If frmImportMrp.chkwtbatch.Checked Then
                        batchValue = "*"
                    Else
                        batchValue = Microsoft.VisualBasic.Left(UCase(nopenW.cells(row, Val(BatchNo)).value).ToString.Trim, 20)
                    End If
                Else
                    batchValue = "*"
                End If

                pFlg = False
                ' A row is flagged for NEWPROD when dmValidateNewProductMRPUpdate returns YES or
                ' pmsStocknewMrpUpdate returns True for this product and batch. drNEW_Change is
                ' created only then, and it mirrors each value written to drNEW.
                If dmValidateNewProductMRPUpdate(pnoValue, 1) = "YES" Or pmsStocknewMrpUpdate(pnoValue, batchValue, 0) Then
                    pFlg = True
                End If
                If pFlg Then
                    drNEW_Change = dtNewProduct.NewRow
                End If

                ' Values are cut to fixed widths: product number 40, name 60, and HSN code and
                ' batch 20 characters each.
                drNEW("pno") = Microsoft.VisualBasic.Left(pnoValue, 40)
                If pFlg Then
                    drNEW_Change("pno") = Microsoft.VisualBasic.Left(pnoValue, 40)
                End If
            Else
                drNEW("pno") = ""
                If pFlg Then
                    drNEW_Change("pno") = ""
                End If
            End If

            If pm = "" = False Then
                Dim itmST() As String
                ' The name setting may list one column, or two separated by a comma. Two columns
                ' are joined with a space, and apostrophes are removed from the result.
                itmST = Split(pm, ",")

                If itmST.Count = 1 Then
                    pcolumn = Trim(nopenW.cells(row, Val(itmST(0))).value).ToString.Trim
                ElseIf itmST.Count = 2 Then
                    pcolumn = Trim(nopenW.cells(row, Val(itmST(0))).value).ToString.Trim & " " & Trim(nopenW.cells(row, Val(itmST(1))).value).ToString.Trim
                End If

                pcolumn = pcolumn.Replace("'", "")
                drNEW("pname") = Microsoft.VisualBasic.Left(pcolumn, 60)
                If pFlg Then
                    drNEW_Change("pname") = Microsoft.VisualBasic.Left(pcolumn, 60)
                End If
            Else
                drNEW("pname") = ""
                If pFlg Then
                    drNEW_Change("pname") = ""
                End If
            End If

            If MRP = "" = False Then
                ' Format with 0.00 turns a numeric cell such as 120 into 120.00. An unconfigured
                ' column gives 0.00.
                drNEW("MRP") = Format(nopenW.cells(row, Val(MRP)).value, "0.00")
                If pFlg Then
                    drNEW_Change("MRP") = Format(nopenW.cells(row, Val(MRP)).value, "0.00")
                End If
            Else
                drNEW("MRP") = Format(0, "0.00")
                If pFlg Then
                    drNEW_Change("MRP") = Format(0, "0.00")
                End If
            End If

            If psale = "" = False Then
                drNEW("SaleRate") = Format(nopenW.cells(row, Val(psale)).value, "0.00")
                If pFlg Then
                    drNEW_Change("SaleRate") = Format(nopenW.cells(row, Val(psale)).value, "0.00")
                End If

            Else
                drNEW("SaleRate") = Format(0, "0.00")
                If pFlg Then
                    drNEW_Change("SaleRate") = Format(0, "0.00")
                End If
            End If


            '********************Tax Validation 26/09/2013
            If ptran = "" = False Then
                Dim ptax As String
                ' Tax text is normalised to a GST slab. The percent sign is dropped, and GST0 to
                ' GST28 pass through unchanged. A bare rate maps to its slab, and half the slab
                ' rate counts too, so 18%, 9 and 9.00 all become GST18%. Any other text leaves the
                ' Tax column unset for this row.
                ptax = Trim(nopenW.cells(row, Val(ptran)).value)
                ptax = ptax.Replace("%", "")
                If ptax = "GST0" Or ptax = "GST5" Or ptax = "GST12" Or ptax = "GST18" Or ptax = "GST28" Then
                    drNEW("Tax") = ptax & "%"
                    If pFlg Then
                        drNEW_Change("Tax") = ptax & "%"
                    End If
                Else
                    If ptax = "0" Or ptax = "0.0" Then
                        drNEW("Tax") = "GST0" & "%"
                        If pFlg Then
                            drNEW_Change("Tax") = "GST0" & "%"
                        End If
                    ElseIf ptax = "2.5" Or ptax = "5" Or ptax = "2.5" Or ptax = "5.0" Or ptax = "2.50" Or ptax = "5.00" Then
                        drNEW("Tax") = "GST5" & "%"
                        If pFlg Then
                            drNEW_Change("Tax") = "GST5" & "%"
                        End If
                    ElseIf ptax = "6" Or ptax = "12" Or ptax = "6.0" Or ptax = "12.0" Or ptax = "6.00" Or ptax = "12.00" Then
                        drNEW("Tax") = "GST12" & "%"
                        If pFlg Then
                            drNEW_Change("Tax") = "GST12" & "%"
                        End If
                    ElseIf ptax = "9" Or ptax = "18" Or ptax = "9.0" Or ptax = "18.0" Or ptax = "9.00" Or ptax = "18.00" Then
                        drNEW("Tax") = "GST18" & "%"
                        If pFlg Then
                            drNEW_Change("Tax") = "GST18" & "%"
                        End If
                    ElseIf ptax = "14" Or ptax = "28" Or ptax = "14.0" Or ptax = "28.0" Or ptax = "14.00" Or ptax = "28.00" Then
                        drNEW("Tax") = "GST28" & "%"
                        If pFlg Then
                            drNEW_Change("Tax") = "GST28" & "%"
                        End If
                    Else
                        ptax = ""
                    End If
                End If
            Else
                drNEW("Tax") = ""
                If pFlg Then
                    drNEW_Change("Tax") = ""
                End If

            End If

            If paddress = "" = False Then
                drNEW("hsncode") = Microsoft.VisualBasic.Left(UCase(nopenW.cells(row, Val(paddress)).value).ToString.Trim, 20)
                If pFlg Then
                    drNEW_Change("hsncode") = Microsoft.VisualBasic.Left(UCase(nopenW.cells(row, Val(paddress)).value).ToString.Trim, 20)
                End If
            Else
                drNEW("hsncode") = ""
                If pFlg Then
                    drNEW_Change("hsncode") = ""
                End If
            End If

            ' When chkbatch requires a batch but no batch column is configured, the import stops
            ' on the first processed row. chkAccept is cleared, Excel is closed, and Exit Function
            ' returns Nothing instead of a DataSet.
            If frmImportMrp.chkbatch.Checked Then
                If BatchNo = "" Then
                    frmImportMrp.chkAccept.Checked = False
                    MessageBox.Show("Batch No. Not Found in Your Setting Please Set Batch No !!!")
                    pworkBook.close()
                    ExcelFile.Quit()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelFile)
                    Exit Function
                End If
            End If
            ' Reaching this line marks the import as accepted for frmImportMrp.
            frmImportMrp.chkAccept.Checked = True

            ' The stored batch follows the same rule as batchValue: * when no batch column is set
            ' or chkwtbatch is checked, otherwise the upper-cased cell cut to 20 characters.
            If BatchNo = "" = False Then
                If frmImportMrp.chkwtbatch.Checked Then
                    drNEW("batchno") = "*"
                    If pFlg Then
                        drNEW_Change("batchno") = "*"
                    End If
                Else
                    drNEW("batchno") = Microsoft.VisualBasic.Left(UCase(nopenW.cells(row, Val(BatchNo)).value).ToString.Trim, 20)
                    If pFlg Then
                        drNEW_Change("batchno") = Microsoft.VisualBasic.Left(UCase(nopenW.cells(row, Val(BatchNo)).value).ToString.Trim, 20)
                    End If
                End If

            Else
                drNEW("batchno") = "*"
                If pFlg Then
                    drNEW_Change("batchno") = "*"
                End If
            End If

            ' The flagged copy is added before the main row, so both tables keep worksheet order.
            If pFlg Then
                dtNewProduct.Rows.Add(drNEW_Change)
            End If

            dtnew.Rows.Add(drNEW)
        Next

        pb.Update()
        pworkBook.close()
        ExcelFile.Quit()
        System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelFile)
        ' The returned DataSet holds the empty template table followed by DTNEW. NEWPROD is not
        ' added to it.
        ds.Tables.Add(dtExct)
        ds.Tables.Add(dtnew)

        If dtNewProduct.Rows.Count > 0 Then
            ' Quantity, purchase rate, size, color, tax and total columns are dropped from NEWPROD
            ' before it is bound to DG2. If a column is missing, Remove fails and On Error Resume
            ' Next skips it.
            dtNewProduct.Columns.Remove("qty")
            dtNewProduct.Columns.Remove("purRate")
            dtNewProduct.Columns.Remove("Size")
            dtNewProduct.Columns.Remove("Color")
            dtNewProduct.Columns.Remove("Tax")
            dtNewProduct.Columns.Remove("TotalAmt")

            Dim frm As New frmProductMapping
            frm.DG2.DataSource = dtNewProduct
            frm.lblFrmType.Text = "MRPUPDATE_CREATENEWPROD"
            frm.chkMrpUpdate.Checked = True
            ' ShowDialog blocks until the mapping form closes, so the DataSet is returned only
            ' after the user has finished with the new products.
            frm.ShowDialog()

            If frmImportMrp.chkAccept.Checked = False Then
            End If

        End If


        pb.Value = 0
        Return ds
    End Function

End Class
