Option Strict Off
Option Explicit On
Module SK_ModGlobal
    ''' <summary>
    ''' Tax on a line by its tax plan, with TaxCal_NET's arguments and computation:
    ''' rate, mrp, qty, free, discount %, plan name, additional, account, discount amount,
    ''' rupee discount, actual rate, kot amount.
    ''' </summary>
    Public Function TaxCal(ByVal Rate1 As Double, ByVal Mrp1 As Double, ByVal Qty1 As Double, ByVal Free1 As Double, ByVal Dis1 As Single, ByVal Taxplan1 As String, ByVal Addl As Double, ByVal acname As Integer, ByVal ddd As Double, ByVal RsDis As Double, ByVal Actualrate As Double, ByVal KotAmt As Double) As Double
        Return Val(New clsInvoiceIE().TaxCal_NET(Rate1, Mrp1, Qty1, Free1, Dis1, Taxplan1, Addl, acname, ddd, RsDis, Actualrate, KotAmt))
    End Function

    ''' <summary>
    ''' Checks P_Tbox against P_Tbl: a name (P_Strfield) or a code (P_Intfield) that matches puts the
    ''' name into P_Tbox and the code into P_Nbox. Text that matches nothing opens the selection window
    ''' over the table; nothing chosen clears P_Nbox and returns False. A blank box is accepted.
    ''' P_Cond is an extra condition on the table, "" for none.
    ''' </summary>
    Public Function SK_Strvalidate(ByRef P_Tbox As TextBox, ByRef P_Nbox As TextBox, ByRef P_Intfield As Object, ByRef P_Strfield As Object, ByRef P_Tbl As Object, ByRef ConS As ADODB.Connection, ByRef P_Cond As Object) As Boolean
        Dim tx As String = Trim(P_Tbox.Text)
        If tx = "" Then
            P_Nbox.Text = ""
            Return True
        End If
        Dim cond As String = Trim(P_Cond & "")
        Dim sql As String = "Select " & P_Strfield & ", " & P_Intfield & " From " & P_Tbl & " Where " & IIf(cond = "", "", "(" & cond & ") And ")
        If SkLookup(P_Tbox, P_Nbox, sql & P_Strfield & " = ?", tx, ConS) Then Return True
        If IsNumeric(tx) AndAlso SkLookup(P_Tbox, P_Nbox, sql & P_Intfield & " = ?", Val(tx), ConS) Then Return True
        Dim pick As Object = "Select " & P_Intfield & ", " & P_Strfield & " From " & P_Tbl & IIf(cond = "", "", " Where " & cond) & " Order By " & P_Strfield
        Sk_MultiColSelectionWindow(P_Tbox, pick, ConS, P_Tbox, "," & UCase(P_Strfield), "1,4000", "1,1", 1, 0, Nothing, UCase(Replace(Replace(P_Tbl, "[", ""), "]", "")) & " SELECTION WINDOW", 0)
        If Trim(P_Tbox.Text) <> tx AndAlso IsNumeric(P_Tbox.Text) AndAlso SkLookup(P_Tbox, P_Nbox, sql & P_Intfield & " = ?", Val(P_Tbox.Text), ConS) Then Return True
        P_Tbox.Text = tx
        P_Nbox.Text = ""
        Return False
    End Function

    Private Function SkLookup(ByVal P_Tbox As TextBox, ByVal P_Nbox As TextBox, ByVal sql As String, ByVal v As Object, ByVal ConS As ADODB.Connection) As Boolean
        Try
            Dim cmd As New ADODB.Command
            Dim rs As New ADODB.Recordset
            cmd.ActiveConnection = ConS
            cmd.CommandType = ADODB.CommandTypeEnum.adCmdText
            cmd.CommandText = sql
            If TypeOf v Is String Then
                cmd.Parameters.Append(cmd.CreateParameter("P1", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(Len(v), 1), v))
            Else
                cmd.Parameters.Append(cmd.CreateParameter("P1", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 8, v))
            End If
            rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenStatic)
            SkLookup = Not rs.EOF
            If SkLookup Then
                P_Tbox.Text = rs.Fields(0).Value & ""
                P_Nbox.Text = rs.Fields(1).Value & ""
            End If
            rs.Close()
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' KeyPress filter for date boxes: digits, "/", Backspace and Enter pass, any other key is
    ''' dropped. Returns the key code left, 0 when dropped.
    ''' </summary>
    Public Function KeyValidate(ByVal K As KeyPressEventArgs) As Integer
        If InStr("0123456789/" & Chr(8) & Chr(13), K.KeyChar) = 0 Then K.KeyChar = Chr(0)
        Return Asc(K.KeyChar)
    End Function

    ''' <summary>
    ''' Next number for P_Field in P_Tbl: the largest value + 1 (1 for an empty table), 0 when the
    ''' table can't be read. P_Cond limits the rows looked at ("" for all); P_Text is not used.
    ''' </summary>
    Public Function SK_NewMultiIntSNo(ByVal P_Field As String, ByVal P_Tbl As String, ByVal P_Con As ADODB.Connection, Optional ByVal P_Cond As String = "", Optional ByVal P_Text As String = "") As Long
        Try
            Dim rs As New ADODB.Recordset
            rs.Open("Select Max([" & P_Field & "]) From [" & P_Tbl & "]" & IIf(Trim(P_Cond) = "", "", " Where " & P_Cond), P_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            SK_NewMultiIntSNo = Val(rs.Fields(0).Value & "") + 1
            rs.Close()
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Module
