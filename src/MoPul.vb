Imports System.Xml
Imports System.Net
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Data.SqlClient

Partial Public Class MoPul
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Credentials and endpoints chosen in Mopul_Load. Every request signs with an MD5 hash of
    ''' username and pass plus a command-specific suffix, and URL_Bill is the endpoint for inquiry,
    ''' payment and status calls.
    ''' </summary>
    Dim username, pass, signature, URL, URL_Bill As String
    Dim Result As String
    Dim InquiryResult As DataTable
    Dim PaymentResponse As String
    ''' <summary>
    ''' Holds the last parsed reply. Each request method loads it and then calls its GET_*_Result
    ''' partner, which reads from it, so the two must run in that order with no other request
    ''' between them.
    ''' </summary>
    Dim doc As XmlDocument
    Dim status As String
    Dim message As String
    ''' <summary>
    ''' Transaction id from the last successful inquiry or payment. Failed payments and status
    ''' checks clear it to empty, and Pay_Postpaid refuses to run while it is empty.
    ''' </summary>
    Dim tr_id As String
    Dim response_code As String
    ''' <summary>
    ''' Maps response codes to Description and Status. It is filled by Create_Response_Dataset
    ''' during load and queried whenever a reply is not a success.
    ''' </summary>
    Dim dtResponse As DataTable

    Friend WithEvents cboTipe As System.Windows.Forms.ComboBox
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtReff_ID_Postpaid As System.Windows.Forms.TextBox
    Friend WithEvents RTBResponse As System.Windows.Forms.RichTextBox
    Friend WithEvents cboCaraBayar As System.Windows.Forms.ComboBox
    Friend WithEvents btnPrabayar As System.Windows.Forms.Button

    ''' <summary>
    ''' Upserts each row of a response table into MoPulPostpaid keyed by ref_id, adding the
    ''' configured PostpaidUpselling once per bill sheet to admin, price and selling_price. Optional
    ''' columns that the response lacks fall back to defaults: reading a missing column throws, and
    ''' the Catch supplies the value instead.
    ''' </summary>
    Private Sub Save_Postpaid(ByVal dt As DataTable)
        Dim objCmd As New SqlCommand
        With objCmd
            .Connection = CONN.Open()
            For Each row As DataRow In dt.Rows

                Dim Lembar As Integer
                Try
                    ' A missing or non-numeric lembar_tagihan counts as one sheet, so the
                    ' upselling amount is still added once.
                    Lembar = Convert.ToInt16(row("lembar_tagihan"))
                Catch ex As Exception
                    Lembar = 1
                End Try
                .Parameters.Clear()
                .Parameters.AddWithValue("@ref_id", row("ref_id"))
                .Parameters.AddWithValue("@tr_id", row("tr_id"))
                .Parameters.AddWithValue("@code", row("code"))
                .Parameters.AddWithValue("@hp", row("hp"))
                .Parameters.AddWithValue("@tr_name", row("tr_name"))
                .Parameters.AddWithValue("@period", row("period"))
                .Parameters.AddWithValue("@nominal", row("nominal"))
                ' Example: with PostpaidUpselling 2500 and three sheets, an admin of 7500 is
                ' stored as 15000, and price and selling_price get the same 7500 added.
                .Parameters.AddWithValue("@admin", row("admin") + (My.Settings.PostpaidUpselling * Lembar))
                Try
                    .Parameters.AddWithValue("@denda", row("denda"))
                Catch ex As Exception
                    .Parameters.AddWithValue("@denda", 0)
                End Try

                .Parameters.AddWithValue("@response_code", row("response_code"))
                .Parameters.AddWithValue("@message", row("message"))
                .Parameters.AddWithValue("@price", row("price") + (My.Settings.PostpaidUpselling * Lembar))
                .Parameters.AddWithValue("@selling_price", row("selling_price") + (My.Settings.PostpaidUpselling * Lembar))
                .Parameters.AddWithValue("@lembar_tagihan", Lembar)
                Dim bayar As String
                Try
                    ' Only the presence of a usable datetime value matters; its content is not
                    ' stored. The payment date written is today, or empty when reading the column
                    ' fails.
                    bayar = row("datetime")
                    .Parameters.AddWithValue("@tgl_bayar", Date.Today.Date.ToString("yyyy-MM-dd"))
                Catch ex As Exception
                    .Parameters.AddWithValue("@tgl_bayar", "")
                End Try

                Try
                    .Parameters.AddWithValue("@noref", row("noref"))
                Catch ex As Exception
                    .Parameters.AddWithValue("@noref", "")
                End Try

                ' tgl_inquiry is used only by the INSERT branch, so an update keeps the row's
                ' original inquiry date.
                .Parameters.AddWithValue("@tgl_inquiry", Date.Today.Date)
                ' The INSERT has no column list, so the values must follow the table's column
                ' order. ref_id sits ninth, and the final empty string fills the last column.
                .CommandText = "IF EXISTS (SELECT * FROM MoPulPostpaid WHERE ref_id=@ref_id) BEGIN UPDATE MoPulPostpaid SET tr_id=@tr_id,code=@code,hp=@hp,tr_name=@tr_name,period=@period,nominal=@nominal,admin=@admin,denda=@denda,response_code=@response_code,message=@message,price=@price,selling_price=@selling_price,lembar_tagihan=@lembar_tagihan,tgl_bayar=@tgl_bayar,noref=@noref WHERE ref_id=@ref_id End Else INSERT INTO MoPulPostpaid VALUES(@tr_id,@code,@hp,@tr_name,@period,@nominal,@admin,@denda,@ref_id,@response_code,@message,@price,@selling_price,@lembar_tagihan,@tgl_bayar,@noref,@tgl_inquiry,'')"
                .ExecuteNonQuery()
            Next
        End With
    End Sub

    ''' <summary>
    ''' Changes only the message of an existing row; if no row has that ref_id, nothing is written.
    ''' </summary>
    Private Sub Save_Pending_Postpaid(ByVal ref_id As String, ByVal message As String)
        Dim objCmd As New SqlCommand
        With objCmd
            .Connection = CONN.Open()
            .Parameters.Clear()
            .Parameters.AddWithValue("@ref_id", ref_id)
            .Parameters.AddWithValue("@message", message)
            .CommandText = "UPDATE MoPulPostpaid SET message=@message WHERE ref_id=@ref_id "
            .ExecuteNonQuery()
        End With
    End Sub

    ''' <summary>
    ''' Stores the current reference id with code 11 and zero amounts so that the id is taken in
    ''' MoPulPostpaid. GET_Reff_Inquiry takes the MAX of that table, so calling it afterwards yields
    ''' the next number.
    ''' </summary>
    Private Sub Save_Empty_Postpaid()
        Dim objCmd As New SqlCommand
        With objCmd
            .Connection = CONN.Open()

            .Parameters.Clear()
            .Parameters.AddWithValue("@ref_id", txtReff_ID_Postpaid.Text)
            .Parameters.AddWithValue("@tr_id", "")
            .Parameters.AddWithValue("@code", cboTipe.Text)
            .Parameters.AddWithValue("@hp", txtNumber.Text)
            .Parameters.AddWithValue("@tr_name", "")
            .Parameters.AddWithValue("@period", "")
            .Parameters.AddWithValue("@nominal", 0)
            .Parameters.AddWithValue("@admin", 0)
            .Parameters.AddWithValue("@denda", 0)
            .Parameters.AddWithValue("@response_code", "11")
            .Parameters.AddWithValue("@message", "DUPLICATE REFF_ID")
            .Parameters.AddWithValue("@price", 0)
            .Parameters.AddWithValue("@selling_price", 0)
            .Parameters.AddWithValue("@lembar_tagihan", 0)
            .Parameters.AddWithValue("@tgl_bayar", "")
            .Parameters.AddWithValue("@noref", "")

            .Parameters.AddWithValue("@tgl_inquiry", Date.Today.Date)
            .CommandText = "IF EXISTS (SELECT * FROM MoPulPostpaid WHERE ref_id=@ref_id) BEGIN UPDATE MoPulPostpaid SET tr_id=@tr_id,code=@code,hp=@hp,tr_name=@tr_name,period=@period,nominal=@nominal,admin=@admin,denda=@denda,response_code=@response_code,message=@message,price=@price,selling_price=@selling_price,lembar_tagihan=@lembar_tagihan,tgl_bayar=@tgl_bayar,noref=@noref WHERE ref_id=@ref_id End Else INSERT INTO MoPulPostpaid VALUES(@tr_id,@code,@hp,@tr_name,@period,@nominal,@admin,@denda,@ref_id,@response_code,@message,@price,@selling_price,@lembar_tagihan,@tgl_bayar,@noref,@tgl_inquiry,'')"
            .ExecuteNonQuery()


        End With
    End Sub

    ''' <summary>
    ''' Refreshes the local PDAM price list. It signs with the "pl" suffix, posts a pricelist
    ''' request for all statuses, and reads the reply into a DataSet. It then replaces every row of
    ''' MoPulPriceListPDAM with the first inferred table and returns Nothing.
    ''' </summary>
    Function GetPriceList_PDAM()
        Using md5Hash As MD5 = MD5.Create()
            signature = GetMd5Hash(md5Hash, username + pass + "pl")
        End Using

        Dim sreader As String = _
               "<?xml version=""1.0""?>" & vbCrLf & _
                "<mp>" & vbCrLf & _
                "<commands>pricelist-pasca</commands>" & vbCrLf & _
                "<username>" & username & "</username>" & vbCrLf & _
                "<sign>" & signature & "</sign>" & vbCrLf & _
                "<status>all</status>" & vbCrLf & _
                "<province>bali</province>" & vbCrLf & _
                "</mp>"

        Dim request As HttpWebRequest = DirectCast(WebRequest.Create("http://13.251.152.220:8999/api/v1/bill/check/pdam"), HttpWebRequest)
        Dim postData As String = sreader
        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(postData)
        request.Method = "POST"
        request.ContentType = "application/xml"
        request.ContentLength = bytes.Length
        request.Timeout = 30000

        Using requestStream As Stream = request.GetRequestStream()
            requestStream.Write(bytes, 0, bytes.Length)
        End Using

        Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)

        Dim doc As New XmlDocument()
        Dim reader As XmlTextReader = Nothing
        reader = New XmlTextReader(response.GetResponseStream())
        ' With no resolver, the reader does not fetch external DTDs or entities named in the
        ' reply.
        reader.XmlResolver = Nothing
        doc.Load(reader)

        Dim nodeReader As New XmlNodeReader(doc)
        Dim dsPriceList As New DataSet
        ' ReadXml infers tables from the XML shape, and Tables(0) is taken as the list of price
        ' entries. The reply's first repeating element must therefore carry code, name, status,
        ' fee, komisi, type and province.
        dsPriceList.ReadXml(nodeReader)
        Dim dtPriceList As DataTable = dsPriceList.Tables(0)

        Dim objcmd As New SqlCommand
        With objcmd
            .Connection = CONN.Open()
            ' The table is emptied before inserting, so afterwards the local list holds only what
            ' this reply returned.
            .CommandText = "DELETE FROM MoPulPriceListPDAM"
            .ExecuteNonQuery()
        End With

        For Each row As DataRow In dtPriceList.Rows
            With objcmd
                .Parameters.Clear()
                .Parameters.AddWithValue("@code", row("code"))
                .Parameters.AddWithValue("@name", row("name"))
                .Parameters.AddWithValue("@status", row("status"))
                ' Fee and komisi arrive as text and are converted to Decimal before binding.
                .Parameters.AddWithValue("@fee", Convert.ToDecimal(row("fee")))
                .Parameters.AddWithValue("@komisi", Convert.ToDecimal(row("komisi")))
                .Parameters.AddWithValue("@type", row("type"))
                .Parameters.AddWithValue("@province", row("province"))
                .CommandText = "INSERT INTO MoPulPriceListPDAM VALUES(@code,@name,@status,@fee,@komisi,@type,@province)"
                .ExecuteNonQuery()
            End With
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Follows the same flow as the PDAM refresh, with three differences: it asks only for active
    ''' entries, posts to the general check path and writes to MoPulPriceListPBB. It stores an empty
    ''' province because this request names none.
    ''' </summary>
    Function GetPriceList_PBB()
        Using md5Hash As MD5 = MD5.Create()
            signature = GetMd5Hash(md5Hash, username + pass + "pl")
        End Using

        Dim sreader As String = _
                "<?xml version=""1.0""?>" & vbCrLf & _
                "<mp>" & vbCrLf & _
                "<commands>pricelist-pasca</commands>" & vbCrLf & _
                "<username>" & username & "</username>" & vbCrLf & _
                "<sign>" & signature & "</sign>" & vbCrLf & _
                "<status>active</status>" & vbCrLf & _
                "</mp>"

        Dim request As HttpWebRequest = DirectCast(WebRequest.Create("http://13.251.152.220:8999/api/v1/bill/check/"), HttpWebRequest)
        Dim postData As String = sreader
        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(postData)
        request.Method = "POST"
        request.ContentType = "application/xml"
        request.ContentLength = bytes.Length
        request.Timeout = 30000

        Using requestStream As Stream = request.GetRequestStream()
            requestStream.Write(bytes, 0, bytes.Length)
        End Using

        Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)

        Dim doc As New XmlDocument()
        Dim reader As XmlTextReader = Nothing
        reader = New XmlTextReader(response.GetResponseStream())
        reader.XmlResolver = Nothing
        doc.Load(reader)

        Dim nodeReader As New XmlNodeReader(doc)
        Dim dsPriceList As New DataSet
        dsPriceList.ReadXml(nodeReader)
        Dim dtPriceList As DataTable = dsPriceList.Tables(0)

        Dim objcmd As New SqlCommand
        With objcmd
            .Connection = CONN.Open()
            .CommandText = "DELETE FROM MoPulPriceListPBB"
            .ExecuteNonQuery()
        End With

        For Each row As DataRow In dtPriceList.Rows
            With objcmd
                .Parameters.Clear()
                .Parameters.AddWithValue("@code", row("code"))
                .Parameters.AddWithValue("@name", row("name"))
                .Parameters.AddWithValue("@status", row("status"))
                .Parameters.AddWithValue("@fee", Convert.ToDecimal(row("fee")))
                .Parameters.AddWithValue("@komisi", Convert.ToDecimal(row("komisi")))
                .Parameters.AddWithValue("@type", row("type"))
                .Parameters.AddWithValue("@province", "")
                .CommandText = "INSERT INTO MoPulPriceListPBB VALUES(@code,@name,@status,@fee,@komisi,@type,@province)"
                .ExecuteNonQuery()
            End With
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Builds the next reference id as KodeCabang + IDKomputer + yyMMdd + a four-digit sequence.
    ''' The sequence continues from the highest stored ref_id that shares today's prefix and starts
    ''' at 1 when none exists.
    ''' </summary>
    Public Sub GET_Reff_Inquiry()
        Dim cmd As New SqlCommand("SELECT MAX([Ref_ID]) AS MaxID FROM MoPulPostpaid WHERE Ref_ID LIKE @prefix", CONN.Open())
        cmd.Parameters.AddWithValue("@prefix", My.Settings.KodeCabang + My.Settings.IDKomputer + Format(Today, "yyMMdd") + "%")
        Dim dbValue As Object = cmd.ExecuteScalar()
        Dim cnt As Integer
        Dim tmp, urutan As String
        ' MAX over no rows gives DBNull, so the first id of the day gets sequence 1, written as
        ' 0001.
        If dbValue Is DBNull.Value Then
            cnt = 1
            urutan = 1
        Else
            ' The stored id is cut after its first eight characters, and the rest is converted to
            ' the counter. Example: if the remainder is 0041, cnt becomes 41, then 42, and the
            ' padding below turns it into 0042.
            cnt = dbValue.Remove(0, 8)
            cnt += 1
            urutan = cnt.ToString
        End If
        Dim panjang As Integer = urutan.Length
        ' Left-pads the sequence to four digits; a two-digit count such as 42 gets 00 in front.
        If panjang = 1 Then
            tmp = "000"
        ElseIf panjang = 2 Then
            tmp = "00"
        ElseIf panjang = 3 Then
            tmp = "0"
        ElseIf panjang = 4 Then
            tmp = ""
        End If

        urutan = (My.Settings.KodeCabang + "") + My.Settings.IDKomputer + Format(Date.Today, "yyMMdd") + tmp + cnt.ToString
        Me.txtReff_ID_Postpaid.Text = urutan
    End Sub

    ''' <summary>
    ''' Sends an inq-pasca request for the given product code, the number in txtNumber and the
    ''' current reference id, signed with that id, then hands the reply to GET_Inquiry_Result.
    ''' Returns the parsed table on success and Nothing on failure.
    ''' </summary>
    Private Function Inquiry_Postpaid(ByVal CODE As String)
        Dim gRef_id As String = txtReff_ID_Postpaid.Text
        With Me
            Using md5Hash As MD5 = MD5.Create()
                signature = GetMd5Hash(md5Hash, username + pass + gRef_id)
            End Using

            Dim sreader As String = _
                "<?xml version=""1.0""?>" & vbCrLf & _
                "<mp>" & vbCrLf & _
                "<commands>inq-pasca</commands>" & vbCrLf & _
                "<username>" & username & "</username>" & vbCrLf & _
                "<code>" & CODE & "</code>" & vbCrLf & _
                "<hp>" & txtNumber.Text & "</hp>" & vbCrLf & _
                "<ref_id>" & gRef_id & "</ref_id>" & vbCrLf & _
                "<sign>" & signature & "</sign>" & vbCrLf & _
                "<month>1</month>" & vbCrLf & _
                "</mp>"

            ' Any exception, whether from the network, parsing or the saving inside
            ' GET_Inquiry_Result, leaves no result and is shown only with the fixed text in
            ' RTBResponse.
            Try
                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(URL_Bill), HttpWebRequest)
                Dim postData As String = sreader

                Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(postData)
                request.Method = "POST"
                request.ContentType = "application/xml"
                request.ContentLength = bytes.Length
                request.Timeout = 30000

                Using requestStream As Stream = request.GetRequestStream()
                    requestStream.Write(bytes, 0, bytes.Length)
                End Using

                Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)

                doc = New XmlDocument()
                Dim reader As XmlTextReader = Nothing

                reader = New XmlTextReader(response.GetResponseStream())
                reader.XmlResolver = Nothing
                doc.Load(reader)
                response.Close()

                ' Must follow the load above, since it reads the reply from the shared doc field.
                GET_Inquiry_Result(CODE)

            Catch ex As Exception
                InquiryResult = Nothing
                Me.RTBResponse.Text = "KONEKSI ERROR"
            End Try

            Return InquiryResult
        End With
    End Function

    Private Sub GET_Inquiry_Result(ByVal CODE As String)
        ' The first response_code element anywhere in the reply decides the branch.
        response_code = doc.DocumentElement.GetElementsByTagName("response_code")(0).InnerText.ToString()

        ' The String is compared with the number 0, so VB converts it numerically and both 0 and
        ' 00 count as success.
        If response_code = 0 Then
            ' Keeps the transaction id in the field so that the result form and a later payment
            ' can use it.
            tr_id = doc.DocumentElement.GetElementsByTagName("tr_id")(0).InnerText.ToString()

            Dim nodeReader As New XmlNodeReader(doc)
            Dim dsInuiryResult As New DataSet
            dsInuiryResult.ReadXml(nodeReader)

            ' The first inferred table is the inquiry detail. It is both returned to the caller
            ' and upserted before the result form opens.
            InquiryResult = dsInuiryResult.Tables(0)

            Save_Postpaid(dsInuiryResult.Tables(0))

            ' Shown inside the MDI parent with the product code echoed by the reply.
            ' Read_MoPulPostpaid is called after Save_Postpaid has written the row.
            With Postpaid_Result
                .MdiParent = MDI_Parent
                .CODE = doc.DocumentElement.GetElementsByTagName("code")(0).InnerText.ToString()
                .Text = "INQUIRY " + cboTipe.Text
                .str_id = tr_id
                .Show()
                .BringToFront()
                .Read_MoPulPostpaid(tr_id, Me.txtReff_ID_Postpaid.Text)
            End With
        Else
            Try
                ' Failure replies may lack tr_id; reading it then throws, and tr_id is set to
                ' empty.
                tr_id = doc.DocumentElement.GetElementsByTagName("tr_id")(0).InnerText.ToString()
            Catch ex As Exception
                tr_id = ""
            End Try

            ' A code missing from the response table shows the code itself, and no earlier table.
            InquiryResult = Nothing
            Result = "Kode " & response_code
            Dim dr As DataRow()
            ' Filters dtResponse by code. When several rows match, the last one's text is shown.
            dr = dtResponse.Select("Code='" & response_code & "'")

            For Each drv As DataRow In dr
                Result = drv("Description") & vbCrLf & "Status : " & drv("Status")
            Next

            RTBResponse.Text = Result

            ' Code 11 marks the reference id as already used. Saving it and generating a new one
            ' lets the next inquiry go out with a fresh id.
            If response_code = "11" Then
                Save_Empty_Postpaid()
                GET_Reff_Inquiry()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pays a previously inquired bill. It rejects an empty tr_id, signs with the tr_id, posts
    ''' pay-pasca and lets GET_Payment_Result set the answer. Returns SUKSES, PENDING, the text for
    ''' a failure code, or Nothing when the guard stops it. No Try surrounds the request, so network
    ''' and parse errors reach the caller.
    ''' </summary>
    Public Function Pay_Postpaid(ByVal tr_id As String, ByVal ref_id_pending As String)
        If tr_id = "" Then
            MsgBox("Mohon Lakukan Cek Pembayaran Terlebih Dahulu")
            Return Nothing
        End If
        Using md5Hash As MD5 = MD5.Create()
            signature = GetMd5Hash(md5Hash, username + pass + tr_id)
        End Using

        Dim sreader As String = _
                "<?xml version=""1.0""?>" & vbCrLf & _
                "<mp>" & vbCrLf & _
                "<commands>pay-pasca</commands>" & vbCrLf & _
                "<username>" & username & "</username>" & vbCrLf & _
                "<tr_id>" & tr_id & "</tr_id>" & vbCrLf & _
                "<sign>" & signature & "</sign>" & vbCrLf & _
                "</mp>"

        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(URL_Bill), HttpWebRequest)
        Dim postData As String = sreader

        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(postData)
        request.Method = "POST"
        request.ContentType = "application/xml"
        request.ContentLength = bytes.Length
        request.Timeout = 30000

        Using requestStream As Stream = request.GetRequestStream()
            requestStream.Write(bytes, 0, bytes.Length)
        End Using

        Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
        doc = New XmlDocument()
        Dim reader As XmlTextReader = Nothing

        reader = New XmlTextReader(response.GetResponseStream())
        reader.XmlResolver = Nothing
        doc.Load(reader)
        response.Close()

        ' ref_id_pending is passed along so that a pending reply can be marked against the row it
        ' belongs to.
        GET_Payment_Result(ref_id_pending)

        Return PaymentResponse
    End Function

    Private Sub GET_Payment_Result(ByVal ref_id_pending As String)
        response_code = doc.DocumentElement.GetElementsByTagName("response_code")(0).InnerText.ToString()


        ' Unlike the inquiry check, this is a string comparison, so only the exact text 00 counts
        ' as success.
        If response_code = "00" Then
            tr_id = doc.DocumentElement.GetElementsByTagName("tr_id")(0).InnerText.ToString()
            Dim nodeReader As New XmlNodeReader(doc)
            Dim dsPaymentResult As New DataSet
            dsPaymentResult.ReadXml(nodeReader)
            PaymentResponse = "SUKSES"
            ' The reply table is upserted by its own ref_id. This overwrites the inquiry row with
            ' payment data, and with today's payment date when the reply has a datetime value.
            Save_Postpaid(dsPaymentResult.Tables(0))

        ElseIf response_code = "05" Or response_code = "39" Or response_code = "201" Then
            PaymentResponse = "PENDING"
            Save_Pending_Postpaid(ref_id_pending, "PENDING")
        Else
            ' Clearing tr_id means a new inquiry is needed before Pay_Postpaid will run again.
            tr_id = ""
            ' A code missing from the response table answers with the code, not an earlier answer.
            PaymentResponse = "Kode " & response_code
            Dim dr As DataRow()
            dr = dtResponse.Select("Code='" & response_code & "'")
            For Each drv As DataRow In dr
                PaymentResponse = drv("Description") & vbCrLf & drv("Status")
            Next

        End If
    End Sub

    ''' <summary>
    ''' Asks the service for the state of a reference id, signed with the fixed "cs" suffix, and
    ''' returns the same kinds of answers as a payment. Here any exception is caught, and its
    ''' message is returned as the answer.
    ''' </summary>
    Public Function Cek_StatusPostpaid(ByVal ref_id As String)
        If ref_id = "" Then
            MsgBox("Ref_ID NOT Found")
            Return Nothing
        End If
        Using md5Hash As MD5 = MD5.Create()
            signature = GetMd5Hash(md5Hash, username + pass + "cs")
        End Using

        Dim sreader As String = _
                "<?xml version=""1.0""?>" & vbCrLf & _
                "<mp>" & vbCrLf & _
                "<commands>checkstatus</commands>" & vbCrLf & _
                "<username>" & username & "</username>" & vbCrLf & _
                "<ref_id>" & ref_id & "</ref_id>" & vbCrLf & _
                "<sign>" & signature & "</sign>" & vbCrLf & _
                "</mp>"
        Try
            Dim request As HttpWebRequest = DirectCast(WebRequest.Create(URL_Bill), HttpWebRequest)
            Dim postData As String = sreader

            Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(postData)
            request.Method = "POST"
            request.ContentType = "application/xml"
            request.ContentLength = bytes.Length
            request.Timeout = 30000

            Using requestStream As Stream = request.GetRequestStream()
                requestStream.Write(bytes, 0, bytes.Length)
            End Using

            Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            doc = New XmlDocument()
            Dim reader As XmlTextReader = Nothing

            reader = New XmlTextReader(response.GetResponseStream())
            reader.XmlResolver = Nothing
            doc.Load(reader)
            response.Close()

            GET_Status_Result(ref_id)
        Catch ex As Exception
            PaymentResponse = ex.Message
        End Try

        Return PaymentResponse
    End Function

    ''' <summary>
    ''' Mirrors GET_Payment_Result, except that a pending status writes nothing to the database.
    ''' </summary>
    Private Sub GET_Status_Result(ByVal ref_id_pending As String)
        response_code = doc.DocumentElement.GetElementsByTagName("response_code")(0).InnerText.ToString()

        If response_code = "00" Then

            tr_id = doc.DocumentElement.GetElementsByTagName("tr_id")(0).InnerText.ToString()

            Dim nodeReader As New XmlNodeReader(doc)
            Dim dsPaymentResult As New DataSet
            dsPaymentResult.ReadXml(nodeReader)
            PaymentResponse = "SUKSES"
            ' A late success is saved the same way as a direct payment, so the stored row gains
            ' the payment data.
            Save_Postpaid(dsPaymentResult.Tables(0))

        ElseIf response_code = "05" Or response_code = "39" Or response_code = "201" Then
            PaymentResponse = "PENDING"

        Else
            tr_id = ""
            ' A code missing from the response table answers with the code, not an earlier answer.
            PaymentResponse = "Kode " & response_code
            Dim dr As DataRow()
            dr = dtResponse.Select("Code='" & response_code & "'")
            For Each drv As DataRow In dr
                PaymentResponse = drv("Description") & vbCrLf & drv("Status")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Marks the current reference id as used and moves on to the next one.
    ''' </summary>
    Private Sub btnNewReff_ID_Postpaid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewReff_ID_Postpaid.Click
        Save_Empty_Postpaid()
        GET_Reff_Inquiry()
    End Sub

    ''' <summary>
    ''' The order of steps matters. Reference ids are generated first, then credentials and
    ''' endpoints are picked and the prepaid button is clicked. Last, the response code table that
    ''' every failure lookup depends on is built.
    ''' </summary>
    Private Sub Mopul_Load() Handles MyBase.Load
        Me.Cursor = Cursors.Default
        GET_Reff()
        GET_Reff_Inquiry()
        txtNumber.Select()

        ' Dev mode switches to fixed test credentials and test endpoints; otherwise all four
        ' values come from settings.
        If My.Settings.PPOB_DevMode = False Then
            username = My.Settings.MoPulUser
            pass = My.Settings.MoPulKey
            URL = My.Settings.PPOB_URL
            URL_Bill = My.Settings.PPOB_URL_Bill
        Else
            username = "<MOBILEPULSA_TEST_USERNAME>"
            pass = "<MOBILEPULSA_TEST_KEY>"
            URL = "https://testprepaid.mobilepulsa.net/v1/legacy/index"
            URL_Bill = "https://testpostpaid.mobilepulsa.net/api/v1/bill/check"
        End If

        ' Runs the prepaid button's Click handler as if clicked, after the credentials and
        ' endpoints are set.
        btnPrabayar.PerformClick()
        Create_Response_Dataset()

        ' Fills the payment method choices and selects the first, Kas, by default.
        With cboCaraBayar
            .Items.Clear()
            .Items.Add("Kas")
            .Items.Add("Tabungan")
            .SelectedItem = cboCaraBayar.Items(0)
        End With
    End Sub


End Class
