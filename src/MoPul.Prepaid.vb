''' <summary>
''' The provider calls of the prepaid side (balance, price list, top-up, status check) and the
''' booking of a purchase: MoPul_Transaksi, and a debit of the member's savings when the purchase
''' is paid from savings. A purchase the provider refuses is not booked.
''' </summary>
Partial Public Class MoPul

    ''' <summary>Reference of the current top-up; Prepaid_List sets it before CEK_Status.</summary>
    Public Reff_ID As String = ""

    ''' <summary>
    ''' Next top-up reference: KodeCabang &amp; IDKomputer &amp; yyMMdd &amp; a 4-digit sequence, the
    ''' rule GET_Reff_Inquiry uses for bills, counted over MoPulPrepaid.
    ''' </summary>
    Sub GET_Reff()
        Dim Prefix As String = My.Settings.KodeCabang & My.Settings.IDKomputer & Format(Today, "yyMMdd")
        Dim cmd As New SqlCommand("SELECT MAX(ref_id) FROM MoPulPrepaid WHERE ref_id LIKE @prefix", CONN.Open)
        cmd.Parameters.AddWithValue("@prefix", Prefix & "%")
        Dim Last As Object = cmd.ExecuteScalar
        Dim Urut As Integer = 1
        If Not IsDBNull(Last) AndAlso Last IsNot Nothing Then Urut = Val(CStr(Last).Remove(0, Prefix.Length)) + 1
        Reff_ID = Prefix & Urut.ToString("0000")
        CONN.Close()
    End Sub

    ''' <summary>Posts one command to the provider and returns its XML answer.</summary>
    Private Function Kirim(ByVal Alamat As String, ByVal Isi As String) As XmlDocument
        Dim bytes As Byte() = Encoding.ASCII.GetBytes("<?xml version=""1.0""?>" & vbCrLf & "<mp>" & vbCrLf & Isi & "</mp>")
        Dim request As Net.HttpWebRequest = DirectCast(Net.WebRequest.Create(Alamat), Net.HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "application/xml"
        request.ContentLength = bytes.Length
        request.Timeout = 30000
        Using requestStream As Stream = request.GetRequestStream()
            requestStream.Write(bytes, 0, bytes.Length)
        End Using
        Dim Jawaban As New XmlDocument With {.XmlResolver = Nothing}
        Using response As Net.WebResponse = request.GetResponse()
            Jawaban.Load(response.GetResponseStream())
        End Using
        Return Jawaban
    End Function

    Private Function Tag(ByVal Nama As String, ByVal Nilai As String) As String
        Return "<" & Nama & ">" & Security.SecurityElement.Escape(Nilai & "") & "</" & Nama & ">" & vbCrLf
    End Function

    ''' <summary>The text of the first element of that name in the answer, or "".</summary>
    Private Function Nilai(ByVal Jawaban As XmlDocument, ByVal Nama As String) As String
        Dim Nodes As XmlNodeList = Jawaban.GetElementsByTagName(Nama)
        If Nodes.Count = 0 Then Return ""
        Return Nodes(0).InnerText
    End Function

    Private Function Sign(ByVal X As String) As String
        Using md5Hash As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            Return GetMd5Hash(md5Hash, username + pass + X)
        End Using
    End Function

    Private Function Angka(ByVal Teks As String) As Double
        If IsNumeric(Teks) Then Return CDbl(Teks)
        Return 0
    End Function

    ''' <summary>The deposit left with the provider.</summary>
    Function CheckBalance() As String
        Try
            Dim Jawaban As XmlDocument = Kirim(URL, "<commands>balance</commands>" & vbCrLf & Tag("username", username) & Tag("sign", Sign("bl")))
            balance = Nilai(Jawaban, "balance")
            Return Format(Angka(balance), "###,##0") & vbCrLf & Nilai(Jawaban, "message")
        Catch ex As Exception
            Return "KONEKSI ERROR"
        End Try
    End Function

    ''' <summary>Reads status (1 sukses, 0 proses, otherwise gagal), message, tr_id and sn.</summary>
    Private Function Baca_Prepaid(ByVal Jawaban As XmlDocument) As String
        status = Nilai(Jawaban, "status")
        message = Nilai(Jawaban, "message")
        tr_id = Nilai(Jawaban, "tr_id")
        sn = Nilai(Jawaban, "sn")
        Dim Teks As String = If(status = "1", "SUKSES", If(status = "0", "PROSES", "GAGAL"))
        Return message & vbCrLf & "Status : " & Teks & vbCrLf & "Ref ID : " & Reff_ID & If(sn = "", "", vbCrLf & "SN : " & sn)
    End Function

    ''' <summary>
    ''' Sends the top-up of txtKodePulsa to txtNumber under a new reference and stores the answer.
    ''' An answer still in process is checked again by TimerCekStatus.
    ''' </summary>
    Function Topup() As String
        GET_Reff()
        status = ""
        Dim Hasil As String
        Try
            Hasil = Baca_Prepaid(Kirim(URL, "<commands>topup</commands>" & vbCrLf & Tag("username", username) & Tag("ref_id", Reff_ID) &
                                 Tag("hp", txtNumber.Text) & Tag("pulsa_code", txtKodePulsa.Text) & Tag("sign", Sign(Reff_ID))))
        Catch ex As Exception
            Return "KONEKSI ERROR"
        End Try
        SAVE_Trx("INSERT")
        If status = "0" Then
            CekCount = 0
            TimerCekStatus.Start()
        End If
        Return Hasil
    End Function

    ''' <summary>
    ''' Asks the provider for the state of the top-up Reff_ID. An automatic check stops the timer once
    ''' the answer is final or after ten checks, and stores the final answer itself.
    ''' </summary>
    Function CekStatusPrepaid(ByVal Source As String) As String
        status = ""
        Dim Hasil As String
        Try
            Hasil = Baca_Prepaid(Kirim(URL, "<commands>inquiry</commands>" & vbCrLf & Tag("username", username) & Tag("ref_id", Reff_ID) & Tag("sign", Sign(Reff_ID))))
        Catch ex As Exception
            Hasil = "KONEKSI ERROR"
        End Try
        If Source = "Auto" AndAlso (status <> "0" OrElse CekCount >= 10) Then
            TimerCekStatus.Stop()
            SAVE_Trx("UPDATE")
        End If
        Return Hasil
    End Function

    ''' <summary>
    ''' INSERT stores the first answer to a top-up and books the purchase unless it was refused;
    ''' UPDATE stores a later answer for the same reference. Nothing is stored without an answer.
    ''' </summary>
    Sub SAVE_Trx(ByVal Mode As String)
        If status = "" Then Exit Sub
        Dim cmd As New SqlCommand
        With cmd
            .Connection = CONN.Open
            .Parameters.AddWithValue("@ref_id", Reff_ID)
            .Parameters.AddWithValue("@tr_id", tr_id & "")
            .Parameters.AddWithValue("@status", status)
            .Parameters.AddWithValue("@message", message & "")
            .Parameters.AddWithValue("@sn", sn & "")
            If Mode = "INSERT" Then
                .Parameters.AddWithValue("@code", txtKodePulsa.Text)
                .Parameters.AddWithValue("@hp", txtNumber.Text)
                .Parameters.AddWithValue("@price", Angka(txtHPP.Text))
                .Parameters.AddWithValue("@selling_price", Angka(txtHarga.Text))
                .Parameters.AddWithValue("@tgl", Today)
                .Parameters.AddWithValue("@No_ID", txtNo_ID.Text)
                .CommandText = "INSERT INTO MoPulPrepaid (ref_id,tr_id,code,hp,price,selling_price,status,message,sn,tgl,No_ID) VALUES(@ref_id,@tr_id,@code,@hp,@price,@selling_price,@status,@message,@sn,@tgl,@No_ID)"
            Else
                .CommandText = "UPDATE MoPulPrepaid SET tr_id=@tr_id,status=@status,message=@message,sn=@sn WHERE ref_id=@ref_id"
            End If
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("ERROR SAVE_Trx " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End With
        CONN.Close()
        If Mode = "INSERT" And (status = "1" Or status = "0") Then
            Book_Trx(tr_id, txtKodePulsa.Text, Angka(txtHPP.Text), Angka(txtHarga.Text))
        End If
    End Sub

    ''' <summary>
    ''' Books a purchase the provider accepted: from savings, a debit on txtNo_Rek (txtHarga, leaving
    ''' txtSaldo); then the MoPul_Transaksi row.
    ''' </summary>
    Sub Book_Trx(ByVal No As String, ByVal Kode As String, ByVal HPP As Double, ByVal Harga As Double)
        If cboCaraBayar.Text = "Tabungan" Then
            GET_NUM()
            INS_NUM()
            UPDATE_Transaksi()
        Else
            txtNo_Trx.Text = ""
        End If
        INSERT_Transaksi(No, cboTipe.Text, Kode, HPP, Harga, Harga - HPP, txtNo_Rek.Text, txtNo_Trx.Text)
        CONN.Close()
        LOG("Insert", "PPOB", No, Harga, cboTipe.Text & " " & Kode)
    End Sub

    ''' <summary>
    ''' Pays an inquired bill (Postpaid_Result, Postpaid_List). From savings the balance is checked
    ''' first. The purchase is booked only when the provider answers paid or pending. Returns the
    ''' provider's answer.
    ''' </summary>
    Public Function Bayar(ByVal tr_id As String, ByVal ref_id As String, ByVal Kode As String, ByVal HPP As Double, ByVal Harga As Double) As String
        txtHarga.Text = Format(CDec(Harga), "###,##0")
        txtHPP.Text = HPP
        If cboCaraBayar.Text = "Tabungan" Then
            HITUNG_Saldo(Harga)
            If Not isSaldoCukup Then Return ""
        Else
            isSaldoCukup = True
        End If
        response_code = ""
        PaymentResponse = ""
        Try
            Pay_Postpaid(tr_id, ref_id)
        Catch ex As Exception
            Return "KONEKSI ERROR"
        End Try
        If response_code = "" Then Return ""
        If response_code = "00" Or response_code = "05" Or response_code = "39" Or response_code = "201" Then
            Book_Trx(tr_id, Kode, HPP, Harga)
        End If
        Return PaymentResponse
    End Function

    ''' <summary>
    ''' Reloads the prepaid prices into MoPulPriceList (Harga = provider price + the upselling of
    ''' PLN or of credit) and the bill products into MopulPricelistPostpaid.
    ''' </summary>
    Sub GetPriceList()
        Try
            Dim Jawaban As XmlDocument = Kirim(URL, "<commands>pricelist</commands>" & vbCrLf & Tag("username", username) & Tag("sign", Sign("pl")))
            Dim cmd As New SqlCommand("DELETE FROM MoPulPriceList", CONN.Open)
            cmd.ExecuteNonQuery()
            For Each Baris As XmlElement In Jawaban.GetElementsByTagName("pricelist")
                Dim HPP As Double = Angka(Baris("price").InnerText)
                Dim Upselling As Decimal = If(Baris("type").InnerText = "pln", My.Settings.PLNUpselling, My.Settings.PulsaUpselling)
                cmd = New SqlCommand("INSERT INTO MoPulPriceList (Kode,Nama,Harga,HPP,Tipe) VALUES(@Kode,@Nama,@Harga,@HPP,@Tipe)", CONN.Open)
                cmd.Parameters.AddWithValue("@Kode", Baris("code").InnerText)
                cmd.Parameters.AddWithValue("@Nama", Baris("name").InnerText)
                cmd.Parameters.AddWithValue("@Harga", HPP + Upselling)
                cmd.Parameters.AddWithValue("@HPP", HPP)
                cmd.Parameters.AddWithValue("@Tipe", Baris("type").InnerText)
                cmd.ExecuteNonQuery()
            Next
            Jawaban = Kirim(URL_Bill, "<commands>pricelist-pasca</commands>" & vbCrLf & Tag("username", username) & Tag("sign", Sign("pl")) & Tag("status", "active"))
            cmd = New SqlCommand("DELETE FROM MopulPricelistPostpaid", CONN.Open)
            cmd.ExecuteNonQuery()
            For Each Baris As XmlElement In Jawaban.GetElementsByTagName("pasca")
                cmd = New SqlCommand("INSERT INTO MopulPricelistPostpaid (Code,Nama,Type) VALUES(@Code,@Nama,@Type)", CONN.Open)
                cmd.Parameters.AddWithValue("@Code", Baris("code").InnerText)
                cmd.Parameters.AddWithValue("@Nama", Baris("name").InnerText)
                cmd.Parameters.AddWithValue("@Type", Baris("type").InnerText)
                cmd.ExecuteNonQuery()
            Next
            RTBResponse.Text = "Daftar harga diperbarui."
        Catch ex As Exception
            RTBResponse.Text = "KONEKSI ERROR" & vbCrLf & ex.Message
        End Try
        CONN.Close()
    End Sub

End Class
