''' <summary>
''' Imports one document type picked in cmbFlList by passing a key column, header table and detail
''' table name to a clsSync instance. The click handler maps each list text to that set of three,
''' and every call goes through the form's single clsSync object.
''' </summary>
Public Class frmImport
    ''' <summary>
    ''' Created once with the form and reused on each click.
    ''' </summary>
    Dim obj As New clsSync
    Private Sub frmImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim strPrimary As String
        Dim strTname As String
        Dim strTDname As String
        ' BILLNO stays empty in every branch and is passed unchanged as the last argument.
        Dim BILLNO As String = ""
        ' Each branch passes the key column, header table and detail table. "Bill" shows a message
        ' instead; no selection matches no branch, so the click does nothing.
        If cmbFlList.SelectedItem = "Challan" Then
            strPrimary = "cno"
            strTname = "chalan"
            strTDname = "chalandetail"
            obj.dmPrepareDataFromCsvToExecuteOnWND(strPrimary, strTname, strTDname, BILLNO)
        ElseIf cmbFlList.SelectedItem = "Gatepass" Then
            strPrimary = "sno"
            strTname = "gatepass"
            strTDname = "gatepassdetail"
            obj.dmPrepareDataFromCsvToExecuteOnWND(strPrimary, strTname, strTDname, BILLNO)
        ElseIf cmbFlList.SelectedItem = "Delivery" Then
            strPrimary = "deliveryno"
            strTname = "delivery"
            strTDname = "deliverydetail"
            obj.dmPrepareDataFromCsvToExecuteOnWND(strPrimary, strTname, strTDname, BILLNO)
        ElseIf cmbFlList.SelectedItem = "Manifest" Then
            ' Manifest shares the "sno" key with Gatepass and Pod but uses the load and loaddetail
            ' tables, whose names differ from the list text.
            strPrimary = "sno"
            strTname = "load"
            strTDname = "loaddetail"
            obj.dmPrepareDataFromCsvToExecuteOnWND(strPrimary, strTname, strTDname, BILLNO)
        ElseIf cmbFlList.SelectedItem = "Pod" Then
            strPrimary = "sno"
            strTname = "pod"
            strTDname = "poddetail"
            obj.dmPrepareDataFromCsvToExecuteOnWND(strPrimary, strTname, strTDname, BILLNO)
        ElseIf cmbFlList.SelectedItem = "Bill" Then
            MessageBox.Show("Bill import is not available from this screen.", "Import", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
