' Hands out invoice numbers from a pool table of pre-generated rows, and refills that pool when it
' runs low. JK_MissingStrSnoOnly claims the lowest free csno by changing its usingstatus from 0 to
' 2 inside a transaction. It then records the claim in the xxx table on a second connection, and
' commits the pool change only after that insert succeeds. When nothing is free it calls
' JK_GenerateListOfInvAuto once, which sizes a new block from
' LastInvNoAndCountMaxInvListForADaySerieswise and writes it through
' CreatelistOfInvoiceSerieswise. JK_AcceptSale later moves a claimed row to usingstatus 1,
' matching the window id used for the claim.
Imports System.Threading
Imports System.Data.OleDb

Public Class PmsInvoiceNoGenerating
    ''' <summary>
    ''' Holds the last csno written per series by CreatelistOfInvoiceSerieswise; an existing entry
    ''' for a series is replaced rather than added twice.
    ''' </summary>
    Dim pmsSaleInvMaxNo As Dictionary(Of String, Long)
    Dim G_OleCon2 As New OleDbConnection
    Dim G_OleCon As New OleDbConnection
    ''' <summary>
    ''' The current process id, stored in the exeprocid column of each reservation row.
    ''' </summary>
    Dim pmsApplicationId As Integer = Process.GetCurrentProcess().Id
    ''' <summary>
    ''' The machine name, written to the CL column of each reservation row.
    ''' </summary>
    Public P_Cmp As String = My.Computer.Name
    ''' <summary>
    ''' Returns the claimed number as the prefix followed by the csno; for example, prefix A and
    ''' csno 105 give A105. With an empty prefix the claim ignores series. Otherwise the prefix is
    ''' also the SeriesName filter and the series used for a refill. Returns Nothing when the pool
    ''' is still empty after one refill, or when an error reaches the outer handler.
    ''' </summary>
    Function JK_MissingStrSnoOnly(ByVal tableName As String, ByVal P_Date As Date, ByVal Dfd As String, ByVal P_Prf As String, ByVal Fd As String, ByVal Tbl As String, Optional ByVal SeriesFd As String = "", Optional jkWindowID As String = "", Optional ByVal P_Uname As String = "", Optional ByVal csnoFld As String = "csno") As String
        Dim cmd1 As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim cmd As OleDbCommand
        Dim tr As OleDbTransaction
        Dim dt1 As New DataTable
        Dim max As Object
        Dim maxSrc As Object
        Dim QryI1 As String
        Dim QryI As String
        Dim QryU1 As String
        Dim QryU As String
        Dim PreFix As String = ""
        Dim SrcPreFix As String = ""
        Dim Preflike As String = ""
        Dim Srcpreflike As String = ""
        Dim plen As Integer = 0
        Dim tlen As Integer = 0
        Dim lenstr As String = ""
        Dim sLen As String = ""
        Dim vk As String = ""
        Dim Condtn As String
        Dim j As Integer
        Dim i As Integer
        Dim tmp As String = ""
        '*****for Lock*****
        Dim conLock As New OleDbConnection
        Dim rsI As OleDb.OleDbDataReader
        Dim RsvQry As String = ""
        Dim dataTbl As DataTable
        Dim rsIAdapter As OleDbDataAdapter
        Dim conWt As OleDbConnection
        Dim conADO As OleDbConnection
        Dim trADO As OleDbTransaction
        Dim cmdADO As OleDbCommand
        Dim cnt As Integer
        Dim cntIns As Integer
        Dim cmdI2 As OleDbCommand
        Dim refilled As Boolean = False
        Dim retries As Integer = 0
        Try
            ' conWt holds the pool table and its transaction, while conADO holds the reservation
            ' table. This lets the reservation insert commit on its own while the pool update is
            ' still pending.
            conWt = New OleDbConnection(common.ConStrWt)
            conADO = New OleDbConnection(common.ADOStrcnn)
            conADO.Open()
' Every retry jumps back here and opens a new transaction. Each path that jumps here first commits
' or rolls back the previous one.
while1:     cmd1 = New OleDbCommand
            If conWt.State <> ConnectionState.Open Then conWt.Open()
            SrcPreFix = P_Prf
            Srcpreflike = LTrim(RTrim(P_Prf)) & "%"
            plen = Len(Trim(P_Prf))
            plen = plen + 1
            lenstr = LTrim(RTrim(Tbl)) & "%"
            tlen = Len(Trim(Tbl))
            tlen = plen + tlen
            If SrcPreFix = "" Then
                ' The lowest free csno is picked, so numbers go out in ascending order. MIN over
                ' no matching rows yields a null, whose ToString is empty, and the check below
                ' treats that as an empty pool.
                QryI1 = "select min(p.csno)" + " " + " as start from " & tableName + " as p where p.invdate is null and p.usingstatus=0 "
            Else
                QryI1 = "select min(p.csno)" + " " + " as start from " & tableName + " as p where p.invdate is null and p.SeriesName = ? and p.usingstatus=0 "
            End If
            tr = conWt.BeginTransaction(IsolationLevel.ReadCommitted)
            cmd1 = New OleDbCommand(QryI1, conWt)
            If SrcPreFix <> "" Then cmd1.Parameters.AddWithValue("?", SrcPreFix)
            cmd1.Transaction = tr
            Try
                max = cmd1.ExecuteScalar() 'kept min value of csno
                If max.ToString.Trim = "" Then
                    tr.Commit()
                    ' refilled limits the refill to one attempt per call: if the pool is still
                    ' empty afterwards, the method returns Nothing instead of looping.
                    If refilled Then Return Nothing
                    refilled = True
                    JK_GenerateListOfInvAuto(tableName, Tbl, Dfd, csnoFld, SeriesFd, SrcPreFix)
                    GoTo while1
                Else

                    If SrcPreFix = "" Then
                        ' The usingstatus=0 condition makes the update a compare-and-set. If
                        ' another caller claimed this csno after the select, no row changes, cnt
                        ' is 0, and the loop starts over with the next lowest number.
                        QryU1 = "update " & tableName & " set usingstatus=2 , [windowid]=? where csno=" & Val(max.ToString) & " and usingstatus=0"
                    Else
                        QryU1 = "update " & tableName & " set usingstatus=2 , [windowid]=? where  csno=" & Val(max.ToString) & " and SeriesName = ? and usingstatus=0"
                    End If
                    If max.ToString = "" Then
                    Else
                        cmd1 = New OleDbCommand(QryU1, conWt) 'update
                        cmd1.Parameters.AddWithValue("?", jkWindowID & "")
                        If SrcPreFix <> "" Then cmd1.Parameters.AddWithValue("?", SrcPreFix)
                        cmd1.Transaction = tr
                        cnt = cmd1.ExecuteNonQuery
                        If cnt = 0 Then
                            tr.Rollback()
                            GoTo while1
                        End If
                    End If
' Date and time go in as #...# literals built from the clock. The ? markers are positional, so the
' parameters below must be added in this column order: Sno, No, Name, CL, loggedinuser, windowid.
reEntry:            RsvQry = "insert into xxx (Sno,[No],[Name],[CL],[Date],[Time],loggedinuser,loggedindatetime,[windowid],[exeprocid]) values(?,?,?,?,#" & Format(Date.Now, "MM/dd/yyyy") & "#,#" & Format(Date.Now, "hh:mm:ss tt") & "#,?,#" & Format(Now, "MM/dd/yyyy hh:mm:ss tt") & "#,?," & pmsApplicationId & ")"
                    cmdI2 = New OleDbCommand(RsvQry, conADO)
                    ' Sno joins user name, prefix and csno; for example, user U1, prefix A and
                    ' csno 105 give U1A105, while No holds A105 alone.
                    cmdI2.Parameters.AddWithValue("?", P_Uname & SrcPreFix.Trim & max.ToString)
                    cmdI2.Parameters.AddWithValue("?", SrcPreFix.Trim & max.ToString)
                    cmdI2.Parameters.AddWithValue("?", Tbl & "")
                    cmdI2.Parameters.AddWithValue("?", P_Cmp & "")
                    cmdI2.Parameters.AddWithValue("?", "" & LoginOperator)
                    cmdI2.Parameters.AddWithValue("?", jkWindowID & "")
                    Try
                        trADO = conADO.BeginTransaction(IsolationLevel.ReadCommitted)
                        cmdI2.Transaction = trADO
                        cntIns = cmdI2.ExecuteNonQuery
                        trADO.Commit()
                    Catch ex As Exception
                        My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\OPERATION\ERRORLOG\JK_MISSINGSTRSNOONLY.txt", "1" & ex.Message, True)
                        trADO.Rollback()
                        ' A duplicate key means this Sno is already reserved. That reservation row
                        ' is deleted, the pool claim is rolled back, and the loop retries after
                        ' one second.
                        If ex.Message.Contains("duplicate") Then
                            RsvQry = "delete from xxx where sno = ?"
                            cmdI2 = New OleDbCommand(RsvQry, conADO)
                            cmdI2.Parameters.AddWithValue("?", P_Uname & SrcPreFix.Trim & max.ToString)
                            cmdI2.ExecuteNonQuery()
                            tr.Rollback()
                            Thread.Sleep(1000)
                            GoTo while1
                        ElseIf ex.Message.Contains("currently locked") Then
                            Thread.Sleep(2000)
                            GoTo reEntry
                        Else
                            ' Other errors go to the handler below, which also rolls back the pool
                            ' claim.
                            Throw
                        End If
                    End Try
                    ' The pool change is committed only after a reservation row has been inserted;
                    ' a zero insert count releases the claim and starts over.
                    If cntIns = 0 Then
                        cmdI2.Dispose()
                        tr.Rollback()
                        GoTo while1
                    Else
                        tr.Commit()
                        cmdI2.Dispose()
                        Return SrcPreFix & max.ToString
                    End If
                End If
            Catch ex As Exception
                ' Any other failure while claiming rolls back and the loop starts over, up to ten times;
                ' then it is passed to the outer handler. The digit at the start of each log entry tells
                ' which handler wrote it.
                My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\OPERATION\ERRORLOG\JK_MISSINGSTRSNOONLY.txt", "2" & ex.Message, True)
                tr.Rollback()
                ' retries is never reset, so the ten attempts are shared across every pass of one
                ' call.
                retries += 1
                If retries > 10 Then Throw
                Thread.Sleep(1000)
            End Try
            GoTo while1
        Catch ex As Exception
            ' After logging, the function falls through and returns Nothing.
            My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\OPERATION\ERRORLOG\JK_MISSINGSTRSNOONLY.txt", "5" & ex.Message, True)
        Finally
            ' Runs on every exit, including the Return statements inside the loop.
            If conWt IsNot Nothing Then conWt.Close()
            If conADO IsNot Nothing Then conADO.Close()
        End Try
        ' Reached only after the outer handler has caught an error, because every other exit
        ' returns from inside the Try.
        da = Nothing
        cmd = Nothing
        cmd1 = Nothing
        dt1 = Nothing
        max = Nothing
        rsI = Nothing
        rsIAdapter = Nothing
        QryI1 = Nothing
        QryI = Nothing
        QryU1 = Nothing
        QryU = Nothing
        conLock = Nothing
        PreFix = Nothing
        plen = Nothing
        tlen = Nothing
        lenstr = Nothing
        RsvQry = Nothing
        dataTbl = Nothing
    End Function
    ''' <summary>
    ''' Marks a number claimed through JK_MissingStrSnoOnly as used in its pool (usingstatus 1 and
    ''' an invdate), so it is never handed out again.
    ''' </summary>
    Public Sub JK_AcceptSale(ByVal invno As String, ByVal tableName As String, Optional ByVal jkWindowID As String = "")
        ' invno must equal the pool's invno column, which CreatelistOfInvoiceSerieswise fills as
        ' series name plus csno. It therefore matches the value returned by JK_MissingStrSnoOnly
        ' when the prefix was the series name. If the window id differs, or the row is not at
        ' usingstatus 2, nothing changes and no error is raised.
        Using conWt As New OleDbConnection(common.ConStrWt)
            conWt.Open()
            Dim cmd As New OleDbCommand("update " & tableName & " set usingstatus=1, invdate=? where invno=? and usingstatus=2 and [windowid]=?", conWt)
            cmd.Parameters.AddWithValue("?", Now)
            cmd.Parameters.AddWithValue("?", invno & "")
            cmd.Parameters.AddWithValue("?", jkWindowID & "")
            cmd.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' Refills the pool for one series, or without a series filter when BillSeries is empty. On
    ''' Error Resume Next discards any failure, so the caller sees a failed refill only when its
    ''' next MIN query again finds nothing.
    ''' </summary>
    Private Sub JK_GenerateListOfInvAuto(ByVal tableName As String, ByVal tblName As String, ByVal dateFld As String, ByVal csnoFld As String, ByVal seriesFld As String, Optional ByVal BillSeries As String = "")
        On Error Resume Next
        Dim SeriWiseLastInvAndMaxInv(,) As String = LastInvNoAndCountMaxInvListForADaySerieswise(tableName, tblName, dateFld, csnoFld, seriesFld, BillSeries)
        Call CreatelistOfInvoiceSerieswise(tableName, SeriWiseLastInvAndMaxInv)
        Erase SeriWiseLastInvAndMaxInv
    End Sub

    ''' <summary>
    ''' Builds one row of three strings per series: the next csno (maximum plus one), the series
    ''' name, and the largest number of source records on a single date. The next csno comes from
    ''' the pool table when it has rows, otherwise from the source table tblName, otherwise it is 1.
    ''' The busiest-day count falls back to 200 when its query returns nothing.
    ''' </summary>
    Function LastInvNoAndCountMaxInvListForADaySerieswise(ByVal tableName As String, ByVal tblName As String, ByVal dateFld As String, ByVal csnoFld As String, ByVal seriesFld As String, Optional ByVal SeriesName As String = "") As String(,)
        Dim cmd1 As OleDbCommand
        Dim rdr As OleDbDataReader
        Dim Qry As String
        Dim LastInvNoAndCountMaxInv(,) As String
        Dim value As Object
        Dim Count As Integer = 0
        Dim called As Boolean = False
        Dim chkstr As String = String.Empty
        Dim conWt As New OleDbConnection(common.ConStrWt)
        Dim conADO As New OleDbConnection(common.ADOStrcnn)
        conADO.Open()
        If SeriesName = "" Then
            Qry = "SELECT max(" + csnoFld + ")+1 as lastinv" + " " + "FROM " & tableName
        Else
            Qry = "Select max(" + csnoFld + ")" + "+1" + " As lastinv," + seriesFld + " FROM " & tableName + " WHERE  (" + seriesFld + " = ?) GROUP BY " + seriesFld + " order by " + seriesFld + " "
        End If
        Try
            conWt.Open()
            cmd1 = New OleDbCommand(Qry, conWt)
            If SeriesName <> "" Then cmd1.Parameters.AddWithValue("?", SeriesName)
            ' An error here is swallowed and leaves called False, so the source table is tried
            ' next.
            rdr = cmd1.ExecuteReader
            cmd1.Dispose()
            If rdr.HasRows = True Then
                ' Without a series, MAX still returns one row (null when the table is empty), so
                ' only the series-filtered query can skip to the fallback.
                called = rdr.HasRows
                Count = 0
                While rdr.Read
                    value = LastInvNoAndCountMaxInv
                    If rdr.VisibleFieldCount > 1 Then
                        ' ReDim Preserve may only change the last dimension, so the array is
                        ' recreated one row larger and the old contents are copied back.
                        ' Array.Copy walks both arrays in row-major order with the same three
                        ' columns, so growing from 1x3 to 2x3 copies 3 elements into row 0.
                        ReDim LastInvNoAndCountMaxInv(Count, 2)
                        If IsArray(value) Then
                            Array.Copy(value, LastInvNoAndCountMaxInv, value.Length)
                        End If
                        LastInvNoAndCountMaxInv(Count, 0) = rdr(0).ToString
                        LastInvNoAndCountMaxInv(Count, 1) = rdr(1).ToString
                    Else
                        ReDim LastInvNoAndCountMaxInv(Count, 2)
                        If IsArray(value) Then
                            Array.Copy(value, LastInvNoAndCountMaxInv, value.Length)
                        End If
                        LastInvNoAndCountMaxInv(Count, 0) = rdr(0).ToString
                    End If
                    Count = Count + 1
                End While
            End If
            rdr.Close()
        Catch ex As Exception
        End Try
        If Not called Then
            If SeriesName = "" Then
                Qry = "SELECT max(" + csnoFld + ")+1 as lastinv" + " " + "FROM " & tblName
            Else
                Qry = "SELECT max(" + csnoFld + ")+1 as lastinv" + "," + seriesFld + " " + "FROM " & tblName + " WHERE  (" + seriesFld + " = ?) GROUP BY " + seriesFld + " order by " + seriesFld + " "
            End If
            Try
                cmd1 = New OleDbCommand(Qry, conADO)
                If SeriesName <> "" Then cmd1.Parameters.AddWithValue("?", SeriesName)
                rdr = cmd1.ExecuteReader
                cmd1.Dispose()
                If rdr.HasRows = True Then
                    Count = 0
                    While rdr.Read
                        value = LastInvNoAndCountMaxInv
                        If rdr.VisibleFieldCount > 1 Then
                            ReDim LastInvNoAndCountMaxInv(Count, 2)
                            If IsArray(value) Then
                                Array.Copy(value, LastInvNoAndCountMaxInv, value.Length)
                            End If
                            LastInvNoAndCountMaxInv(Count, 0) = rdr(0).ToString
                            LastInvNoAndCountMaxInv(Count, 1) = rdr(1).ToString
                            chkstr = "1." + rdr(0).ToString + vbCrLf
                            chkstr = chkstr + "2." + rdr(1).ToString + vbCrLf
                        Else
                            ReDim LastInvNoAndCountMaxInv(Count, 2)
                            If IsArray(value) Then
                                Array.Copy(value, LastInvNoAndCountMaxInv, value.Length)
                            End If
                            LastInvNoAndCountMaxInv(Count, 0) = rdr(0).ToString
                            chkstr = chkstr + "3." + rdr(0).ToString + vbCrLf

                        End If
                        Count = Count + 1
                    End While
                Else
                    ' Neither table had rows for the series, so numbering starts at 1.
                    ReDim LastInvNoAndCountMaxInv(0, 2)
                    LastInvNoAndCountMaxInv(0, 0) = "1"
                    LastInvNoAndCountMaxInv(0, 1) = SeriesName
                End If
                rdr.Close()
            Catch ex As Exception
                Call MessageBox.Show(ex.Message)
            End Try
        End If
        If SeriesName = "" Then
            ' Counts records per date in the source table and keeps the busiest date's count. With
            ' a series, the inner query counts per series and date, and the outer query takes each
            ' series' maximum.
            Qry = "SELECT TOP 1 COUNT(*) AS maxinv, " + dateFld + " FROM " + tblName + " GROUP BY " + dateFld + " ORDER BY COUNT(*) DESC"
        Else
            Qry = "SELECT MAX(maxinv) as maxinv," + seriesFld + " from (SELECT COUNT(*) AS maxinv, max(" + csnoFld + ") as csno, " + seriesFld + ", " + dateFld + " FROM " + tblName + " WHERE  (" + seriesFld + " = ?) GROUP BY " + seriesFld + ", " + dateFld + " ORDER BY COUNT(*) DESC) GROUP BY " + seriesFld + " order by " + seriesFld
        End If
        Try
            cmd1 = New OleDbCommand(Qry, conADO)
            If SeriesName <> "" Then cmd1.Parameters.AddWithValue("?", SeriesName)
            rdr = cmd1.ExecuteReader
            cmd1.Dispose()
            If rdr.HasRows = True Then
                Count = 0
                While rdr.Read
                    If rdr.VisibleFieldCount > 1 Then
                        ' Rows match the earlier result by position through Count; both queries
                        ' sort by series, so row i refers to the same series. Both date queries
                        ' return two columns, so column 2 is filled.
                        LastInvNoAndCountMaxInv(Count, 2) = rdr(0).ToString
                        chkstr = chkstr + "6." + rdr(0).ToString + vbCrLf
                    Else
                        LastInvNoAndCountMaxInv(Count, 1) = rdr(0).ToString
                        chkstr = chkstr + "5." + rdr(0).ToString + vbCrLf
                    End If
                    chkstr = chkstr + "4." + rdr(0).ToString + vbCrLf
                    Count = Count + 1
                End While
            Else
                ' No dated records: the block size falls back to 200.
                LastInvNoAndCountMaxInv(0, 2) = "200"
            End If
            rdr.Close()
        Catch ex As Exception
        End Try
        conADO.Close()
        conWt.Close()
        cmd1 = Nothing
        rdr = Nothing
        Qry = Nothing
        value = Nothing
        Count = 0
        called = Nothing
        chkstr = Nothing
        Return LastInvNoAndCountMaxInv
    End Function

    ''' <summary>
    ''' For each series row, counts free pool rows and appends a new block after the last csno when
    ''' too few remain. On Error Resume Next skips any failing statement, including a rejected
    ''' insert, and carries on with the next one.
    ''' </summary>
    Function CreatelistOfInvoiceSerieswise(ByVal tableName As String, ByVal SeriesWiseLastInvAndMaxinv(,) As String)
        On Error Resume Next
        Dim cmd As OleDbCommand
        Dim cmd1 As OleDbCommand
        Dim value As Object
        Dim Series As String = ""
        Dim SeriesCount As Double = 0
        Dim SeriesLastInv As Double = 0
        Dim Qry As String = ""
        Dim JK_Invno As String = ""
        Dim JK_Csno As Double = 0
        Dim jsNeedInvGeneration As Boolean = False

        Dim OleConWt As New OleDbConnection(common.ConStrWt)
        OleConWt.Open()
        For i As Integer = 0 To SeriesWiseLastInvAndMaxinv.GetUpperBound(0)
            jsNeedInvGeneration = False
            SeriesLastInv = SeriesWiseLastInvAndMaxinv(i, 0)
            SeriesCount = SeriesWiseLastInvAndMaxinv(i, 2)
            ' The block size is four times the busiest day. For example, a busiest day of 200
            ' gives SeriesCount 800, and a refill triggers when 200 or fewer free rows remain (800
            ' * 25 / 100).
            SeriesCount = SeriesCount + SeriesCount * 3
            Series = SeriesWiseLastInvAndMaxinv(i, 1)
            If Series.Trim = "" Then
                cmd1 = New OleDbCommand("select count(*) from " & tableName & " where invdate is null and usingstatus=0", OleConWt)
            Else
                cmd1 = New OleDbCommand("select count(*) from " & tableName & " where SeriesName = ? and invdate is null and usingstatus=0", OleConWt)
                cmd1.Parameters.AddWithValue("?", Series)
            End If
            value = cmd1.ExecuteScalar()
            If Not IsNothing(value) Then
                If Val(value) <= Val((SeriesCount * 25 / 100)) Then
                    jsNeedInvGeneration = True
                End If
            Else
                ' A missing count is treated as an empty pool.
                jsNeedInvGeneration = True
            End If
            cmd1.Dispose()
            If jsNeedInvGeneration = True Then
                ' A start of 0 is moved to 1.
                If SeriesLastInv = 0 Then
                    SeriesLastInv = 1
                End If
                ' The range is inclusive, so SeriesCount + 1 rows are written. Starting at 1051
                ' with SeriesCount 800 inserts csno 1051 through 1851, with each invno built as
                ' the series name followed by the number.
                For j As Double = SeriesLastInv To SeriesLastInv + SeriesCount
                    JK_Invno = Series & j
                    JK_Csno = j
                    Qry = "insert into " & tableName & " (invno,SeriesName,csno) values(?,?," & JK_Csno & ")"
                    cmd = New OleDbCommand(Qry, OleConWt)
                    cmd.Parameters.AddWithValue("?", JK_Invno)
                    cmd.Parameters.AddWithValue("?", Series & "")
                    cmd.ExecuteNonQuery()

                    ' After the block's final number, the dictionary entry for the series is
                    ' replaced with that csno.
                    If j = (SeriesLastInv + SeriesCount) Then
                        '''' code to updating SALINVMAXNO
                        If (pmsSaleInvMaxNo.ContainsKey((Series))) Then
                            pmsSaleInvMaxNo.Remove((Series))
                        End If
                        pmsSaleInvMaxNo.Add((Series), JK_Csno)

                    End If
                Next
            End If
        Next
        OleConWt.Close()
        cmd = Nothing
        cmd1 = Nothing
        value = Nothing
        Series = Nothing
        SeriesCount = Nothing
        SeriesLastInv = Nothing
        Qry = Nothing
        JK_Invno = Nothing
        JK_Csno = Nothing
        jsNeedInvGeneration = Nothing


    End Function

End Class
