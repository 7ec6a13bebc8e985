Imports System.Data.OleDb
Imports System.IO
Public Class clsAppMoney
    ''' <summary>
    ''' Fills combo with parties whose account group is 11, 16 or 17, or sits under one of them,
    ''' sorted by name. SelectedValue gives Pcode and the list shows the party name. The same combo
    ''' is returned.
    ''' </summary>
    Function dmBindDebitAccount(ByVal combo As ComboBox) As ComboBox
        Dim sql As String = ""
        Dim pdTbl As New DataTable
        sql = "Select Party.Pcode As Pcode,Party.Pname As Party From (Party Left Outer Join groupaccount on Party.accounttype = groupaccount.groupaccno) where groupaccno in (11,16,17) or groupunder in (11,16,17) Order By Party.Pname"
        pdTbl = common.as_TableDataListInDataTable(sql, common.con)
        combo.DataSource = pdTbl
        combo.ValueMember = "Pcode" : combo.DisplayMember = "Party"
        Return combo
    End Function

    Function dmGetMoneyReceiptInMdb() As DataSet
        Dim dropfolder As String = ""
        Dim downloadFolder As String = ""
        ' dropfolder is always empty here, so the folder under the startup path is used and
        ' created when missing.
        If dropfolder.Trim <> "" Then
            If Not IO.Directory.Exists(dropfolder & "\PMS-IE\App\Download\money") Then
                IO.Directory.CreateDirectory(dropfolder & "\PMS-IE\App\Download\money")
            End If
            downloadFolder = dropfolder & "\PMS-IE\App\Download\money"
        Else
            If Not Directory.Exists(Application.StartupPath & "\PMS-IE\App\Download\money") Then
                Directory.CreateDirectory(Application.StartupPath & "\PMS-IE\App\Download\money")
            End If
            downloadFolder = Application.StartupPath & "\PMS-IE\App\Download\money"
        End If
        Dim dsxml As New DataSet
        Dim dsxmlFinal As New DataSet
        Dim dt As New DataTable
        Dim di As New IO.DirectoryInfo(downloadFolder)
        Try
            Dim aryFi As IO.FileInfo() = di.GetFiles()
            Dim fi As IO.FileInfo
            Dim dbFlPath As String = ""
            For Each fi In aryFi
                If fi.Extension.ToUpper = ".XML" Then
                    ' Only files whose name starts with mreceipt and whose extension reads .XML in
                    ' any case are loaded.
                    If Mid(fi.Name, 1, 8) = "mreceipt" Then
                        dbFlPath = fi.FullName
                        Try
                            dsxml = New DataSet
                            dsxml.ReadXml(dbFlPath, XmlReadMode.Auto)
                            ' Each file must yield at least two tables, because tables 0 and 1 are
                            ' both merged below.
                            If dsxml.Tables.Count < 2 Then Throw New InvalidDataException("Receipt file does not contain the expected tables.")
                            dsxml.Tables(0).Columns.Add("flName")
                            ' The combined set takes its schema from the first file that loads,
                            ' and later files are merged into those tables and columns.
                            If dsxmlFinal.Tables.Count = 0 Then
                                dsxmlFinal.ReadXmlSchema(dbFlPath)
                                dsxmlFinal.Tables(0).Columns.Add("flName")
                            End If
                            ' Only the first row of table 0 is tagged with the source file name.
                            dsxml.Tables(0).Rows(0).Item("flName") = fi.Name

                            ' Merge appends the file's rows. Where a table has a primary key, a
                            ' row with a matching key replaces the earlier one. A file that throws
                            ' is reported and skipped, but rows merged before the error stay.
                            dsxmlFinal.Tables(0).Merge(dsxml.Tables(0))
                            dsxmlFinal.Tables(1).Merge(dsxml.Tables(1))
                        Catch ex As Exception
                            MessageBox.Show(fi.Name & ": " & ex.Message)
                        End Try
                    End If

                End If
            Next
            ' With no matching files, this is a DataSet with no tables. An error outside the
            ' per-file Try falls through, and the function then returns Nothing.
            Return dsxmlFinal
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' For each ticked grid row, takes a new receipt number, writes the money header and a debit
    ''' and a credit line, shares the amount over the row's invoices, and moves the row's source
    ''' file to the processed folder. Returns OK when at least one header was written, otherwise an
    ''' empty string.
    ''' </summary>
    Function dmSaveMoney(ByVal DG2 As DataGridView, Optional ByVal drPcode As Int64 = 1) As String
        Dim mno As String
        Dim mprefix As String
        Dim rectype As String
        Dim salesperson, Billingarea, SeriesName As String
        Dim prevdate, newdate As Date
        Dim rowindex As Integer
        Dim narration As String
        Dim ctotal As Double
        Dim dtotal As Long
        Dim Tby As String
        Dim Tno As Long
        Dim TPcode As Long
        Dim ddate As Date
        Dim selno As String
        Dim trnMode, oThrough As Long
        Dim Pcode As Long
        Dim paymode As String
        Dim mcash, mbank, mother As String
        Dim ddno As String
        Dim mAdjust As String
        Dim PayThrough As String
        Dim Remarks As String
        Dim srno As Long
        Dim Rowno As Long
        Dim rAmount As Double
        Dim paidamount As Long
        Dim mno2 As Long
        Dim mainCaption As String
        Dim cmd As New OleDbCommand
        Dim SQL As String
        Dim SQL2 As String
        Dim SQL3 As String
        Dim vArr As ArrayList
        Dim vsno As String = ""
        Dim adjAmount As Double
        Dim vNumber As Long
        Dim flName As String
        Dim IsSaved As Boolean = False
        Dim mDate As String = ""
        Dim Party As String : Party = ""
        Dim callno As String()
        mno2 = 0
        Dim appinvoice As New ArrayList
        Dim sbatchno As String : sbatchno = ""
        Dim sbatch As Boolean : sbatch = False
        Dim selectedvno As DataTable
        Dim PreSTr As String
        vArr = New ArrayList
        vsno = ""
        For Each DGR As DataGridViewRow In DG2.Rows
            ' Unticked rows are skipped entirely.
            If DGR.Cells("Column1").Value = False Then
            Else
                vArr = common.as_NewIndexNumber_Invoice("[money]", "mno", "Money", common.con, 0, "")

                ' When the numbering helper returns two items, the second one is the number used.
                If vArr.Count = 2 Then
                    mno = CStr(vArr(1))
                Else
                    mno = CStr(vArr(0))
                End If
                srno = 0
                dtotal = 0
                rectype = "Dr"
                ' Column4 is used as both the debit amount and the credit amount.
                adjAmount = Val(DGR.Cells("Column4").Value)
                rAmount = Val(DGR.Cells("Column4").Value)
                TPcode = Val(DGR.Cells("Column11").Value)
                Tno = Val(DGR.Cells("Column12").Value)
                PayThrough = ""
                If DGR.Cells("Column5").Value.ToString.ToUpper = "CASH" Then
                    PayThrough = "C"
                End If
                ' The text Null is placed unquoted into the SQL, so mopdate and cleardate are
                ' stored as NULL.
                mother = "Null" : mbank = "Null"
                ddate = DGR.Cells("Column3").Value
                Billingarea = mno : salesperson = ""
                ' Tno is reset here after being read from Column12, so Collectedby is written as 0
                ' and the Column12 value goes to salespersonno through oThrough.
                Tno = 0
                oThrough = CLng(DGR.Cells("Column12").Value)
                ' Values are joined into the SQL text, with the date written as an Access literal,
                ' month first. ddno, mcash, paymode and narration are never assigned, so they go
                ' in as empty strings, and Rowno and Pcode go in as 0.
                SQL = "insert into [money]  (mno,mdate,numberd,mop,mopno,mopdate,cleardate,moppay,mopbank,noofitem,narration,Collectedby,MRecno,salespersonno,CSNO,SeriesName) values ('" & mno & "',#" & Format(ddate, "MM/dd/yyyy") & "#," & srno & ",'" & PayThrough & "','" & ddno & "'," & mother & "," & mother & ",'" & mcash & "','" & paymode & "'," & Rowno & ",'" & narration & "'," & Tno & ",'" & Billingarea & "'," & oThrough & "," & Pcode & ",'" & salesperson & "')"
                cmd = New OleDbCommand(SQL, common.con)
                Try
                    cmd.ExecuteNonQuery()
                    IsSaved = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                    ' If the header fails, its detail lines, invoice adjustments and file move are
                    ' all skipped, and the file stays in place for another attempt.
                    Continue For
                End Try
                ' The debit side always goes to drPcode, which is 1 unless the caller passes
                ' another party, and mno2 stays 0.
                SQL2 = "insert into [moneydetail] (mno,mno2,mdate,acctype,pcode,dramount,cramount) values ('" & mno & "'," & mno2 & ",#" & Format(ddate, "MM/dd/yyyy") & "#,'Dr'," & drPcode & "," & adjAmount & ",0)"
                cmd = New OleDbCommand(SQL2, common.con)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
                ' The credit side goes to the party in Column11 and marks the whole receipt amount
                ' as paid.
                SQL2 = "insert into [moneydetail] (mno,mno2,mdate,acctype,pcode,dramount,cramount,paid) values ('" & mno & "'," & mno2 & ",#" & Format(ddate, "MM/dd/yyyy") & "#,'Cr'," & TPcode & ",0," & rAmount & "," & rAmount & ")"
                cmd = New OleDbCommand(SQL2, common.con)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
                Dim calNo() As String
                ' Column13 holds comma-separated invoice numbers. An empty cell still splits into
                ' one empty entry, which finds no sale, reads as 0 due and adjusts nothing.
                callno = Split(Trim(DGR.Cells("Column13").Value), ",")
                If callno.Length > 0 Then
                    ' The receipt is shared out in list order: each invoice takes what is still
                    ' due on it, up to what is left of the receipt.
                    Dim leftAmount As Double = rAmount
                    For K As Integer = 0 To callno.Count - 1
                        cmd = New OleDbCommand("select gross - paid from sale where invno = ?", common.con)
                        cmd.Parameters.AddWithValue("@invno", callno(K))
                        ' For example, 1000 received against invoices with 600 and 700 due gives
                        ' 600 to the first, leaving 400, then 400 to the second, leaving 0. A
                        ' missing invoice reads as 0, and a negative balance is clamped to 0.
                        Dim dueAmount As Double = Math.Max(0, Math.Min(leftAmount, Val(cmd.ExecuteScalar() & "")))
                        If dueAmount > 0 Then AdjustMoney(mno, callno(K), dueAmount)
                        leftAmount = leftAmount - dueAmount
                    Next
                End If
                If Not Trim(vsno) = """" Then
                    vsno = vsno & "," & mno
                Else
                    vsno = mno
                End If

                Try
                    flName = DGR.Cells("Column14").Value
                    If Not Directory.Exists(Application.StartupPath & "\PMS-IE\App\Download\money\processed") Then
                        Directory.CreateDirectory(Application.StartupPath & "\PMS-IE\App\Download\money\processed")
                    End If
                    ' A failed move, such as a missing file, is ignored and does not undo the
                    ' saved receipt.
                    File.Move(Application.StartupPath & "\PMS-IE\App\Download\money\" & flName, Application.StartupPath & "\PMS-IE\App\Download\money\processed\" & flName)
                Catch ex As Exception

                End Try
            End If
        Next
        ' Success only means a header was written. Failed detail inserts are reported but do not
        ' change the result.
        If IsSaved Then
            MessageBox.Show("Money receipt created successfully.")
            Return "OK"
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Records the link from receipt fromno to invoice tono in adjustvalue and adds amount to that
    ''' sale's paid total. Both happen in one transaction, so either both change or neither does.
    ''' </summary>
    Private Sub AdjustMoney(ByVal fromno As Object, ByVal tono As Object, ByVal amount As Double)
        Dim SQL As String = ""
        SQL = "insert into adjustvalue (fromno,tono,amount,type,orderby,totype) values(?,?,?,15,1,'Distribution')"
        Dim cmd As OleDbCommand = New OleDbCommand(SQL, common.con)
        ' OleDb binds ? placeholders by position, so parameters must be added in the same order as
        ' the SQL, and their names are ignored.
        cmd.Parameters.AddWithValue("@fromno", fromno.ToString)
        cmd.Parameters.AddWithValue("@tono", tono.ToString)
        cmd.Parameters.AddWithValue("@amount", amount)
        Dim tr As OleDbTransaction = Nothing
        Try
            tr = common.con.BeginTransaction()
            cmd.Transaction = tr
            cmd.ExecuteNonQuery()
            SQL = "update sale set paid = paid + ? where invno = ?"
            ' A new command on a connection with an open transaction must be given that
            ' transaction, or OleDb refuses to run it.
            cmd = New OleDbCommand(SQL, common.con)
            cmd.Transaction = tr
            cmd.Parameters.AddWithValue("@amount", amount)
            cmd.Parameters.AddWithValue("@invno", CStr(tono))
            cmd.ExecuteNonQuery()
            tr.Commit()
        Catch ex As Exception
            ' Rollback undoes the adjustvalue insert when the paid update fails. The error is
            ' shown and the calling receipt save carries on.
            If tr IsNot Nothing Then tr.Rollback()
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
