' Reads and stores import/export mapping data in an OleDb database: file locations and type flags
' in PMSIE_FILESETTING, partners in PARTNER_MAPPING, and partner-to-local product numbers in
' PMSIE_PRDMAP. Every query runs over the connection con. Table lookups go through
' as_TableDataListInDataTable, while the reader and command methods open con themselves when it is
' closed. Lookups report a missing match as an empty string, zero or False rather than as an
' error, so callers test for those values. dmCreateTax and dmPrepareTableFromFile also drive the
' UI: the first opens the VAT mapping form and the second checks the line format of a picked order
' file.
Imports System.Data
Imports System.Data.OleDb
Public Class clsMapping

    Function dmGetFileSetting(ByVal setType As String, ByVal con As OleDbConnection) As String
        On Error Resume Next
        Dim _finalPath As String = ""
        Dim _sql As String = ""
        Dim _dt As New DataTable
        ' Each short code maps to one SettingName. For example, "ORDIMP" reads the Location stored
        ' under 'ORDER FILE IMPORT'.
        If setType = "INVPATH" Then
            _sql = "select Location from PMSIE_FILESETTING where SettingName='INVOICE FILE EXPORT'"
        ElseIf setType = "ORDPATH" Then
            _sql = "select Location from PMSIE_FILESETTING where SettingName='ORDER FILE EXPORT'"
        ElseIf setType = "INVTYPE" Then
            _sql = "select Location from PMSIE_FILESETTING where SettingName='InvoiceType'"
        ElseIf setType = "ORDTYPE" Then
            _sql = "select Location from PMSIE_FILESETTING where SettingName='OrderType'"
        ElseIf setType = "INVFLAG" Then
            _sql = "select Location from PMSIE_FILESETTING where SettingName='InvoiceTypeFlag'"
        ElseIf setType = "ORDFLAG" Then
            _sql = "select Location from PMSIE_FILESETTING where SettingName='OrderTypeFlag'"
        ElseIf setType = "INVIMP" Then
            _sql = "select Location from PMSIE_FILESETTING where SettingName='INVOICE FILE IMPORT'"
        ElseIf setType = "ORDIMP" Then
            _sql = "select Location from PMSIE_FILESETTING where SettingName='ORDER FILE IMPORT'"
        End If
        _dt = as_TableDataListInDataTable(_sql, con)
        ' Only the first row counts. When no setting matches, the empty default is returned.
        If _dt.Rows.Count > 0 Then
            _finalPath = _dt.Rows(0)(0)
        End If
        Return _finalPath
    End Function
    Function dmVerifySenderProduct(ByVal senderName As String, ByVal SenderPno1 As Long) As Boolean
        Dim _sql As String
        Dim partnerCode As Long

        Dim cmd As New OleDb.OleDbCommand
        ' The partner name is passed as a parameter, while the numeric product number is
        ' concatenated into the SQL. Because the WHERE clause filters on PM.partnerName, only
        ' product maps with a matching partner row are returned.
        _sql = "select partnerID from (PMSIE_PRDMAP as PP left  outer join PARTNER_MAPPING as PM on PP.partnerID=PM.pcode)  where  PM.partnerName=? and partnerPno1=" & SenderPno1 & ""
        cmd = New OleDb.OleDbCommand(_sql, con)
        cmd.Parameters.AddWithValue("@partnerName", If(senderName, ""))
        ' The connection is opened here if needed and is closed below, whatever its state was on
        ' entry.
        If con.State = ConnectionState.Closed Then con.Open()
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader

        If dr.HasRows Then
            Do While dr.Read
                ' The loop keeps the last row's partnerID, and a NULL id becomes 0. For example, a
                ' partnerID of 5 returns True, while a NULL id or no row at all returns False.
                partnerCode = IIf(IsDBNull(dr("partnerID")) = True, 0, dr("partnerID"))
            Loop
        End If
        If con.State = ConnectionState.Open Then con.Close()
        If partnerCode = 0 Then
            Return False
        Else
            Return (True)
        End If
    End Function

    Function dmPrepareTableFromFile() As DataTable
        Dim dtA As New DataTable
        Dim drN As DataRow
        Dim a() As String
        Dim _text As String = ""
        Dim fleLocation As String = ""
        Dim hop As String = ""
        Dim _pnoXml As String = ""
        Dim _fileType As String = ""
        Dim Ar() As String
        Dim flg As Boolean = False
        Dim oFD As New OpenFileDialog
        oFD.Filter = "*.TXT|*.txt|*.XML|*.xml|*.CSV|*csv"

        If oFD.ShowDialog = Windows.Forms.DialogResult.OK Then

            fleLocation = oFD.FileName
            _fileType = oFD.Filter(oFD.FilterIndex).ToString
            ' LastIndexOf is zero-based and Mid is one-based, so the slice starts at the dot. For
            ' C:\a.txt the dot is at index 4, so Mid starts at position 5 and gives ".txt". The
            ' oversized length is harmless because Mid stops at the end of the string.
            _fileType = Mid(fleLocation, fleLocation.LastIndexOf(".") + 1, fleLocation.Length - 1)

            ' For text and CSV files, fleLocation is reused to hold the file's contents instead of
            ' its path.
            If _fileType.ToUpper = ".TXT" Then
                fleLocation = System.IO.File.ReadAllText(oFD.FileName)
            ElseIf _fileType.ToUpper = ".CSV" Then
                fleLocation = System.IO.File.ReadAllText(oFD.FileName)
            ElseIf _fileType.ToUpper = ".XML" Then
            End If

            Ar = fleLocation.TrimEnd(ControlChars.Cr, ControlChars.Lf).Split(vbCrLf)
            Dim _len As Long
            Dim _jh As String = ""
            Dim _hh As Long
            For x As Integer = 0 To Ar.Length - 1
                a = Ar(x).Split("|")
                ' Each line must split into exactly 13 pipe-separated fields. The first line that
                ' does not sets flg and ends the scan, which leads to the invalid-file message.
                If a.Length <> 13 Then
                    flg = True
                    Exit For
                End If
                _jh = a(12)
                _hh = a(3)
            Next

            If flg = True Then
                MessageBox.Show("Invalid file,Please select valid file of Order.")
            Else
            End If
        Else
        End If

    End Function


    Function dmVerifyPartner(ByVal partnerName As String) As Boolean
        On Error Resume Next
        ' A null or empty name is rejected before any query runs.
        If String.IsNullOrEmpty(partnerName) = True Then
            Return (False)
        Else
            Dim _sql As String
            Dim _pcode As String = ""

            Dim cmd As New OleDb.OleDbCommand
            _sql = "select partnerName from PARTNER_MAPPING where partnerName=?"
            cmd = New OleDb.OleDbCommand(_sql, con)
            ' The name is trimmed before matching, and the last returned row's name is kept. A
            ' whitespace-only argument therefore matches nothing useful and ends as False.
            cmd.Parameters.AddWithValue("@partnerName", partnerName.Trim)
            If con.State = ConnectionState.Closed Then con.Open()
            Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
            If dr.HasRows Then
                Do While dr.Read
                    _pcode = dr("partnerName").ToString
                Loop
            End If
            If con.State = ConnectionState.Open Then con.Close()
            If _pcode.Trim = "" Then
                Return (False)
            Else
                Return (True)
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads the grid's bound DataTable, which must have CompName, MRPInclusiveTax, VAT and
    ''' TaxName: the percent and MRP flag come from the first line carrying TaxNameTT. The mapping
    ''' form opens only when the tax name does not already validate.
    ''' </summary>
    Sub dmCreateTax(ByVal DGVDetail As DataGridView, ByVal TaxNameTT As String)
        Dim _tname As String = ""
        Dim _filtr As String = ""
        Dim _dt As New DataTable
        Dim _iv As New clsInvoiceIE
        _dt = DGVDetail.DataSource
        ' Indexing with (0) requires at least one grid row whose TaxName equals TaxNameTT. Single
        ' quotes are doubled so that names containing a quote still filter correctly.
        Dim _r As DataRow = _dt.Select("TaxName='" & Replace(TaxNameTT, "'", "''") & "'")(0)
        _tname = _iv.dmValidateTaxName(_dt.Rows(0)("CompName"), TaxNameTT)
        ' A non-blank result from dmValidateTaxName means the tax is already mapped, so no form is
        ' shown.
        If _tname.Trim <> "" Then Exit Sub
        MessageBox.Show("Tax Not Mapped,Please map.")
        Dim _frm As New frmVATMAP
        _frm.txtTaxName.Text = TaxNameTT
        _frm.lblMrpInclusive.Text = IIf(_r("MRPInclusiveTax") = False, "NO", "YES")
        _frm.lblTaxName.Text = TaxNameTT
        _frm.lblPer.Text = _r("VAT")
        _frm.lblPname.Text = _dt.Rows(0)("CompName")
        ' Candidate tax plans must have applicablefor=2 and match the row's VAT percent and MRP
        ' flag. These two values are concatenated into the SQL, not parameterised.
        _filtr = "SELECT taxname, [percent],iif( InclusiveInMrp=true,'YES','NO') as [MRP Inclusive],TaxOnRate,iif(TaxOnFree=true,'YES','NO') as TaxOnFree FROM taxplan where applicablefor=2 and percent=" & _r("VAT") & " and InclusiveInMrp=" & _r("MRPInclusiveTax") & " order by percent"
        _dt = as_TableDataListInDataTable(_filtr, con)
        _dt.Columns.Add("Tax On Rate", System.Type.GetType("System.String"))
        ' TaxOnRate codes 1, 2 and 3 become Sale Rate, MRP and MRP Inc. Any other code leaves the
        ' new column null.
        For ind = 0 To _dt.Rows.Count - 1
            If _dt.Rows(ind)("TaxOnRate") = 1 Then
                _dt.Rows(ind)("Tax On Rate") = "Sale Rate"
            ElseIf _dt.Rows(ind)("TaxOnRate") = 2 Then
                _dt.Rows(ind)("Tax On Rate") = "MRP"
            ElseIf _dt.Rows(ind)("TaxOnRate") = 3 Then
                _dt.Rows(ind)("Tax On Rate") = "MRP Inc."
            End If
        Next
        ' Index 3 is the numeric TaxOnRate column from the SELECT. Removing it and moving the text
        ' column to ordinal 3 shows the label where the code was.
        _dt.Columns.RemoveAt(3)
        _dt.Columns("Tax On Rate").SetOrdinal(3)
        _frm.DataGridView1.DataSource = _dt
        _frm.ShowDialog()
    End Sub

    Function dm_GetSenderCode(ByVal senderName As String, Optional ByVal Self As Boolean = False) As Long
        On Error Resume Next
        Dim _dt As New DataTable
        ' Returns the first pcode for the exact partner name, or 0 when there is none.
        Dim sql As String = "select top 1 pcode from PARTNER_MAPPING where partnerName='" & Replace(senderName, "'", "''") & "'"
        _dt = as_TableDataListInDataTable(sql, con)
        If _dt.Rows.Count > 0 Then
            dm_GetSenderCode = _dt.Rows(0)(0)
        Else
            dm_GetSenderCode = 0
        End If
    End Function

    Function dm_GetPno1(ByVal senderCode As Long, ByVal SenderPno1 As Long, Optional ByVal Self As Boolean = False) As Long
        On Error Resume Next
        Dim _dt As New DataTable
        ' Translates a partner's product number into the local pno1 for that partner, where 0
        ' means no mapping exists.
        Dim sql As String = "select  pno1 from PMSIE_PRDMAP where partnerID=" & Val(senderCode) & " and partnerPno1 = " & Val(SenderPno1) & ""
        _dt = as_TableDataListInDataTable(sql, con)
        If _dt.Rows.Count > 0 Then
            dm_GetPno1 = _dt.Rows(0)(0)
        Else
            dm_GetPno1 = 0
        End If
    End Function

    Sub dmMakeGridColumnReadOnlyTrue(ByVal dgv As DataGridView, ByVal Ind As Integer)
        On Error Resume Next
        Dim k As Integer
        ' Every column except Ind becomes read-only, and Ind's own ReadOnly setting is left
        ' unchanged. With five columns and Ind=2, columns 0, 1, 3 and 4 are locked; an Ind outside
        ' the range locks them all.
        For k = 0 To dgv.Columns.Count - 1
            If k = Ind Then
                Continue For
            End If
            dgv.Columns(k).ReadOnly = True
        Next
    End Sub

    Function dmSaveTransferDBLocation(ByVal type As String, ByVal fileLocation As String, Optional ByVal flag As Boolean = False) As String
        On Error Resume Next

        Dim cmd As New OleDb.OleDbCommand
        Dim sql As String
        Dim _ms As DialogResult = New DialogResult

        Dim _dt As New DataTable
        ' Without flag, an existing setting wins: its stored Location is returned and fileLocation
        ' is ignored. Passing flag=True skips this check and overwrites the setting.
        If flag = False Then
            sql = "select * from PMSIE_FILESETTING where SettingName='" & Replace(type, "'", "''") & "'"
            _dt = as_TableDataListInDataTable(sql, con)
            If _dt.Rows.Count > 0 Then
                dmSaveTransferDBLocation = _dt.Rows(0)("Location")
                Exit Function
            End If
        End If

        ' Deleting before inserting keeps a single row per SettingName. A blank fileLocation
        ' writes nothing and returns an empty string.
        If fileLocation.Trim <> "" Then
            sql = "delete from PMSIE_FILESETTING where SettingName=?"
            cmd = New OleDb.OleDbCommand(sql, con)
            cmd.Parameters.AddWithValue("@SettingName", If(type, ""))
            If con.State = ConnectionState.Closed Then con.Open()
            cmd.ExecuteNonQuery()
            sql = "insert into  PMSIE_FILESETTING (SettingName,Location) values(?,?)"
            cmd = New OleDb.OleDbCommand(sql, con)
            cmd.Parameters.AddWithValue("@SettingName", If(type, ""))
            cmd.Parameters.AddWithValue("@Location", fileLocation)
            If con.State = ConnectionState.Closed Then con.Open()
            cmd.ExecuteNonQuery()
        Else
            dmSaveTransferDBLocation = ""
        End If
    End Function

End Class
