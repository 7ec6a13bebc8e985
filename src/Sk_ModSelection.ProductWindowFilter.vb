' Filters the product list in the open product picker on whichever grid column the user is on,
' then refreshes that grid. The user's text and the column's field are built into a LIKE query
' over product joined to party. The first result row then fills the pack, rate and tax fields, and
' its stock is passed to Sk_ProdStockCurQtyForSelWnd. Grid column positions come from the SELECT
' order, so the query and the index reads must change together.
Option Explicit On

Imports System.IO.Path
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Math
Partial Module Sk_ModSelection

    ''' <summary>
    ''' Filters products on the column the user is on in the open product picker, fills its grid,
    ''' then copies row 1's packs, rates and taxes into the entry fields and shows its stock. On
    ''' Error Resume Next lets a failing step pass silently.
    ''' </summary>
    Public Function Sk_ResetSelectionWindow(ByRef P_Txt)
        On Error Resume Next
        Dim K As String, L As String, N As Integer, SQ As String, i As Integer, P_Col As Integer
        Dim SnapRset As ADODB.Recordset = New ADODB.Recordset
        ' The form is late-bound as Object, so its grid and text box members are resolved only at
        ' run time.
        Dim SelWnd As Object = Application.OpenForms("SK_FrmProdSelection")
        With SelWnd
            ' The current column is saved here and restored after the grid is rebound.
            P_Col = .MSHFlexGrid1.Col
            ' The column index picks the field to filter on. Any column outside 0 to 8 leaves SQ
            ' empty.
            If .MSHFlexGrid1.col = 0 Then
                SQ = "Product.Pno1"
            End If
            If .MSHFlexGrid1.Col = 1 Then
                SQ = "Product.Pname"
            End If
            If .MSHFlexGrid1.Col = 2 Then
                SQ = "Product.Pno"
            End If
            If .MSHFlexGrid1.Col = 3 Then
                ' Matches the PACKING expression in the SELECT. For example, pack1 10 and pack2 20
                ' give "10 X 20", so typing "10 X" finds it.
                SQ = "Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2)))"
            End If
            If .MSHFlexGrid1.Col = 4 Then
                SQ = "Party.Pname"
            End If
            If .MSHFlexGrid1.Col = 5 Then
                SQ = "Product.groupname"
            End If
            If .MSHFlexGrid1.col = 6 Then
                SQ = "Product.Purchasetax"
            End If
            If .MSHFlexGrid1.col = 7 Then
                SQ = "Product.Saletax"
            End If
            If .MSHFlexGrid1.col = 8 Then
                SQ = "[Comp].Compname"
                SnapRset = New ADODB.Recordset
            End If

            N = 5
            ' Trimming and appending % makes a prefix match: "  asp " becomes "asp%". Empty text
            ' gives "%", which matches every non-null value.
            L = LTrim(RTrim(P_Txt)) & "%"

            ' Single quotes in the typed text are doubled, but SQ is inserted as it stands. Column
            ' order sets the grid indexes read below: 8 Pack1, 9 Pack2, 10 purchase rate, 11 sale
            ' rate, 12 MRP.
            K = "SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING,party.pname,product.groupname,Product.Purchasetax,Product.Saletax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp FROM product LEFT JOIN party ON product.company = party.pcode Where " & SQ & " Like '" & Replace(L, "'", "''") & "' Order By product.pname"
            SnapRset.Open(K, G_Con, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockUnspecified)

            ' ADO can report -1 here when the count is unavailable for this cursor. The grid is
            ' rebound only in that case and only when a row came back, otherwise it keeps its
            ' previous rows.
            N = SnapRset.RecordCount
            If N < 0 Then
                If SnapRset.EOF = False Then
                    .MSHFlexGrid1.Recordset = SnapRset
                End If
            End If

            SnapRset.Close()

            'read data in grid
            .MSHFlexGrid1.TextMatrix(0, 0) = "NO"
            ' Row 0 holds headings. Only columns 0 to 7 get titles and widths, so the data columns
            ' 8 to 12 are left as bound.
            .MSHFlexGrid1.ColWidth(0) = 1000
            .MSHFlexGrid1.ColAlignment(0) = 1
            .MSHFlexGrid1.ColAlignmentFixed(0) = 1

            .MSHFlexGrid1.TextMatrix(0, 1) = "PRODUCT NAME"
            .MSHFlexGrid1.ColWidth(1) = 3000
            .MSHFlexGrid1.ColAlignment(1) = 1
            .MSHFlexGrid1.ColAlignmentFixed(1) = 1

            .MSHFlexGrid1.TextMatrix(0, 2) = "PNO"
            .MSHFlexGrid1.ColWidth(2) = 1000
            .MSHFlexGrid1.ColAlignment(2) = 1
            .MSHFlexGrid1.ColAlignmentFixed(2) = 1

            .MSHFlexGrid1.TextMatrix(0, 3) = "PACKING"
            .MSHFlexGrid1.ColWidth(3) = 1000
            .MSHFlexGrid1.ColAlignment(3) = 7
            .MSHFlexGrid1.ColAlignmentFixed(3) = 1

            .MSHFlexGrid1.TextMatrix(0, 4) = "COMPANY"
            .MSHFlexGrid1.ColWidth(4) = 3000
            .MSHFlexGrid1.ColAlignment(4) = 1
            .MSHFlexGrid1.ColAlignmentFixed(4) = 1

            .MSHFlexGrid1.TextMatrix(0, 5) = "GROUP"
            .MSHFlexGrid1.ColWidth(5) = 1500
            .MSHFlexGrid1.ColAlignment(5) = 1
            .MSHFlexGrid1.ColAlignmentFixed(5) = 1

            .MSHFlexGrid1.TextMatrix(0, 6) = "P.TAX"
            .MSHFlexGrid1.ColWidth(6) = 1500
            .MSHFlexGrid1.ColAlignment(6) = 1
            .MSHFlexGrid1.ColAlignmentFixed(6) = 1

            .MSHFlexGrid1.TextMatrix(0, 7) = "S.TAX"
            .MSHFlexGrid1.ColWidth(7) = 1500
            .MSHFlexGrid1.ColAlignment(7) = 1
            .MSHFlexGrid1.ColAlignmentfixed(7) = 1
            'set brc column text data
            .MSHFlexGrid1.col = P_Col
            ' Row 1 is the first data row under the headings. Val turns blank or non-numeric cells
            ' into 0.
            .MSHFlexGrid1.Row = 1
            i = .MSHFlexGrid1.Row
            .Pack1.Text = Val(.MSHFlexGrid1.TextMatrix(i, 8))
            .Pack2.Text = Val(.MSHFlexGrid1.TextMatrix(i, 9))
            .PRATE.Text = Val(.MSHFlexGrid1.TextMatrix(i, 10))
            .SRATE.Text = Val(.MSHFlexGrid1.TextMatrix(i, 11))
            .MRP.Text = Val(.MSHFlexGrid1.TextMatrix(i, 12))
            ' These are cleared so values from an earlier pick do not carry over.
            .SCHEME.text = ""
            .EXCISE.text = ""
            .DISCOUNT.text = ""
            .PWEXCISE.text = ""
            ' Tax cells are copied as text, not passed through Val.
            .PTAX.Text = .MSHFlexGrid1.TextMatrix(i, 6)
            .STAX.Text = .MSHFlexGrid1.TextMatrix(i, 7)
            ' Passes the product number from column 0, both pack sizes, two labels and the numeric
            ' value of Label10.
            Sk_ProdStockCurQtyForSelWnd(Val(.MSHFlexGrid1.TextMatrix(i, 0)), Val(.Pack1.Text), Val(.Pack2.Text), .Label11, .Label3, Val(.Label10.Text))
            ' Focus returns to the grid so the user can keep browsing or refining.
            .MSHFlexGrid1.Focus()

        End With
    End Function

End Module
