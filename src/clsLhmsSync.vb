' Reads and writes a clinic database through the OleDb connection con, and builds lists of table
' names and captions for a sync screen. dmSavePatientBooking inserts booking rows into
' opdpatientque and returns the sno values of the rows it saved. dmGetPatientBookingFromWeb reads
' bookings back from that same table. dmGetPatientQueeChart counts bookings for a two-row chart.
' opdPatientQueMasterList and newRegistration each return every newregistration row as an unsorted
' view. The pmsWebService field is shared by all methods, but only the save method sets it up.
Imports PMS_IE.pmsSync
Public Class clsLhmsSync
    ''' <summary>
    ''' Created with the class instance. Its Url and Timeout are set only inside
    ''' dmSavePatientBooking, and only when at least one row was saved.
    ''' </summary>
    Dim objweb As pmsWebService = New pmsWebService()


    ''' <summary>
    ''' Builds the list in memory. No database is read here.
    ''' </summary>
    Public Function dmPrepareMasterList() As DataView
        Dim dt As DataTable = New DataTable("table1")
        Dim mainRemove As String
        mainRemove = ""
        dt.Columns.Add("t")
        dt.Columns.Add("td")
        dt.Columns.Add("c")
        dt.Columns.Add("H")
        dt.Columns.Add("tp")
        dt.Columns.Add("mainRemove")
        dt.Columns.Add("detailRemove")
        dt.Columns.Add("type")

        ' Each row gives seven values for the eight columns, so the type column stays empty in
        ' every row. Where there is no second table, td is an empty string.
        dt.Rows.Add("party", "", "pcode", "ACCOUNT", "M", "", "")


        dt.Rows.Add("Drmaster", "Drsittingdays", "Dno", "DOCTOR MASTER", "M", "", "")
        dt.Rows.Add("Drmaster", "DrChargedetail", "Dno", "DOCTOR FEES DETAIL", "M", "", "")
        dt.Rows.Add("Roomtype", "", "sno", "ROOM TYPE", "M", "", "")
        dt.Rows.Add("Rooms", "", "sno", "ROOMS", "M", "", "")
        dt.Rows.Add("DoctorType", "", "sno", "DOCTOR SPECIALISATION", "M", "", "")
        dt.Rows.Add("sittingshift", "", "sno", "DOCTOR SITTING SHIFT", "M", "", "")
        dt.Rows.Add("Agent", "", "Agentno", "AGGENT", "M", "", "")
        dt.Rows.Add("Department", "", "departmentno", "DEPTT/SECTION", "M", "", "")
        dt.Rows.Add("certificatemaster", "", "sno", "CERTIFICATE MASTER", "M", "", "")
        dt.Rows.Add("opdpatientque", "", "sno", "PATIENT BOOKING", "M", "", "")
        dt.Rows.Add("Patient", "Patientdetail", "sno", "PATIENT DETAIL", "M", "", "")
        ' Only five values are given here, so detailRemove and type are left unset for this row.
        dt.Rows.Add("operator", "", "sno", "OPERATOR", "M")
        ' This is the only row that puts a value ("UFileData") in mainRemove.
        dt.Rows.Add("newregistration", "", "regno", "NEW REGISTRATION", "M", "UFileData", "")
        dt.Rows.Add("debit", "debitdetail", "creaditno", "DEBIT", "M", "", "")
        dt.Rows.Add("doctorprescription", "", "sno", "DOCTOR PRESCRIPTION", "M", "", "")
        dt.Rows.Add("indoor", "indoordetail1", "inno", "INDOOR", "M", "", "")
        dt.Rows.Add("Diagnostic", "", "diagno", "SERVICE", "M", "", "")
        dt.Rows.Add("Designation", "", "DesignationNo", "DESIGNATION", "M", "", "")
        dt.Rows.Add("letter", "lettermaster", "letterno", "LETTER", "M", "", "")

        Dim dv As DataView = New DataView()
        dv.Table = dt
        ' Rows are ordered by caption, so "ACCOUNT" comes before "AGGENT", which comes before
        ' "CERTIFICATE MASTER".
        dv.Sort = "H"

        Return dv
    End Function


#Region "Patient Booking"

    Public Function dmGetPatientBookingFromWeb(ByVal licno As String) As DataTable
        Dim dt As DataTable = New DataTable()
        Dim strqry As String = String.Empty
        Dim da As OleDb.OleDbDataAdapter
        ' TOP 100 with no ORDER BY caps the result at 100 rows, but it does not fix which rows
        ' those are.
        strqry = "select top 100 sno,sdate,patientQueno,charge,pname,address,city,mobno,agetext,gender,dno,shiftno,quedate,ptype,chargeable,remarks from opdpatientque "
        da = New OleDb.OleDbDataAdapter(strqry, con)
        da.Fill(dt)

        Return dt
    End Function

    ''' <summary>
    ''' Each input row is inserted on its own. A failure on one row shows its message and the loop
    ''' moves on to the next row, so a partial import is possible.
    ''' </summary>
    Public Function dmSavePatientBooking(ByVal dt As DataTable) As String
        Dim saveRecord As String = ""
        Dim s As String = String.Empty
        Dim sno As Long
        Dim sdate, quedate As Object
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand()
        Dim downloadDoctorNo As Boolean = False
        For Each dr As DataRow In dt.Rows
            Try
                ' A value with a time of 14:30 is stored as midnight of the same day. A DBNull
                ' value passes through as DBNull.
                If IsDBNull(dr("sdate")) = False Then
                    sdate = CDate(dr("sdate")).Date
                Else
                    sdate = DBNull.Value
                End If

                If IsDBNull(dr("quedate")) = False Then
                    quedate = CDate(dr("quedate")).Date
                Else
                    quedate = DBNull.Value
                End If
                ' Every inserted row gets a newly generated sno, so the stored key can differ from
                ' the incoming sno.
                sno = SK_NewMultiIntSNo("sno", "opdpatientque", G_Con, "", "")
                s = "insert into opdpatientque (sno,sdate,patientQueno,charge,pname,address,city,mobno,agetext,gender,dno,shiftno,quedate,ptype,chargeable,remarks) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                ' OleDb binds the ? markers by position, not by name. The AddWithValue calls must
                ' stay in the same order as the column list. The @names are labels only.
                cmd = New OleDb.OleDbCommand(s, con)
                cmd.Parameters.AddWithValue("@sno", sno)
                cmd.Parameters.AddWithValue("@sdate", sdate)
                cmd.Parameters.AddWithValue("@patientQueno", dr("patientQueno").ToString())
                cmd.Parameters.AddWithValue("@charge", dr("charge"))
                cmd.Parameters.AddWithValue("@pname", dr("pname").ToString())
                cmd.Parameters.AddWithValue("@address", dr("address").ToString())
                cmd.Parameters.AddWithValue("@city", dr("city").ToString())
                cmd.Parameters.AddWithValue("@mobno", dr("mobno").ToString())
                cmd.Parameters.AddWithValue("@agetext", dr("agetext").ToString())
                cmd.Parameters.AddWithValue("@gender", dr("gender").ToString())
                cmd.Parameters.AddWithValue("@dno", dr("dno"))
                cmd.Parameters.AddWithValue("@shiftno", dr("shiftno"))
                cmd.Parameters.AddWithValue("@quedate", quedate)
                cmd.Parameters.AddWithValue("@ptype", dr("ptype").ToString())
                cmd.Parameters.AddWithValue("@chargeable", dr("chargeable"))
                cmd.Parameters.AddWithValue("@remarks", dr("remarks").ToString())
                cmd.ExecuteNonQuery()
                ' Runs only after ExecuteNonQuery succeeds, so the list holds just the rows that
                ' were saved, for example "4,7,9". The function returns this list.
                If saveRecord = "" Then
                    ' The incoming row's sno is recorded here, not the generated one, so the
                    ' caller can match the result to its own rows.
                    saveRecord = dr("sno").ToString
                Else
                    saveRecord = saveRecord & "," & dr("sno").ToString
                End If
                ' Set only after a successful insert. A batch where every row fails skips the web
                ' setup and the success message.
                downloadDoctorNo = True
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next

        If downloadDoctorNo Then
            objweb.Url = WSURL
            ' On a web service proxy, a value of -1 means calls never time out.
            objweb.Timeout = -1
            MessageBox.Show("Record Imported Successfully.")
        End If

        Return saveRecord
    End Function
#End Region

#Region "Appointments"

    ''' <summary>
    ''' The UNION ALL query yields two rows: the number of bookings, and the number of bookings with
    ''' a regno. For example, 40 bookings with 25 registered give ("Total appointment.", 40) and
    ''' ("Total done.", 25).
    ''' </summary>
    Public Function dmGetPatientQueeChart() As DataTable
        Dim st As String
        Dim dtchart As DataTable = New DataTable()
        Dim dtpatientque As DataTable = New DataTable()
        dtchart.Columns.Add("Mask")
        dtchart.Columns.Add("Value")
        st = "select 'Total appointment.' as Mask, count(sno) as Nop from opdpatientque " & _
        "Union All select 'Total done.' as Mask,count(sno) as Nop from opdpatientque where regno  is not null"
        dtpatientque = as_TableDataListInDataTable(st, con)
        ' Rows 0 and 1 are copied into the Mask and Value columns. If no rows come back, callers
        ' get Nothing and must check for it.
        If dtpatientque.Rows.Count > 0 Then
            dtchart.Rows.Add(dtpatientque.Rows(0).Item(0), dtpatientque.Rows(0).Item(1))
            dtchart.Rows.Add(dtpatientque.Rows(1).Item(0), dtpatientque.Rows(1).Item(1))
            Return dtchart
        Else
            Return Nothing
        End If
    End Function
#End Region

    Public Function opdPatientQueMasterList() As DataView
        ' This query includes UFile and leaves state unbracketed.
        Dim st As String = "select regno, Seriestype,  rdate,  rtime,  refdr, name, Parenttype, ParentName, add1, add2, city, state, country, phone1, phone2, phone3, mob, email, age, height, [weight], purpose, sex, pincode, dateofbirth, Occupation, Religion, AutoInc, Maritalstatus, Allergyfrom, AgeText, PatientType, UFile, Qualification, Validtill, DoctorNo, Que, ApproxTime, Cancel, Cdate, Ctime, CRefund, Rcharge, Reason, voucherno,UserName, QStatus from newregistration"
        Dim dt As DataTable = New DataTable("table1")
        Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(st, con)
        da.Fill(dt)
        Dim dv As DataView
        dv = New DataView()
        dv.Table = dt
        ' An empty Sort keeps rows in the order the table was filled.
        dv.Sort = ""
        Return dv
    End Function

    Public Function newRegistration() As DataView

        ' Same source as opdPatientQueMasterList, but without UFile and with [state] in brackets.
        Dim Str As String = "SELECT  regno, Seriestype, rdate, rtime, refdr, name, Parenttype, ParentName, add1, add2, city, [state], country, phone1, phone2, phone3, mob, email, age, height, [weight], purpose, sex, pincode, dateofbirth, Occupation, Religion, AutoInc, Maritalstatus, Allergyfrom, AgeText, PatientType, Qualification, Validtill, DoctorNo, Que, ApproxTime, Cancel, Cdate, Ctime, CRefund, Rcharge, Reason, voucherno, UserName, QStatus FROM    newregistration"
        Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(Str, con)
        Dim dt As DataTable = New DataTable("table1")
        da.Fill(dt)
        Dim dv As DataView
        dv = New DataView()
        dv.Table = dt
        dv.Sort = ""
        Return dv
    End Function
End Class
