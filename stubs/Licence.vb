' Stand-in for the maker's licence server (it can't be had here): it ALWAYS refuses. No code,
' key, setting or date passes it, so Status_Aktivasi stays "Uji Coba".
Public NotInheritable Class Licence

    ''' <summary>Sends an activation code to the licence check and returns its answer: a refusal.</summary>
    Public Shared Function Check(ByVal Kode As String) As String
        Return "Kode Aktivasi Ditolak. Server Lisensi Tidak Dapat Dihubungi."
    End Function

End Class
