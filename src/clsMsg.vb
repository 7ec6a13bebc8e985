Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Public Class clsMsg
    Property constr As String
    ''' <summary>
    ''' Takes its connection string from constr, which must be set before dmGetOperatorList runs.
    ''' </summary>
    Dim con As New OleDb.OleDbConnection
    Public notify As New NotifyIcon
    Public tmr As New System.Windows.Forms.Timer
    Public bgw As New System.ComponentModel.BackgroundWorker

#Region "Dataset folwchart"

    ''' <summary>
    ''' getting list of operators having a party
    ''' </summary>
    Public Function dmGetOperatorList() As DataSet
        Dim _dt As New DataSet
        Dim adpt As New OleDb.OleDbDataAdapter
        Dim strSQL As String = String.Empty

        ' Only operators with a non-zero pcode are listed. The left join leaves pname null when no
        ' party matches.
        strSQL = "select P.pname,O.Sno from ((operator as O left outer join OperatorGroup as OG on O.group=OG.sno)  left outer join party as P on O.Pcode=P.Pcode) where val(O.pcode) <> 0"
            con.ConnectionString = constr
            adpt = New OleDb.OleDbDataAdapter(strSQL, con)
            Try
                adpt.Fill(_dt)
                ' Callers get Nothing both for no operators and for a failed query.
                If _dt.Tables(0).Rows.Count > 0 Then
                Return _dt
            Else
                Return Nothing
            End If
            Catch exp As Exception
                Return Nothing
            End Try
    End Function

    ''' <summary>
    ''' to make dataset inting on switching message 
    ''' </summary>
    ''' <param name="toOperator"></param>
    Public Function dmCreateMsg(toOperator As List(Of String))
        Dim _dsHistory As New DataSet
        Dim _dtTOStore As New DataTable
        Dim i As String()
        Dim dtO As New DataSet
        For Each pname As String In toOperator
            dtO = New DataSet
            _dtTOStore = New DataTable
            i = Split(pname, "|||")
            ' dmCreateMsgDatatable also adds the message to frmMsg.DsHistory as a side effect.
            _dtTOStore = dmCreateMsgDatatable(i(0), "1", i(1), i(2))
            dtO.Tables.Add(_dtTOStore.Copy)
            _dsHistory.Tables.Add(_dtTOStore.Copy)
            ' The upload file drops the operator column, because the table name already carries
            ' the recipient.
            dtO.Tables(0).Columns.Remove("operator")
            dtO.WriteXml(Application.StartupPath & "\App\upload\MSG" & Format(Now, "ddMMyyhhmmsstt_" & i(2)) & ".XML")
        Next

        ' The history file is created here only on first use. An empty toOperator list leaves
        ' _dsHistory with no tables, so nothing is written.
        If _dsHistory.Tables.Count > 0 AndAlso File.Exists(Application.StartupPath & "\MsgHistory\MSGHISTORY.XML") = False Then
            For Each _tbl As DataTable In _dsHistory.Tables
                _tbl.Columns.Remove("sno")
            Next
            _dsHistory.WriteXml(Application.StartupPath & "\MsgHistory\MSGHISTORY.XML")
        End If
    End Function

    ''' <summary>
    ''' to create datatable having message and operator info
    ''' </summary>
    ''' <param name="toWhome"></param>
    ''' <param name="What"></param>
    ''' <param name="Msg"></param>
    Function dmCreateMsgDatatable(ByVal toWhome As String, ByVal What As String, ByVal Msg As String, ByVal Sno As String) As DataTable
        Dim _dtMain As New DataTable(toWhome)
        _dtMain.Columns.Add("datetime")
        _dtMain.Columns.Add("type")
        _dtMain.Columns.Add("operator")
        _dtMain.Columns.Add("message")
        _dtMain.Columns.Add("sno")
        _dtMain.Columns.Add("SenderSno")

        Dim _darow As DataRow = _dtMain.NewRow
        _darow(0) = Format(Now(), "dd-MM-yyyy hh:mm:ss tt")
        _darow(1) = What
        _darow(2) = toWhome
        _darow(3) = Msg
        _darow(4) = Sno
        _darow(5) = frmMsg.sendercode
        _dtMain.Rows.Add(_darow)

        ' A copy is passed because dmSaveHistoryDataset removes sno from its argument, and the
        ' returned table must keep sno.
        dmSaveHistoryDataset(_dtMain.Copy)
        Return _dtMain
    End Function

    ''' <summary>
    ''' getting dataset from message history xml file 
    ''' </summary>
    Public Function dmReturnHitoryDataset() As DataSet
        ' Without a history file, this returns one empty "OUT" table. Otherwise there is one table
        ' per operator name, as read from the XML.
        Dim tempDs As New DataSet
        Dim _dtHistory As New DataTable("OUT")
        _dtHistory.Columns.Add("datetime")
        _dtHistory.Columns.Add("type")
        _dtHistory.Columns.Add("operator")
        _dtHistory.Columns.Add("message")
        If File.Exists(Application.StartupPath & "\MsgHistory\MSGHISTORY.XML") Then
            tempDs.ReadXml(Application.StartupPath & "\MsgHistory\MSGHISTORY.XML")
        Else
            tempDs.Tables.Add(_dtHistory)
        End If
        Return tempDs
    End Function

    ''' <summary>
    ''' add table to dataset and if present merging with existing one
    ''' </summary>
    ''' <param name="_dt"></param>
    Public Function dmSaveHistoryDataset(_dt As DataTable)

        Dim _oldTable As New DataTable
        Dim newTable As New DataTable

        ' This changes the caller's table, which is why callers pass a copy.
        _dt.Columns.Remove("sno")
        newTable = _dt.Copy
        ''' check weter table exist 
        If frmMsg.DsHistory.Tables.Contains(newTable.TableName) = True Then
            _oldTable = frmMsg.DsHistory.Tables(newTable.TableName)
            ' Without a primary key, Merge appends the old rows after the new one, so the newest
            ' message comes first.
            newTable.Merge(_oldTable.Copy)
            frmMsg.DsHistory.Tables.Remove(newTable.TableName)
            frmMsg.DsHistory.Tables.Add(newTable)
        Else
            frmMsg.DsHistory.Tables.Add(newTable)
        End If

    End Function

    ''' <summary>
    ''' writing dataset to XML to save
    ''' </summary>
    ''' <param name="ds"></param>
    Public Sub dmWriteHistoryToXml(ds As DataSet)

        ds.WriteXml(Application.StartupPath & "\MsgHistory\MSGHISTORY.XML")


    End Sub


    ''' <summary>
    ''' for History Form getting history form dtaset having ID of Message Name
    ''' </summary>
    ''' <param name="_Opr"></param>
    ''' <param name="IN_OUT"></param>
    Public Function dmgetHistoryOperatorWise(_Opr As String, Optional IN_OUT As Int32 = 2) As DataTable
        Try
            ''' getting ID of selected operator from Dataset
            Dim dr() As DataRow
            Dim dtTemp As New DataTable
            Dim dtTemp1 As New DataTable
            ''' dataset stores table with name of ID(operator Name).
            ''' that's why checking if table containg by ID name if else retu. null
            If frmMsg.DsHistory.Tables.Contains(_Opr) = True Then
                dtTemp = frmMsg.DsHistory.Tables(_Opr)
            Else
                Return Nothing
            End If

            dtTemp1 = dtTemp.Clone()
            If dtTemp.Rows.Count = 0 Then Return Nothing
            If IN_OUT = 0 Then
                dr = dtTemp.Select("type='0'")
            ElseIf IN_OUT = 1 Then
                dr = dtTemp.Select("type='1'")
            Else
                dr = dtTemp.Select()
            End If
            ''''''getting rows by Datarow array so filling the value in table. 
            If dr IsNot Nothing Then
                For Each _row As DataRow In dr
                    dtTemp1.ImportRow(_row)
                Next
            End If
            dtTemp1.Columns.Add("type1")
            For Each rtype As DataRow In dtTemp1.Rows
                ' Any type other than "0" is labelled Outgoing.
                If rtype("type") = "0" Then
                    rtype("type1") = "Incoming"
                Else
                    rtype("type1") = "Outgoing"
                End If
            Next
            ' The result columns are datetime, operator, message and type1, and deleteMsg reads
            ' cells 0 and 3 by these positions.
            dtTemp1.Columns.RemoveAt(1)
            dtTemp1.Columns.Remove("SenderSno")

            Return dtTemp1
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Deletes every history row with the same datetime text and direction, so messages sent in the
    ''' same second go together. Rows are only marked deleted until the history is written.
    ''' </summary>
    Public Sub deleteMsg(dg As DataGridView, Optional delAll As String = "")
        Dim _qry As String = String.Empty
        Dim dsTemp As New DataSet
        Dim _dt, _type, date1, type1 As String
        Dim _oprName As String = frmMsgHistory.lblOpr.Text
        Dim _DT1 As New DataTable
        Dim dr() As DataRow

        For Each row As DataGridViewRow In dg.Rows
            If (row.Cells(0).Selected = True) Then
                _dt = row.Cells(0).Value
                _type = IIf(row.Cells(3).Value = "Outgoing", "1", "0")
                dr = frmMsg.DsHistory.Tables(_oprName).Select("datetime='" & _dt & "' and type='" & _type & "'")
                For Each rw As DataRow In dr
                    rw.Delete()
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' reset message box with msg(if any) and operator.
    ''' </summary>
    ''' <param name="oprName"></param>
    ''' <param name="msg"></param>
    Public Function dmResetMessageToMsgBox(ByVal oprName As String, ByVal msg As String)
        frmMsg.pnlMsg.Show()
        frmMsg.txtMsg.Text = msg
        frmMsg.txtSendTo.Text = oprName

        For Each dGRow As DataGridViewRow In frmMsg.DG.Rows
            If dGRow.Cells(0).Value = oprName Then
                dGRow.Selected = True
            Else
            End If
        Next
        frmMsg.txtMsg.Focus()
    End Function

    Private Function dmNotifyIncomingMessage() As System.String

    End Function


#End Region
End Class
