' Reads the Stock and bill-series tables through the shared connection G_Con and turns the results
' into text for selection windows. The stock routine totals one product number's stock and writes
' a current-quantity line and a batch count into two labels. It shows that quantity either as
' whole packs plus loose tabs or as a single figure. The two series routines join the district or
' company numbers linked to a series name into a comma-separated list. The company routine hands
' that list to Sk_ResetSelectionWndUnv_BillSeries for the product form's grid. Every routine runs
' under On Error Resume Next, so a failing statement is skipped rather than raised to the caller.
Partial Module Sk_ModSelection
    ''' <summary>
    ''' P_Qtype above zero selects the strip-and-tab view; zero or less selects the plain quantity
    ''' view. P_Pk1 and P_Pk2 are multiplied to get the tab count of one strip.
    ''' </summary>
    Public Function Sk_ProdStockCurQtyForSelWndUnv(ByRef P_Frm As Object, ByRef P_No As Object, ByRef P_Pk1 As Object, ByRef P_Pk2 As Object, ByRef P_Lbl1 As Label, ByRef P_Lbl2 As Label, ByRef P_Qtype As Integer)
        On Error Resume Next
        Dim TRS As New ADODB.Recordset
        Dim Sk_Qty As String
        Dim Sk_NewPQty As Double
        Dim Sk_CalcPQty As Double
        Dim Sk_NoBatchInSt As Integer
        Dim Sk_StripScQty As String
        Dim Sk_TabScQty As String
        With P_Frm
            If P_Qtype > 0 Then
                ' The query returns one aggregate row whose price, scheme and excise columns are
                ' the constants 0 and '', so any form box written from them receives zero or blank
                ' values rather than product data.
                TRS.Open("Select Count(Stock.Batchno) As Nbatch,0 As Mrp, 0 As SRate, 0 As PRate, '' As Scheme, 0 As Discount, 0 As Excise, 0 As PWexcise,Sum(Stock.QuantityStrip) As QtyS,Sum(Stock.QuantityTAb) As QtyT " & _
                        "From Stock Where Stock.Pno1 = " & Val(P_No) & "", G_Con, ADODB.CursorTypeEnum.adOpenStatic)
                If TRS.Fields("QtyS").Value <> "" Then
                    Sk_StripScQty = Format(Val(TRS.Fields("QtyS").Value), "########0")
                Else
                    Sk_StripScQty = "0"
                End If
                If TRS.Fields("QtyT").Value <> "" Then
                    Sk_TabScQty = Format(Val(TRS.Fields("QtyT").Value), "########0")
                Else
                    Sk_TabScQty = "0"
                End If
                If TRS.Fields("mrp").Value <> "" Then
                    .MRP.Text = Format(Val(TRS.Fields("mrp").Value.ToString), "########0.00")
                End If
                If TRS.Fields("Srate").Value <> "" Then
                    .SRATE.Text = Format(Val(TRS.Fields("Srate").Value.ToString), "########0.00")
                End If
                If TRS.Fields("PRate").Value <> "" Then
                    .PRATE.Text = Format(Val(TRS.Fields("PRate").Value.ToString), "########0.00")
                End If
                If TRS.Fields("Scheme").Value <> "" Then
                    .SCHEME.Text = (TRS.Fields("Scheme").Value)
                End If
                If TRS.Fields("discount").Value <> "" Then
                    .DISCOUNT.Text = Format(TRS.Fields("discount").Value, "########0.00")
                End If
                If TRS.Fields("Excise").Value > 0 Then
                    .PWEXCISE.Text = Format(Val(TRS.Fields("PWexcise").Value.ToString), "########0.00")
                    .EXCISE.Text = Format(Val(TRS.Fields("Excise").Value.ToString), "########0.00")
                End If
                If TRS.Fields("Nbatch").Value <> "" Then
                    Sk_NoBatchInSt = TRS.Fields("Nbatch").Value
                Else
                    Sk_NoBatchInSt = 0
                End If
                TRS.Close()
                ' Val turns non-numeric pack factors into 0, and a pack size of 0 skips the
                ' regrouping below, which also avoids a division by zero.
                Sk_NewPQty = Val(P_Pk1) * Val(P_Pk2)
                ' Loose tabs are folded into strips only when they make at least one full strip.
                ' For example, with packs 10 and 1, 3 strips and 25 tabs become 3 + Fix(25/10) = 5
                ' strips and 25 Mod 10 = 5 tabs.
                If Val(Sk_TabScQty) >= Val(Sk_NewPQty) Then
                    If Val(Sk_NewPQty) > 0 Then
                        Sk_CalcPQty = Val(Sk_TabScQty) / Val(Sk_NewPQty)
                        Sk_CalcPQty = Fix(Val(Sk_CalcPQty))
                        Sk_StripScQty = Val(Sk_StripScQty) + Val(Sk_CalcPQty)
                        Sk_TabScQty = Val(Sk_TabScQty) Mod Val(Sk_NewPQty)
                        Sk_TabScQty = Fix(Val(Sk_TabScQty))
                    End If
                End If
                ' The second format section shows negative totals in braces, so -3 displays as
                ' {3}.
                Sk_StripScQty = Format(Val(Sk_StripScQty), "########0;{########0}")
                Sk_TabScQty = Format(Val(Sk_TabScQty), "########0;{########0}")
                ' The tab part is appended only when positive, so the example above reads "Cur
                ' Qty: 5-5" while an exact strip count shows strips alone.
                If Val(Sk_TabScQty) > 0 Then
                    P_Lbl1.Text = "Cur Qty: " & Sk_StripScQty & "-" & Sk_TabScQty
                Else
                    P_Lbl1.Text = "Cur Qty: " & Sk_StripScQty
                End If
                P_Lbl2.Text = "No. of Batch In Stock: " & Val(Sk_NoBatchInSt)
            Else
                TRS.Open("Select Count(Stock.Batchno) As Nbatch,0 As Mrp, 0 As SRate, 0 As PRate, '' As Scheme, 0 As Discount, 0 As Excise, 0 As PWexcise,Sum(Stock.Quantity) As Qty " & _
                        "From Stock Where Stock.Pno1 = " & Val(P_No) & "", G_Con, ADODB.CursorTypeEnum.adOpenStatic)
                ' A Sum over no matching rows comes back as DBNull, which is shown as 0.00.
                If Not IsDBNull(TRS.Fields("Qty").Value) Then
                    ' Fractional stock keeps one to four decimals, so 12.5 shows as 12.5, while a
                    ' whole 12 shows as 12.
                    If TRS.Fields("Qty").Value <> Fix(TRS.Fields("Qty").Value) Then
                        Sk_Qty = Format(TRS.Fields("Qty").Value, "########0.0###")
                    Else
                        Sk_Qty = Format(TRS.Fields("Qty").Value, "########0")
                    End If
                Else
                    Sk_Qty = "0.00"
                End If
                If TRS.Fields("mrp").Value <> "" Then
                    .MRP.Text = Format(TRS.Fields("mrp").Value, "########0.00")
                End If
                If TRS.Fields("Srate").Value <> "" Then
                    .SRATE.Text = Format(TRS.Fields("Srate").Value, "########0.00")
                End If
                If TRS.Fields("PRate").Value <> "" Then
                    .PRATE.Text = Format(TRS.Fields("PRate").Value, "########0.00")
                End If
                If TRS.Fields("Scheme").Value <> "" Then
                    .SCHEME.Text = (TRS.Fields("Scheme").Value)
                End If
                If TRS.Fields("discount").Value <> "" Then
                    .DISCOUNT.Text = Format(TRS.Fields("discount").Value, "########0.00")
                End If
                If TRS.Fields("PWexcise").Value <> "" Then
                    .PWEXCISE.Text = Format(TRS.Fields("PWexcise").Value, "########0.00")
                End If
                If TRS.Fields("Excise").Value <> "" Then
                    .EXCISE.Text = Format(TRS.Fields("Excise").Value, "########0.00")
                End If
                If TRS.Fields("Nbatch").Value <> "" Then
                    Sk_NoBatchInSt = TRS.Fields("Nbatch").Value
                Else
                    Sk_NoBatchInSt = 0
                End If
                TRS.Close()
                P_Lbl1.Text = "Cur Qty: " & Sk_Qty
                P_Lbl2.Text = "No. of Batch In Stock: " & Val(Sk_NoBatchInSt)
            End If
        End With
    End Function
    ''' <summary>
    ''' Returns the district numbers for a series as a comma-separated string, or an empty string
    ''' when the series has none.
    ''' </summary>
    Public Function PartySeriesSelection(ByRef BillSeries)
        On Error Resume Next
        Dim TRS As New ADODB.Recordset
        Dim TSql As String
        Dim SeriesSelString As String
        Dim SeriesSelRecCount As Integer
        ' Single quotes in the series name are doubled so the name stays inside the SQL string
        ' literal.
        TSql = "SELECT districtno from billserieshqtrdetail where seriesname ='" & Replace(BillSeries & "", "'", "''") & "'"
        ' The static cursor gives a usable RecordCount, which the row check below depends on.
        TRS.Open(TSql, G_Con, ADODB.CursorTypeEnum.adOpenStatic)
        SeriesSelString = ""
        SeriesSelRecCount = 0
        SeriesSelRecCount = TRS.RecordCount
        If SeriesSelRecCount > 0 Then
            TRS.MoveFirst()
            While TRS.EOF = False
                If SeriesSelString = "" Then
                    SeriesSelString = TRS.Fields("districtno").Value
                Else
                    SeriesSelString = SeriesSelString & "," & TRS.Fields("districtno").Value
                End If
                TRS.MoveNext()
            End While
            PartySeriesSelection = SeriesSelString
        Else
            PartySeriesSelection = SeriesSelString
        End If
        TRS.Close()
    End Function
    ''' <summary>
    ''' Returns 1 after loading the series' company numbers into the grid of P_ProdForm, or 0 when
    ''' the series has no companies, in which case the grid is not touched.
    ''' </summary>
    Public Function ProDSeriesSelection(ByRef BillSeries, ByRef P_ProdForm)
        On Error Resume Next
        Dim TRS As New ADODB.Recordset
        Dim TSql As String
        Dim SeriesSelString As String
        Dim SeriesSelRecCount As Integer
        TSql = "SELECT companyno from billseriescompdetail where seriesname ='" & Replace(BillSeries & "", "'", "''") & "'"
        TRS.Open(TSql, G_Con, ADODB.CursorTypeEnum.adOpenStatic)
        SeriesSelRecCount = 0
        SeriesSelRecCount = TRS.RecordCount
        If SeriesSelRecCount > 0 Then
            TRS.MoveFirst()
            While TRS.EOF = False
                If SeriesSelString = "" Then
                    SeriesSelString = TRS.Fields("companyno").Value
                Else
                    SeriesSelString = SeriesSelString & "," & TRS.Fields("companyno").Value
                End If
                TRS.MoveNext()
            End While
            ' The joined list, such as 4,7,9, goes to the grid-reset routine together with the
            ' form's MSHFlexGrid1.
            Call Sk_ResetSelectionWndUnv_BillSeries(0, 0, P_ProdForm.MSHFlexGrid1, SeriesSelString)
            ProDSeriesSelection = 1
        Else
            ProDSeriesSelection = 0
        End If
        TRS.Close()
    End Function
End Module
