' Stand-in for the PPOB provider (phone credit and bill payments) and for the maker's update
' server: neither can be had here. A console program listening on 127.0.0.1 that answers what
' MoPul posts (XML <mp><commands>...</commands>...</mp>) and the update check, each answer built
' from the request. Payments and top-ups are always answered as not paid.
'
' Start:  mono PPOB.exe [port=8999] [lattest=0] [link=...] [note=...] [balance=1000000]
'   lattest/link/note are what the update check answers; a GET of /download/<name> returns a
'   small file, so a link such as http://127.0.0.1:8999/download/Update.zip can be downloaded.
Public Module Provider

    Private Port As String = "8999"
    Private Lattest As String = "0"
    Private Link As String = ""
    Private Note As String = ""
    Private Balance As String = "1000000"
    Private Counter As Integer

    Public Sub Main(ByVal args() As String)
        Start(args)
        Console.WriteLine("PPOB stand-in listening on http://127.0.0.1:" & Port & "/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Reads the start arguments and starts listening on a background thread.</summary>
    Public Function Start(ByVal args() As String) As HttpListener
        For Each Arg As String In args
            Dim i As Integer = Arg.IndexOf("="c)
            If i < 1 Then Continue For
            Dim Value As String = Arg.Substring(i + 1)
            Select Case Arg.Substring(0, i).ToLower
                Case "port" : Port = Value
                Case "lattest" : Lattest = Value
                Case "link" : Link = Value
                Case "note" : Note = Value
                Case "balance" : Balance = Value
            End Select
        Next
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Listener.Start()
        Dim Worker As New Threading.Thread(Sub()
                                               Do While Listener.IsListening
                                                   Dim Context As HttpListenerContext
                                                   Try
                                                       Context = Listener.GetContext()
                                                   Catch ex As Exception
                                                       Exit Do
                                                   End Try
                                                   Answer(Context)
                                               Loop
                                           End Sub)
        Worker.IsBackground = True
        Worker.Start()
        Return Listener
    End Function

    Private Sub Answer(ByVal Context As HttpListenerContext)
        Dim Path As String = Context.Request.Url.AbsolutePath
        Dim Body As String
        Dim Kind As String = "application/xml"
        Try
            If Path.StartsWith("/api/updater/") Then
                Kind = "application/json"
                Body = "{""lattest"":""" & Json(Lattest) & """,""link"":""" & Json(Link) & """,""note"":""" & Json(Note) & """}"
            ElseIf Path.StartsWith("/download/") Then
                Kind = "application/octet-stream"
                Body = "Stand-in update file " & Path.Substring(10) & " (version " & Lattest & ")"
            Else
                Dim Request As New XmlDocument With {.XmlResolver = Nothing}
                Using Reader As New StreamReader(Context.Request.InputStream)
                    Request.LoadXml(Reader.ReadToEnd)
                End Using
                Body = "<?xml version=""1.0""?>" & vbLf & "<mp>" & Reply(Request) & "</mp>"
            End If
            Console.WriteLine(Context.Request.HttpMethod & " " & Path)
        Catch ex As Exception
            Body = "<?xml version=""1.0""?>" & vbLf & "<mp>" & Tag("response_code", "400") & Tag("message", ex.Message) & "</mp>"
        End Try
        Dim Bytes As Byte() = Encoding.UTF8.GetBytes(Body)
        Context.Response.ContentType = Kind
        Context.Response.ContentLength64 = Bytes.Length
        Context.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
        Context.Response.Close()
    End Sub

    ''' <summary>The answer to one command, from the values the request carries.</summary>
    Private Function Reply(ByVal Request As XmlDocument) As String
        Dim Value = Function(Name As String) As String
                        Dim Nodes As XmlNodeList = Request.GetElementsByTagName(Name)
                        Return If(Nodes.Count = 0, "", Nodes(0).InnerText)
                    End Function
        Counter += 1
        Dim Trx As String = Now.ToString("yyMMddHHmmss") & Counter.ToString("000")
        Select Case Value("commands")
            Case "balance"
                ' The balance is the start argument and never changes. A provider account's
                ' balance reflects its actual deposit.
                Return Tag("balance", Balance) & Tag("message", "SUCCESS")
            Case "pricelist"
                ' This stub answers a fixed list of four products for any request, where a
                ' provider returns its own catalogue and prices.
                Return Price("htelkomsel10000", "Pulsa 10.000", "10500", "pulsa") &
                       Price("htelkomsel25000", "Pulsa 25.000", "25200", "pulsa") &
                       Price("hpln20000", "Token Listrik 20.000", "20300", "pln") &
                       Price("etoll100000", "E-Toll 100.000", "100500", "etoll")
            Case "topup", "inquiry"
                ' A top-up is never paid: its answer, and any later status check, is a failure.
                Return Tag("ref_id", Value("ref_id")) & Tag("status", "2") & Tag("code", Value("pulsa_code")) &
                       Tag("hp", Value("hp")) & Tag("price", "0") & Tag("message", "GAGAL - TIDAK DIBAYAR") &
                       Tag("balance", Balance) & Tag("tr_id", Trx) & Tag("rc", "06") & Tag("sn", "")
            Case "pricelist-pasca"
                Dim Province As String = Value("province")
                ' Every postpaid product is listed as active, with a fixed fee of 2500 and
                ' commission of 500, and the requested province is echoed back.
                Return Pasca("PLNPOSTPAID", "PLN Pascabayar", "pascabayar", Province) &
                       Pasca("TELEPON", "Telepon Rumah", "internet", Province) &
                       Pasca("TVKABEL", "TV Kabel", "tv", Province) &
                       Pasca("ANGSURAN", "Angsuran Pembiayaan", "finance", Province) &
                       Pasca("PDAM", "PDAM", "pdam", Province) &
                       Pasca("PBB", "PBB", "pbb", Province)
            Case "inq-pasca"
                ' Every customer number gets the same bill for the current month, 100000 plus 2500
                ' admin, or 102500. Nothing is looked up, unlike a provider's inquiry.
                Return Tag("tr_id", Trx) & Tag("code", Value("code")) & Tag("hp", Value("hp")) &
                       Tag("tr_name", "PELANGGAN " & Value("hp")) & Tag("period", Today.ToString("yyyyMM")) &
                       Tag("nominal", "100000") & Tag("admin", "2500") & Tag("ref_id", Value("ref_id")) &
                       Tag("response_code", "00") & Tag("message", "INQUIRY SUCCESS") & Tag("price", "102500") &
                       Tag("selling_price", "102500") & Tag("lembar_tagihan", "1") & Tag("denda", "0")
            Case "pay-pasca"
                Return Tag("tr_id", Value("tr_id")) & Tag("response_code", "06") & Tag("message", "TRANSAKSI GAGAL - TIDAK DIBAYAR")
            Case "checkstatus"
                Return Tag("ref_id", Value("ref_id")) & Tag("response_code", "06") & Tag("message", "TRANSAKSI GAGAL - TIDAK DIBAYAR")
            Case Else
                Return Tag("response_code", "400") & Tag("message", "UNKNOWN COMMAND " & Value("commands"))
        End Select
    End Function

    Private Function Price(ByVal Code As String, ByVal Name As String, ByVal Amount As String, ByVal Type As String) As String
        Return "<pricelist>" & Tag("code", Code) & Tag("name", Name) & Tag("price", Amount) & Tag("type", Type) & "</pricelist>"
    End Function

    Private Function Pasca(ByVal Code As String, ByVal Name As String, ByVal Type As String, ByVal Province As String) As String
        Return "<pasca>" & Tag("code", Code) & Tag("name", Name) & Tag("status", "1") & Tag("fee", "2500") &
               Tag("komisi", "500") & Tag("type", Type) & Tag("province", Province) & "</pasca>"
    End Function

    Private Function Tag(ByVal Name As String, ByVal Value As String) As String
        Return "<" & Name & ">" & Security.SecurityElement.Escape(Value & "") & "</" & Name & ">"
    End Function

    ''' <summary>The update check finds each value by searching for the next quote, so none may hold one.</summary>
    Private Function Json(ByVal Value As String) As String
        Return (Value & "").Replace("""", "'").Replace("\", "/")
    End Function
End Module
