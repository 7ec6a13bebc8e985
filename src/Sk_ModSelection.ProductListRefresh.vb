Option Strict Off
Option Explicit On

Imports ADODB
Imports DAO
Partial Module Sk_ModSelection
    'Global Variables for Product Selection
    ''' <summary>
    ''' Keeps G_PRODUCTSTR and G_PRSDCOUNT in line with the Product table and writes both back to
    ''' ProdSelection when G_PRODSELECTIONTABLE is set. Under On Error Resume Next a failing step is
    ''' skipped, so a failed query leaves the earlier list in place.
    ''' </summary>
    Function Sk_RefreshProdSelRsdDAO(ByRef P_Db As DAO.Database, Optional ByRef P_Pno As Integer = 0, Optional ByRef P_Type As Integer = 0)
        'Functions to Maintain Selected Data Products Selected in All The belows
        '-- Global Variables declared in common modulea under section Product Selections
        '-- First Uses ProdSelction Table of the Db
        '-- Second uses the Global Variables
        'P_Type    0 - Refresh Records for Last Time Product Selection (Default)
        '           1 - Add Record to Existing List (Ussually with a prefixed new record
        '           2 - Remove the Product from List
        '           3 - Replace the Record
        'P_Pno identifies the record whereever applicable
        'G_PRODUCTSTR holds formatted string of all products with their details tab seperated as StkId, Product Name, Package, Company Nameate,
        'G_PRSDCOUNT gives the number of Products Selected at a time
        On Error Resume Next
        Dim RsTmp As New ADODB.Recordset

        Dim NewProdStr As String
        Dim I As Integer

        Dim UTil As Integer
        Dim TmpRec() As String
        Dim TmpArr, TmpRecord As Object
        Dim CompStr As String
        Dim IND1, IND2, IND3, K As Integer
        Dim CmpStr As String
        Dim FldStr As String
        Dim ASql As String

        Dim FStr As String
        Dim TmpProdTblStr As Object
        Dim TPCnt As Integer
        Dim TPRstr As Object
        If P_Type = 0 Then
            If G_PRODSELECTIONTABLE Then
                RsTmp.Open("Select * From ProdSelection", G_Con, ADODB.CursorTypeEnum.adOpenStatic)
                ' A static cursor gives a real RecordCount. An empty ProdSelection leaves TPCnt at
                ' 0, which forces a full rebuild.
                TPCnt = RsTmp.RecordCount
                If TPCnt > 0 Then
                    If RsTmp.Fields("ProductStr").Value <> "" Then
                        'Product Table Exists and Has Been Selected for Product Selection Copy Them to VaribLes
                        TPRstr = RsTmp.Fields("ProductStr").Value
                        ' The stored ProdCount is compared with the live product count to decide
                        ' whether the cached string is stale.
                        TmpProdTblStr = RsTmp.Fields("ProdCount").Value
                    End If
                End If
                RsTmp.Close()
            End If

            'Product Count Selection of all the Products
            RsTmp.Open("Select Count(Pno1) As Nprd From Product", G_Con, ADODB.CursorTypeEnum.adOpenDynamic)
            If RsTmp.Fields("Nprd").Value <> "" Then
                G_PRSDCOUNT = RsTmp.Fields("Nprd").Value
            Else
                G_PRSDCOUNT = 0
            End If
            RsTmp.Close()
            If TPCnt = 0 Then
                'Select a Subquery as Union is not Posssible with A Join (ProdTmpCompositionduPont)
                ASql = "Select Count(ProdCompdetail.Compno) From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno Where ProdCompdetail.Pno = Product.Pno1"
                ' Pno1 must stay the first column, because removal and replacement match rows on
                ' field 0 after splitting on vbTab.
                RsTmp.Open("SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING,party.pname,product.groupname,Product.Purchasetax As Ptax,Product.Saletax As Stax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp,iif((" & ASql & ")<>null,(" & ASql & "),0) As COMPOSITION FROM product LEFT JOIN party ON product.company = party.pcode Order By product.pname", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                ' Rows are later split on vbCr and fields on vbTab, so the stored text must keep
                ' that layout.
                G_PRODUCTSTR = RsTmp.GetString(, -1, "", "", "")
                RsTmp.Close()
            Else
                ' And binds tighter than Or, so the list is rebuilt when the stored count differs
                ' from the current product count, or when the stored string is blank.
                If TPCnt > 0 And Val(TmpProdTblStr) <> Val(G_PRSDCOUNT) Or TPCnt > 0 And LTrim(RTrim(TPRstr)) = "" Then
                    ASql = "Select Count(ProdCompdetail.Compno) From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno Where ProdCompdetail.Pno = Product.Pno1"
                    RsTmp.Open("SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING,party.pname,product.groupname,Product.Purchasetax As Ptax,Product.Saletax As Stax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp,iif((" & ASql & ")<>null,(" & ASql & "),0) As COMPOSITION FROM product LEFT JOIN party ON product.company = party.pcode Order By product.pname", G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    G_PRODUCTSTR = RsTmp.GetString(, -1, "", "", "")
                    RsTmp.Close()
                End If
            End If
            If G_PRODSELECTIONTABLE Then
                RsTmp.Open("Select * From ProdSelection", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
                RsTmp.Fields("ProdCount").Value = G_PRSDCOUNT
                RsTmp.Fields("ProductStr").Value = G_PRODUCTSTR  'Set it to Input String
                RsTmp.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
                RsTmp.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
                RsTmp.Close()
            End If
            'Select All the Records in the Product Table and Copy to the Selection Table
        ElseIf P_Type = 1 Then
            'Add One Row to G_PRODUCTSTR
            'This row can be inserted or copied from RsPro Insert In qUERY
            ASql = "Select Count(ProdCompdetail.Compno) From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno Where ProdCompdetail.Pno = Product.Pno1"
            Dim RsTmp1 As DAO.Recordset = P_Db.OpenRecordset("SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING,party.pname,product.groupname,Product.Purchasetax As Ptax,Product.Saletax As Stax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp,iif((" & ASql & ")<>null,(" & ASql & "),0) As COMPOSITION FROM product LEFT JOIN party ON product.company = party.pcode Where Product.Pno1 = (" & Val(P_Pno) & ")")
            ' DAO reports a nonzero RecordCount straight after opening whenever any row exists, so
            ' testing for more than zero needs no MoveLast.
            TPCnt = RsTmp1.RecordCount
            If TPCnt > 0 Then
                For I = 0 To RsTmp1.Fields.Count - 1
                    ' A Null field makes the comparison unknown and falls to Else, so every column
                    ' still adds a field and the tab count per row stays the same.
                    If RsTmp1.Fields(I).Value <> "" Then
                        FStr = RsTmp1.Fields(I).Value
                    Else
                        FStr = ""
                    End If
                    If CompStr = "" Then
                        CompStr = FStr
                    Else
                        CompStr = CompStr & vbTab & FStr
                    End If
                Next
            End If
            RsTmp1.Close()
            ' When P_Pno matches no product, the list and count stay unchanged, but the selection
            ' table is still rewritten.
            If CompStr <> "" Then
                ' The new row goes at the front, not in name order. Its trailing vbCr keeps the
                ' row layout.
                G_PRODUCTSTR = CompStr & vbCr & G_PRODUCTSTR
                G_PRSDCOUNT = G_PRSDCOUNT + 1
            End If

            If G_PRODSELECTIONTABLE Then
                RsTmp.Open("Select * From ProdSelection", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
                TPCnt = RsTmp.RecordCount
                ' With no ProdSelection row, nothing is written back.
                If TPCnt > 0 Then
                    RsTmp.Fields("ProdCount").Value = G_PRSDCOUNT
                    RsTmp.Fields("ProductStr").Value = G_PRODUCTSTR  'Set it to Input String
                    RsTmp.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
                    RsTmp.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
                End If
                RsTmp.Close()
            End If
            'Searh For a Particular Product with all the fields and reconsruct G_PRODUCTSTR
            'Split the Data of a record
        ElseIf P_Type = 2 Then
            CompStr = ""
            FldStr = ""
            TmpArr = Split(G_PRODUCTSTR, vbCr)
            For I = LBound(TmpArr) To UBound(TmpArr)
                TmpRecord = TmpArr(I)
                TmpRec = Split(TmpRecord, vbTab)
                ' Val compares numerically, so "012" matches 12. Empty text gives 0, so a P_Pno of
                ' 0 also matches an empty row.
                If Val(TmpRec(0)) = Val(P_Pno) Then
                    ' The last element after Split is taken to be the empty text after a trailing
                    ' vbCr, so the last record sits at UTil - 1 and is moved into the removed
                    ' slot. Name order is therefore not kept.
                    UTil = UBound(TmpArr)
                    TmpArr(I) = TmpArr(UTil - 1)
                    TmpArr(UTil - 1) = ""
                    Exit For
                End If
            Next
            G_PRODUCTSTR = Join(TmpArr, vbCr)
            K = Len(Trim(G_PRODUCTSTR))
            ' For "A", "B", "C" plus a trailing empty element, removing A leaves C, B, "", "",
            ' which joins to "C" vbCr "B" vbCr vbCr. Dropping one character gives "C" vbCr "B"
            ' vbCr.
            G_PRODUCTSTR = Left(G_PRODUCTSTR, K - 1)
            ' The count drops by one whether or not a matching row was found.
            G_PRSDCOUNT = G_PRSDCOUNT - 1
            If G_PRODSELECTIONTABLE Then
                RsTmp.Open("Select * From ProdSelection", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
                TPCnt = RsTmp.RecordCount
                If TPCnt > 0 Then
                    RsTmp.Fields("ProdCount").Value = G_PRSDCOUNT
                    RsTmp.Fields("ProductStr").Value = G_PRODUCTSTR  'Set it to Input String
                    RsTmp.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
                    RsTmp.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
                End If
                RsTmp.Close()
            End If
        ElseIf P_Type = 3 Then
            ASql = "Select Count(ProdCompdetail.Compno) From ProdCompdetail INNER JOIN [Comp] On ProdCompdetail.Compno = [Comp].Compno Where ProdCompdetail.Pno = Product.Pno1"
            Dim RsTmp1 As DAO.Recordset = P_Db.OpenRecordset("SELECT product.Pno1,product.pname,product.Pno,Ltrim(Rtrim(Str(Product.pack1))) + ' X ' + Ltrim(Rtrim(Str(Product.Pack2))) AS PACKING,party.pname,product.groupname,Product.Purchasetax As Ptax,Product.Saletax As Stax,Product.Pack1,Product.Pack2,Product.Purchaserate,Product.Salerate,Product.Mrp,iif((" & ASql & ")<>null,(" & ASql & "),0) As COMPOSITION FROM product LEFT JOIN party ON product.company = party.pcode Where Product.Pno1 = (" & Val(P_Pno) & ") Order By product.pname")
            TPCnt = RsTmp1.RecordCount
            If TPCnt > 0 Then
                For I = 0 To RsTmp1.Fields.Count - 1
                    If RsTmp1.Fields(I).Value <> "" Then
                        FStr = RsTmp1.Fields(I).Value
                    Else
                        FStr = ""
                    End If
                    If CompStr = "" Then
                        CompStr = FStr
                    Else
                        CompStr = CompStr & vbTab & FStr
                    End If
                Next
            End If
            RsTmp1.Close()
            TmpArr = Split(G_PRODUCTSTR, vbCr)
            For I = LBound(TmpArr) To UBound(TmpArr)
                TmpRecord = TmpArr(I)
                TmpRec = Split(TmpRecord, vbTab)
                If Val(TmpRec(0)) = Val(P_Pno) Then
                    ' The replaced row keeps its position. If P_Pno is not in the list, nothing
                    ' changes, and G_PRSDCOUNT is never altered here.
                    TmpArr(I) = CompStr
                    Exit For
                End If
            Next
            G_PRODUCTSTR = Join(TmpArr, vbCr)
            If G_PRODSELECTIONTABLE Then
                RsTmp.Open("Select * From ProdSelection", G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)
                TPCnt = RsTmp.RecordCount
                If TPCnt > 0 Then
                    RsTmp.Fields("ProdCount").Value = G_PRSDCOUNT
                    RsTmp.Fields("ProductStr").Value = G_PRODUCTSTR  'Set it to Input String
                    RsTmp.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
                    RsTmp.UpdateBatch(ADODB.AffectEnum.adAffectCurrent)
                End If
                RsTmp.Close()
            End If
        End If
    End Function
End Module
