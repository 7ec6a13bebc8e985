' Builds a product picker on the form passed in, shows it beside the caller's name box, and copies
' the chosen product back into the caller's boxes. The function works in two phases keyed on the
' ByRef P_Status. With a status of 0 it counts products, runs one product query (narrowed by
' composition numbers, an explicit Pno1 list or the sale-order groups), binds it to MSHFlexGrid1,
' writes the column headers and returns -1. With a status above 0 it places and shows the form
' modally, then reads Text1, Text2 and the grid's current row. A composition filter sets the
' status to 1, so both phases run in one call; otherwise a zero status leaves holding the product
' count.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module Sk_ModSelection


    ''' <summary>
    ''' Returns -1 after the grid setup, or Val of the form's Text2 after the dialog closes. Because
    ''' P_Status is ByRef, the caller's variable carries the phase into its next call.
    ''' </summary>
    Function Sk_ProdSelectionWindowUnv_Optional(ByRef P_Frm As Object, ByRef P_Nbox As Control, ByRef P_Tbox As TextBox, ByRef P_Con As ADODB.Connection, ByRef P_Sbox As Control, Optional ByRef P_Qtype As Integer = 0, Optional ByRef P_FocusCol As Integer = 0, Optional ByRef P_KBox As TextBox = Nothing, Optional ByRef P_Status As Integer = 0, Optional ByRef P_Fbox As Object = Nothing, Optional ByRef P_KeyDStr As String = "", Optional ByRef P_GetStockValue As Integer = 0, Optional ByRef FilterPnoList As String = "", Optional ByRef Composition As String = "", Optional ByVal InvoiceType As String = "") As Object
        ' Any failing statement is skipped and the next one runs, so a failed query leaves the
        ' grid unbound while the rest of the setup still goes ahead.
        On Error Resume Next
        'note 
        ' In Frm.Text1.Tag=Nbox
        'P_Fbox name = Text1
        'Pkeyd is the key passed from main h.q.box from where this function is called 
        Dim VWRMODE As Integer
        Dim SRCHSTR1, SRCHSTR2, NSEARCHSTR As String
        Dim rsSRC1, rsSRC2 As ADODB.Recordset
        Dim I As Integer
        Dim RwNo As Integer
        Dim ErrInf As Object
        Dim ErrDesc, ErrSource As Object
        Dim RwHt, LctTp, LftPs, RgtPs, BtmPs, TotwdPix As Double
        Dim PqryStr As String
        Dim SrcStr, FilterStr As String
        Dim RwTo, chkMat1, chkMat2, CId, RwPs As Integer
        Dim rsSRCH As New ADODB.Recordset
        Dim SchmA_ As String
        Dim N_ As Object
        Dim CBNm As Object
        Dim CR_ As Object
        Dim ColIsVis As Object
        Dim PckingCol, Pack_ As Object
        Dim CondStr, Grpstr As String
        Dim KeyD_ As Object
        Dim WndWdth As Double
        Dim Itmcnt As Integer
        Dim rsCnt As New ADODB.Recordset
        Dim rsFilter As ADODB.Recordset
        Dim ManyRec As Boolean
        Dim GrGSql As String
        Dim rsGr As ADODB.Recordset
        Dim GrCnt As Integer
        Dim ColWid, tempStr As String
        Dim chk_PackFormat As New ADODB.Recordset
        Dim ColSize As Integer


        'The last param field numbers that are entered in the configuration table to be displayed in Screen
        P_Frm.Label13.Text = P_GetStockValue
        
        ' Label13 carries the raw value to the form. 0 shows both Label3 and Label11, 1 shows only
        ' Label11, and 2 hides both; any other value leaves their visibility as it was.
        If P_GetStockValue = 1 Then
            P_Frm.Label3.Visible = False
            P_Frm.Label11.Visible = True
        End If
        If P_GetStockValue = 2 Then
            P_Frm.Label3.Visible = False
            P_Frm.Label11.Visible = False
        End If
        If P_GetStockValue = 0 Then
            P_Frm.Label3.Visible = True
            P_Frm.Label11.Visible = True
        End If
        'The last param field numbers that are entered in the configuration table to be displayed in Screen


        'Working only in sub prod selection window mode, text1 code
        Dim S As String
        ' Check3 is ticked only when a follow-on box with a non-blank name was passed. That is the
        ' same P_Fbox that outcome 10 later focuses.
        If P_Fbox Is Nothing = False Then
            S = P_Fbox.Name
        End If
        If LTrim(RTrim(S)) <> "" Then
            P_Frm.Check3.Checked = True
        Else
            P_Frm.Check3.Checked = False
        End If

        SrcStr = ""
        If VWRMODE = 1 Then
            P_Status = 0
            VWRMODE = 0
        End If
        If P_Status = 0 Then
            'Front-End to Vendor List showcount the Products in the Tempprtable
            'The count in this table gives list of products in ABC form
            SrcStr = "select count(*) as Tot from tempptr"
            ' The count comes from the product table. The static cursor makes RecordCount
            ' reliable. G_PRSDCOUNT keeps the count so it can become the new status at the end of
            ' the setup phase.
            SrcStr = "select count(*) as Tot from product"
            rsCnt.Open((SrcStr), P_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            If rsCnt.RecordCount > 0 Then
                G_PRSDCOUNT = rsCnt.Fields("Tot").Value
                GrCnt = rsCnt.Fields("Tot").Value
            End If
            rsCnt.Close()
            'Front-End to Vendor List showcount the Products in the Tempprtable

            'Front-End to Vendor List.   Setting GRID Props of Flex Grid which is to displayed in the Screen-begin here
            ColWid = "LTrim(RTrim(Str(a.Pack1))) +' X ' + LTrim(RTrim(Str(a.Pack2))) AS PACKING"
            ' Composition is a comma list of composition numbers placed straight into an IN
            ' clause. DISTINCT stops a product from repeating when several of its prodcompdetail
            ' rows match.
            If Composition = "" Then
                SRCHSTR1 = "SELECT a.Pno1,a.pname,a.Pno," & ColWid & ",b.pname as companyname,a.groupname,u.unitname,a.purchasetax as Ptax, a.saletax as Stax,a.noofcase  FROM ((product as a left join party as b on a.company =b.pcode)  left join unit as u on a.unit=u.unitno) order by a.pname"
            Else
                SRCHSTR1 = "SELECT distinct a.Pno1,a.pname,a.Pno," & ColWid & ",b.pname as companyname,a.groupname,u.unitname,a.purchasetax as Ptax, a.saletax as Stax,a.noofcase  FROM ((product as a left join party as b on a.company =b.pcode)  left join unit as u on a.unit=u.unitno) left join prodcompdetail c on a.pno1=c.pno  where c.compno in (" & Composition & ") order by a.pname"

                ' Forcing the status to 1 makes the display block below run in this same call.
                P_Status = 1
            End If
            ' Assigned after the composition query, so an explicit Pno1 list replaces it. The
            ' status already set to 1 stays.
            If FilterPnoList <> "" Then
                SRCHSTR1 = "SELECT a.Pno1,a.pname,a.Pno," & ColWid & ",b.pname as companyname,a.groupname,u.unitname,a.purchasetax as Ptax, a.saletax as Stax,a.noofcase  FROM ((product as a left join party as b on a.company =b.pcode)   left join unit as u on a.unit=u.unitno) where a.Pno1 in (" & FilterPnoList & ") order by a.pname"
            End If
            ' A sale order replaces every query above. It reads a list of group numbers from the
            ' parameter2 row 'sordproductgroup', and when one is found it keeps only products
            ' whose group has a gno in that list; with no row, all products are listed.
            If UCase(InvoiceType) = "SALEORDER" Then
                SRCHSTR1 = "select * from parameter2 where lcase(fieldname1)='sordproductgroup' and FiledValue2<>''"
                Dim tmpptr2 As New ADODB.Recordset
                Dim resptr2 As Integer
                tmpptr2.Open((SRCHSTR1), G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
                resptr2 = tmpptr2.RecordCount
                Dim grpval As String = ""
                Dim sGrpCond As String = ""
                If resptr2 > 0 Then
                    grpval = tmpptr2.Fields("FiledValue2").Value
                End If
                tmpptr2.Close()
                If grpval <> "" Then
                    sGrpCond = " where a.groupname in (select groupname from [group] where gno in (" & grpval & ")) "
                End If
                SRCHSTR1 = "SELECT a.Pno1,a.pname,a.Pno," & ColWid & ",b.pname as companyname,a.groupname,u.unitname,a.purchasetax as Ptax, a.saletax as Stax,a.noofcase  FROM ((product as a left join party as b on a.company =b.pcode)   left join unit as u on a.unit=u.unitno) " & sGrpCond & " order by a.pname"
            End If
            ' The grid binds to this recordset, so its column order fixes the column indexes used
            ' below: 0 Pno1, 1 pname, 2 Pno, 3 PACKING, 4 company, 5 group, 6 unit, 7 Ptax, 8
            ' Stax, 9 noofcase.
            rsSRCH.Open((SRCHSTR1), G_Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
            Dim gridwidth As Integer = 0
            ' The configured product-name size is multiplied by 125 twips, so a size of 20 gives
            ' 2500. A missing row or a zero falls back to 1250, the same as a size of 10.
            tempStr = "select fieldvalue1 as pLen from parameter2 where fieldname1='ProductColumnSize'"
            chk_PackFormat.Open(tempStr, G_Con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)
            If chk_PackFormat.RecordCount > 0 Then
                gridwidth = (chk_PackFormat("plen").Value * 125)
            End If
            chk_PackFormat.Close()
            If gridwidth = 0 Then
                gridwidth = 1250

            End If
            ' FixedRows and FixedCols are cleared before binding so that no data row is taken as a
            ' header.
            P_Frm.MSHFlexGrid1.set_Cols(14)
            P_Frm.MSHFlexGrid1.FixedRows = 0
            P_Frm.MSHFlexGrid1.FixedCols = 0
            P_Frm.MSHFlexGrid1.Row = 0
            P_Frm.MSHFlexGrid1.Col = 0
            P_Frm.MSHFlexGrid1.RowSel = P_Frm.MSHFlexGrid1.Rows - 1
            P_Frm.MSHFlexGrid1.ColSel = P_Frm.MSHFlexGrid1.get_Cols - 1

            P_Frm.MSHFlexGrid1.Recordset = rsSRCH
            ' Adds one blank row and moves it to position 0. FixedRows = 1 then turns it into the
            ' header row that the TextMatrix calls below fill.
            P_Frm.MSHFlexGrid1.Rows = P_Frm.MSHFlexGrid1.Rows + 1
            P_Frm.MSHFlexGrid1.set_RowPosition(P_Frm.MSHFlexGrid1.Rows - 1, 0)

            P_Frm.MSHFlexGrid1.FixedRows = 1
            P_Frm.MSHFlexGrid1.Row = 1
            P_Frm.MSHFlexGrid1.Col = P_FocusCol

            ' Alignment 1 is left-centre for every column except PACKING, which uses 7
            ' (right-centre). Columns 10 to 13 of the 14 get no header.
            P_Frm.MSHFlexGrid1.set_TextMatrix(0, 0, "NO")
            P_Frm.MSHFlexGrid1.set_ColWidth(0, 1000)
            P_Frm.MSHFlexGrid1.set_ColAlignment(0, 1)
            P_Frm.MSHFlexGrid1.set_ColAlignmentFixed(0, 1)


            P_Frm.MSHFlexGrid1.set_TextMatrix(0, 1, "PRODUCT NAME")
            P_Frm.MSHFlexGrid1.set_ColWidth(1, gridwidth)
            P_Frm.MSHFlexGrid1.set_ColAlignment(1, 1)
            P_Frm.MSHFlexGrid1.set_ColAlignmentFixed(1, 1)

            P_Frm.MSHFlexGrid1.set_TextMatrix(0, 2, "PNO")
            P_Frm.MSHFlexGrid1.set_ColWidth(2, 1000)
            P_Frm.MSHFlexGrid1.set_ColAlignment(2, 1)
            P_Frm.MSHFlexGrid1.set_ColAlignmentFixed(2, 1)


            P_Frm.MSHFlexGrid1.set_TextMatrix(0, 3, "PACKING")
            P_Frm.MSHFlexGrid1.set_ColWidth(3, 1000)
            P_Frm.MSHFlexGrid1.set_ColAlignment(3, 7)
            P_Frm.MSHFlexGrid1.set_ColAlignmentFixed(3, 1)

            P_Frm.MSHFlexGrid1.set_TextMatrix(0, 4, "COMPANY")
            P_Frm.MSHFlexGrid1.set_ColWidth(4, 3000)
            P_Frm.MSHFlexGrid1.set_ColAlignment(4, 1)
            P_Frm.MSHFlexGrid1.set_ColAlignmentFixed(4, 1)

            P_Frm.MSHFlexGrid1.set_TextMatrix(0, 5, "GROUP")
            P_Frm.MSHFlexGrid1.set_ColWidth(5, 1500)
            P_Frm.MSHFlexGrid1.set_ColAlignment(5, 1)
            P_Frm.MSHFlexGrid1.set_ColAlignmentFixed(5, 1)

            P_Frm.MSHFlexGrid1.set_TextMatrix(0, 6, "UNIT")
            P_Frm.MSHFlexGrid1.set_ColWidth(6, 1100)
            P_Frm.MSHFlexGrid1.set_ColAlignment(6, 1)
            P_Frm.MSHFlexGrid1.set_ColAlignmentFixed(6, 1)


            P_Frm.MSHFlexGrid1.set_TextMatrix(0, 7, "P.TAX")
            P_Frm.MSHFlexGrid1.set_ColWidth(7, 1500)
            P_Frm.MSHFlexGrid1.set_ColAlignment(7, 1)
            P_Frm.MSHFlexGrid1.set_ColAlignmentFixed(7, 1)

            P_Frm.MSHFlexGrid1.set_TextMatrix(0, 8, "S.TAX")
            P_Frm.MSHFlexGrid1.set_ColWidth(8, 1500)
            P_Frm.MSHFlexGrid1.set_ColAlignment(8, 1)
            P_Frm.MSHFlexGrid1.set_ColAlignmentFixed(8, 1)

            P_Frm.MSHFlexGrid1.set_TextMatrix(0, 9, "CASES")
            P_Frm.MSHFlexGrid1.set_ColWidth(9, 1000)
            P_Frm.MSHFlexGrid1.set_ColAlignment(9, 1)
            P_Frm.MSHFlexGrid1.set_ColAlignmentFixed(9, 1)


            ' After the headers are written, the cursor goes back to the first data row and then
            ' to the caller's focus column.
            P_Frm.MSHFlexGrid1.Row = 1

            P_Frm.MSHFlexGrid1.Col = 0

            P_Frm.MSHFlexGrid1.Col = P_FocusCol

            P_Frm.Label9.Text = Itmcnt
            P_Frm.MSHFlexGrid1.LeftCol = 0
            P_Frm.MSHFlexGrid1.Tag = KeyD_
            P_Frm.Label1.Text = ""
            Call SK_ResetgridtextProdSelWnd(P_Frm.MSHFlexGrid1, P_Frm.Label1, 1, P_Frm.Label14)
            ' -1 tells the caller that only the grid setup ran.
            Sk_ProdSelectionWindowUnv_Optional = -1
        End If


        ' Display phase: the caller's name box, code box and key box tags are handed to the form
        ' here and written back once it closes.
        If P_Status > 0 Then
            'Front-End to Vendor List.   Setting GRID Props of Flex Grid which is to displayed in the Screen-begin here

            P_Nbox.Tag = P_KBox.Tag
            P_Frm.Text1.Text = ""
            P_Frm.Text2.Text = ""
            P_Frm.Label1.text = LTrim(RTrim(P_Nbox.Text))
            P_Frm.Label10.text = P_Qtype
            ' Text1.Tag holds the code box's tag while the dialog is open and is copied back after
            ' it closes.
            P_Frm.Text1.Tag = P_Tbox.Tag


            Dim RCT As New RECT
            ' GetWindowRect gives the name box's screen rectangle in pixels. It is converted to
            ' twips so it can be compared with the form and screen sizes.
            GetWindowRect(P_Nbox.Handle.ToInt32(), RCT)

            RwHt = RCT.Top * VB6.TwipsPerPixelY
            LftPs = RCT.Left * VB6.TwipsPerPixelX
            BtmPs = RCT.bottom * VB6.TwipsPerPixelY
            RgtPs = RCT.Right * VB6.TwipsPerPixelX
            TotwdPix = VB6.PixelsToTwipsX(P_Frm.Width) + LftPs
            LctTp = VB6.PixelsToTwipsY(P_Frm.Height) + RwHt
            ' Opens at the box's top-left unless the form would run past the screen. For example,
            ' a box whose left is 900 px with a 400 px form on a 1024 px screen reaches 1300, so
            ' the form's right edge is aligned to the box's right edge instead; the bottom edge is
            ' handled the same way.
            If TotwdPix > VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) Then
                LftPs = RgtPs - VB6.PixelsToTwipsX(P_Frm.Width)
            End If
            If LctTp > VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) Then
                RwHt = BtmPs - VB6.PixelsToTwipsY(P_Frm.Height)
            End If
            P_Frm.Top = (VB6.TwipsToPixelsY((RwHt)))
            P_Frm.Left = (VB6.TwipsToPixelsX((LftPs)))
            ' Scrolls the grid when the focus column would otherwise be off-screen.
            If P_Frm.MSHFlexGrid1.get_ColIsVisible(P_FocusCol) = False Then
                P_Frm.MSHFlexGrid1.LeftCol = P_FocusCol
            End If

            ' Pre-fills the tax boxes from columns 7 and 8 and puts the current row's code (column
            ' 0) into Text1 as the default choice.
            RwNo = P_Frm.MSHFlexGrid1.Row
            P_Frm.SCHEME.Text = ""
            P_Frm.EXCISE.Text = ""
            P_Frm.DISCOUNT.Text = ""
            P_Frm.PWEXCISE.Text = ""
            P_Frm.PTAX.Text = P_Frm.MSHFlexGrid1.get_TextMatrix(RwNo, 7)
            P_Frm.STAX.Text = P_Frm.MSHFlexGrid1.get_TextMatrix(RwNo, 8)
            P_Frm.Text1.Text = Val(P_Frm.MSHFlexGrid1.get_TextMatrix(RwNo, 0))
            P_Frm.Label1.Text = ""
            P_Frm.Frame1.Visible = True
            P_Frm.Label8.Text = P_KeyDStr
            P_Frm.MSHFlexGrid1.Redraw = True
            ' Modal: the code below runs only after the form closes, and RwTo is read from
            ' wherever the user left the grid.
            Call P_Frm.ShowDialog()

            'Front-End to Vendor List ShowDisplay values in the Screen - ends here


            'Front-End to Vendor List.
            'Retrieving the selected row number on click of OK/Escape/Enter 
            RwTo = P_Frm.MSHFlexGrid1.Row
            'Front-End to Vendor List.
            'Retrieving the selected row number on click of OK/Escape/Enter  ends here


            'Retrieval of data from the screen on Escape/Enter/Ok
            'Front-End to Vendor List.
            'To set the findbox(Text1) to 0 & Cbox to unchecked 
            If P_Frm.cbEscapePressed.CheckState = CheckState.Checked Then
                ' Escape zeroes Text1 so that none of the copy-back branches below fire. The flag
                ' is cleared so the next opening starts unset.
                P_Frm.Text1.Text = 0
                P_Frm.cbEscapePressed.CheckState = CheckState.Unchecked
            End If

            'Front-End to Vendor List.
            'To set Codebox from ProdSelWnd
            If Val(P_Frm.Text2.Text) = 0 And Val(P_Frm.Text1.Text) > 0 Then
                'Front-End to Vendor List.
                'To set Cost for 1st Col in ProdSelWnd to Cost box
                P_Tbox.Text = P_Frm.Text1.Text

                'Front-End to Vendor List.
                'To bring the Name in ProdSelwnd to Namebox
                P_Nbox.Text = P_Frm.MSHFlexGrid1.get_TextMatrix(RwTo, 1)
                ' Text2 holds the form's exit code. 0 focuses P_Sbox, 10 focuses the follow-on
                ' box, and 20 refocuses the name box and replays the keys in Label12. Each
                ' requires a positive code in Text1.
                P_Sbox.Focus()


            Else
                If Val(P_Frm.Text2.Text) = "10" And Val(P_Frm.Text1.Text) > 0 Then
                    P_Fbox.TabStop = True
                    P_Tbox.Text = P_Frm.Text1.Text
                    P_Nbox.Text = P_Frm.MSHFlexGrid1.get_TextMatrix(RwTo, 1)

                    'INDENT-To set sk_reset in the field validations
                    P_Fbox.focus()
                Else
                    If Val(P_Frm.Text2.Text) = "20" And Val(P_Frm.Text1.Text) > 0 Then
                        P_Tbox.Text = P_Frm.Text1.Text
                        P_Nbox.Text = P_Frm.MSHFlexGrid1.get_TextMatrix(RwTo, 1)
                        P_Nbox.Focus()
                        SendKeys.Send(P_Frm.Label12.Text)

                    End If
                End If
            End If
            'Retrieval of data from the screen on Escape/Enter/Ok - ends here

            P_Nbox.Tag = P_Frm.MSHFlexGrid1.get_TextMatrix(RwTo, 1)
            ' These tags take the selected row's name even after Escape, because they are set
            ' outside the branches above.
            P_KBox.Tag = P_Frm.MSHFlexGrid1.get_TextMatrix(RwTo, 1)
            P_Tbox.Tag = P_Frm.Text1.Tag
            ' The caller gets the exit code 0, 10, 20 or any other value the form put in Text2.
            Sk_ProdSelectionWindowUnv_Optional = Val(P_Frm.Text2.Text)


        End If
        ' Only when the status is still 0, meaning no composition filter was given, does it become
        ' the product count, which sends a reused variable into the display phase when products
        ' exist.
        If P_Status = 0 Then
            P_Status = G_PRSDCOUNT
        End If
        Exit Function

ERR1:
        MsgBox(Err.Description & " " & Err.Number)
        Resume Next

    End Function


End Module
