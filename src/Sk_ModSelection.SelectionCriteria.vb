' Refills a hierarchical flex grid from the SQL query held in its Tag, and builds a SQL LIKE
' filter from text typed into a criteria dialog. The grid routine saves header captions, widths
' and alignments, clears the grid, binds the query's recordset through the shared connection
' G_Con, then restores that layout. The filter routine splits colon-separated values into OR'd
' exact and prefix matches on one field. Both use On Error Resume Next, so a failing step is
' skipped rather than raised.
Partial Module Sk_ModSelection

    Public Function Sk_SelWndMasterCreation(ByRef P_Tgt As AxMSHierarchicalFlexGridLib.AxMSHFlexGrid)

        On Error Resume Next

        Dim objSelWndShow As Object
        objSelWndShow = New Object
        Dim W_tag As String
        Dim W_ColPos As Integer
        Dim I, J As Integer 'W_Lut_Name
        Dim w_ColWidth() As Integer, w_ColTxt() As String, w_ColAlignFixed() As Integer, w_ColAlign() As Integer
        Dim Rs As ADODB.Recordset

        ' The Tag holds the SQL text; a blank Tag leaves the grid unchanged.
        W_tag = P_Tgt.Tag

        If LTrim(RTrim(W_tag)) <> "" Then
            objSelWndShow.ShowDialog()
            J = P_Tgt.Cols - 1

            ReDim w_ColTxt(J), w_ColWidth(J), w_ColAlign(J), w_ColAlignFixed(J)

            ' Row 0 captions and column formatting are saved because Clear and recordset binding
            ' reset them.
            For I = 0 To P_Tgt.Cols - 1
                w_ColTxt(I) = P_Tgt.TextMatrix(0, I)
                w_ColWidth(I) = P_Tgt.ColWidth(I)
                w_ColAlign(I) = P_Tgt.ColAlignment(I)
                w_ColAlignFixed(I) = P_Tgt.ColAlignmentFixed(I)
            Next I

            P_Tgt.Clear()
            P_Tgt.Rows = 2
            P_Tgt.FixedRows = 1
            P_Tgt.FixedCols = 0
            Rs = New ADODB.Recordset
            Rs.Open(W_tag, G_Con, ADODB.CursorTypeEnum.adOpenDynamic)

            ' An empty result is not bound, so the grid keeps one blank data row under the header.
            If Rs.EOF = False Then
                P_Tgt.Recordset = Rs
            End If
            Rs.Close()

            For I = 0 To P_Tgt.Cols - 1
                P_Tgt.TextMatrix(0, I) = w_ColTxt(I)
                P_Tgt.ColWidth(I) = w_ColWidth(I)
                P_Tgt.ColAlignment(I) = w_ColAlign(I)
                P_Tgt.ColAlignmentFixed(I) = w_ColAlignFixed(I)
            Next I

            P_Tgt.Col = W_ColPos
            P_Tgt.Row = 1
            ' &HFF00 as an OLE color is green; the first data cell gets it as a highlight.
            P_Tgt.CellBackColor = System.Drawing.ColorTranslator.FromOle(&HFF00)

            P_Tgt.Focus()

        End If

    End Function

    Public Function Sk_GetSelectionCreteria(ByRef P_Fd, ByRef P_CellText)
        On Error Resume Next
        Dim W_SqlStr As String
        Dim W_WhereStr As String
        Dim W_Value As String
        Dim W_Cond As String
        Dim W_SplitFd
        Dim J As Integer

        Sk_Frmcreteria.Text1.Text = P_CellText
        Sk_Frmcreteria.ShowDialog()

        W_Cond = LTrim(RTrim(Sk_Frmcreteria.Text1.Text))
        Sk_Frmcreteria.Close()

        If LTrim(RTrim(W_Cond)) <> "" Then
            ' For field F and input "ab:c" the result is "F Like 'ab' Or F Like 'ab%' or F Like
            ' 'c' Or F Like 'c%'".
            W_SplitFd = Split(W_Cond, ":")

            For J = LBound(W_SplitFd) To UBound(W_SplitFd)

                W_Value = W_SplitFd(J)
                ' Doubling single quotes keeps a value such as O'Neil inside its SQL string
                ' literal.
                W_Value = Replace(W_Value, "'", "''")
                W_SqlStr = P_Fd & " Like '" & W_Value & "' Or " & P_Fd & " Like '" & W_Value & "%'"

                If W_WhereStr = "" Then
                    W_WhereStr = W_SqlStr
                Else
                    W_WhereStr = W_WhereStr & " or " & W_SqlStr
                End If

            Next J
            Sk_GetSelectionCreteria = W_WhereStr
        Else
            ' Blank input returns an empty string, meaning no filter.
            Sk_GetSelectionCreteria = ""
        End If
    End Function

End Module
