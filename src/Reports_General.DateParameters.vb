' Fills the two date-range parameters of a loaded Crystal Reports document before it is shown,
' taking each date from a picker on whichever list form launched the report. GET_DATE_PARAMETER
' reads the class-level ReportType string to choose that form, then writes "Dari" and "Sampai"
' through a shared set of class fields: crParameterFieldDefinitions, crParameterFieldLocation,
' crParameterValues and crParameterDiscreteValue. cryRpt must already hold the report, and
' ReportType must already be set, before the method is called. Otherwise the parameter lookups and
' the case match have nothing to work on.
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Partial Public Class Reports_General
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs two passes with the same shape: look up the named parameter, build one discrete value
    ''' from the matching form's picker, add it and apply it. The "Dari" pass reads each form's
    ''' dtDari and the "Sampai" pass reads its dtSampai, so every report gets both ends of its range
    ''' from the same form.
    ''' </summary>
    Sub GET_DATE_PARAMETER()
        'PARAMETER SELECT TANGGGAL

        crParameterFieldDefinitions = cryRpt.DataDefinition.ParameterFields
        ' crParameterFieldLocation is a shared field. It points at "Dari" until it is reassigned
        ' for the second pass further down.
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Dari")
        ' The value is added to the parameter's existing CurrentValues collection, which is then
        ' applied back. The two steps go together.
        crParameterValues = crParameterFieldLocation.CurrentValues
        ' A fresh discrete value is made for each parameter so that "Dari" and "Sampai" never
        ' share one value object.
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' Matches by exact string, so a ReportType whose spelling or case differs from every label
        ' falls through. The new discrete value is then added without any Value having been
        ' assigned in this method.
        Select Case ReportType
            Case "PB Angsuran Wilayah"
                ' Form names are used as references here, so VB's default form instance supplies
                ' the picker. .Date drops the time of day: a picker set to day D at 14:20 gives D
                ' at 00:00.
                crParameterDiscreteValue.Value = PB_Angsuran_List.dtDari.Value.Date
            Case "KRK Transaksi Wilayah"
                crParameterDiscreteValue.Value = KRK_Transaksi_List.dtDari.Value.Date
            Case "KRK Transaksi Bunga Wilayah"
                ' Interest and transaction reports for KRK share the one list form's picker, so
                ' both take the same range.
                crParameterDiscreteValue.Value = KRK_Transaksi_List.dtDari.Value.Date

            Case "TBS Transaksi Per Wilayah"   'BUAT TBS
                crParameterDiscreteValue.Value = TBS_Transaksi_List.dtDari.Value.Date
            Case "TBS Bunga Per Wilayah"
                crParameterDiscreteValue.Value = TBS_Transaksi_List.dtDari.Value.Date

            Case "TBB Transaksi Per Wilayah"   'BUAT TBB
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtDari.Value.Date
            Case "TBB Bunga Per Wilayah"
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtDari.Value.Date
            ' The collective TBS report reads the per-collector form, not the TBS list form.
            Case "TBS Transaksi Kolektif"
                crParameterDiscreteValue.Value = TBS_Transaksi_Per_Kolektor.dtDari.Value.Date
            Case "PB Angsuran"
                crParameterDiscreteValue.Value = PB_Angsuran_List.dtDari.Value.Date
            Case "PB Angsuran Rekap Kolektor"
                crParameterDiscreteValue.Value = PB_Angsuran_List.dtDari.Value.Date
            Case "PB Angsuran Detail Kolektor"
                crParameterDiscreteValue.Value = PB_Angsuran_List.dtDari.Value.Date
            Case "TBS Transaksi"
                crParameterDiscreteValue.Value = TBS_Transaksi_List.dtDari.Value.Date
            Case "TBS Bunga"
                crParameterDiscreteValue.Value = TBS_Transaksi_List.dtDari.Value.Date
            Case "TBS Bunga Per Kolektor"
                crParameterDiscreteValue.Value = TBS_Transaksi_List.dtDari.Value.Date
            Case "TBS Transaksi Per Nasabah"
                crParameterDiscreteValue.Value = TBS_Transaksi_Per_Nasabah.dtDari.Value.Date
            Case "TBS Transaksi Per User"
                crParameterDiscreteValue.Value = TBS_Transaksi_Per_User.dtDari.Value.Date
            Case "TBS Transaksi Per Kolektor"
                crParameterDiscreteValue.Value = TBS_Transaksi_Per_Kolektor.dtDari.Value.Date

            ' The second per-collector variant reads TBS_Transaksi_List, unlike "TBS Transaksi Per
            ' Kolektor", which reads its own form's picker.
            Case "TBS Transaksi Per Kolektor2"
                crParameterDiscreteValue.Value = TBS_Transaksi_List.dtDari.Value.Date

            Case "TBJ Beban Bunga"
                ' The interest-expense report is the only case that reads TBJ_Auto_Bunga_List.
                crParameterDiscreteValue.Value = TBJ_Auto_Bunga_List.dtDari.Value.Date
            Case "PB Realisasi"
                crParameterDiscreteValue.Value = PB_Realisasi.dtDari.Value.Date
            Case "PB Realisasi Kolektor"
                ' All three PB Realisasi variants share the PB_Realisasi form's range.
                crParameterDiscreteValue.Value = PB_Realisasi.dtDari.Value.Date
            Case "PB Realisasi Kolektor Rekap"
                crParameterDiscreteValue.Value = PB_Realisasi.dtDari.Value.Date
            Case "PB Angsuran Per User"
                crParameterDiscreteValue.Value = PB_Angsuran_Per_User.dtDari.Value.Date
            Case "TBB Transaksi"
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtDari.Value.Date
            Case "TBB Tagihan"
                ' "TBB Tagihan" draws its range from the TBB transaction list form like the other
                ' TBB list reports.
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtDari.Value.Date
            Case "TBB Bunga"
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtDari.Value.Date
            Case "TBB Bunga Per Kolektor"
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtDari.Value.Date
            Case "TBB Transaksi Per Nasabah"
                crParameterDiscreteValue.Value = TBB_Transaksi_Per_Nasabah.dtDari.Value.Date
            Case "TBB Transaksi Per User"
                crParameterDiscreteValue.Value = TBB_Transaksi_Per_User.dtDari.Value.Date
            Case "TBB Transaksi Per Kolektor"
                crParameterDiscreteValue.Value = TBB_Transaksi_Per_Kolektor.dtDari.Value.Date
            ' Mirrors the TBS Kolektor2 case: the TBB variant also reads the general list form.
            Case "TBB Transaksi Per Kolektor2"
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtDari.Value.Date
            Case "KRK Transaksi"
                crParameterDiscreteValue.Value = KRK_Transaksi_List.dtDari.Value.Date
            Case "KRK Bunga"
                crParameterDiscreteValue.Value = KRK_Transaksi_List.dtDari.Value.Date
            Case "KRK Transaksi Per Nasabah"
                crParameterDiscreteValue.Value = KRK_Transaksi_Per_Nasabah.dtDari.Value.Date
            Case "KRK Rekening Koran"
                crParameterDiscreteValue.Value = KRK_Rekening_Koran.dtDari.Value.Date
            Case "KRK Transaksi Per User"
                crParameterDiscreteValue.Value = KRK_Transaksi_Per_User.dtDari.Value.Date
            Case "PB Lunas"
                crParameterDiscreteValue.Value = PB_Lunas.dtDari.Value.Date
            Case "TBS Baru"
                crParameterDiscreteValue.Value = TBS_Baru.dtDari.Value.Date
        End Select

        ' The value is only attached here, and ApplyCurrentValues then pushes the collection onto
        ' the report parameter.
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)

        ' Reassigns the shared field to the end-date parameter, so the lookup and everything after
        ' it act on "Sampai".
        crParameterFieldLocation = crParameterFieldDefinitions.Item("Sampai")
        crParameterValues = crParameterFieldLocation.CurrentValues
        ' Another fresh value object, made for the same reason as in the first pass.
        crParameterDiscreteValue = New ParameterDiscreteValue
        ' This Select must list exactly the same report types and forms as the "Dari" block above.
        ' A type added to only one block gets an end date that is never assigned, or a start date
        ' taken from a different form.
        Select Case ReportType
            Case "PB Angsuran Wilayah"
                crParameterDiscreteValue.Value = PB_Angsuran_List.dtSampai.Value.Date
            Case "KRK Transaksi Wilayah"
                crParameterDiscreteValue.Value = KRK_Transaksi_List.dtSampai.Value.Date
            Case "KRK Transaksi Bunga Wilayah"
                crParameterDiscreteValue.Value = KRK_Transaksi_List.dtSampai.Value.Date
            Case "TBS Transaksi Per Wilayah"   'BUAT TBS
                crParameterDiscreteValue.Value = TBS_Transaksi_List.dtSampai.Value.Date
            Case "TBS Bunga Per Wilayah"
                crParameterDiscreteValue.Value = TBS_Transaksi_List.dtSampai.Value.Date

            Case "TBB Transaksi Per Wilayah"   'BUAT TBB
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtSampai.Value.Date
            Case "TBB Bunga Per Wilayah"
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtSampai.Value.Date

            ' Kept paired with the "Dari" case, which reads the per-collector form as well.
            Case "TBS Transaksi Kolektif"
                crParameterDiscreteValue.Value = TBS_Transaksi_Per_Kolektor.dtSampai.Value.Date
            Case "PB Angsuran"
                crParameterDiscreteValue.Value = PB_Angsuran_List.dtSampai.Value.Date
            Case "PB Angsuran Rekap Kolektor"
                crParameterDiscreteValue.Value = PB_Angsuran_List.dtSampai.Value.Date
            Case "PB Angsuran Detail Kolektor"
                crParameterDiscreteValue.Value = PB_Angsuran_List.dtSampai.Value.Date

            Case "TBS Transaksi"
                crParameterDiscreteValue.Value = TBS_Transaksi_List.dtSampai.Value.Date
            Case "TBS Bunga"
                crParameterDiscreteValue.Value = TBS_Transaksi_List.dtSampai.Value.Date
            Case "TBS Bunga Per Kolektor"
                crParameterDiscreteValue.Value = TBS_Transaksi_List.dtSampai.Value.Date
            Case "TBS Transaksi Per Nasabah"
                crParameterDiscreteValue.Value = TBS_Transaksi_Per_Nasabah.dtSampai.Value.Date
            Case "TBS Transaksi Per User"
                crParameterDiscreteValue.Value = TBS_Transaksi_Per_User.dtSampai.Value.Date
            Case "TBS Transaksi Per Kolektor"
                crParameterDiscreteValue.Value = TBS_Transaksi_Per_Kolektor.dtSampai.Value.Date
            ' Reads the list form, matching its "Dari" counterpart.
            Case "TBS Transaksi Per Kolektor2"
                crParameterDiscreteValue.Value = TBS_Transaksi_List.dtSampai.Value.Date

            Case "TBJ Beban Bunga"
                crParameterDiscreteValue.Value = TBJ_Auto_Bunga_List.dtSampai.Value.Date

            Case "PB Realisasi"
                crParameterDiscreteValue.Value = PB_Realisasi.dtSampai.Value.Date
            Case "PB Realisasi Kolektor"
                crParameterDiscreteValue.Value = PB_Realisasi.dtSampai.Value.Date
            Case "PB Realisasi Kolektor Rekap"
                crParameterDiscreteValue.Value = PB_Realisasi.dtSampai.Value.Date
            Case "PB Angsuran Per User"
                crParameterDiscreteValue.Value = PB_Angsuran_Per_User.dtSampai.Value.Date
            Case "TBB Transaksi"
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtSampai.Value.Date
            Case "TBB Tagihan"
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtSampai.Value.Date
            Case "TBB Bunga"
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtSampai.Value.Date
            Case "TBB Bunga Per Kolektor"
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtSampai.Value.Date
            Case "TBB Transaksi Per Nasabah"
                crParameterDiscreteValue.Value = TBB_Transaksi_Per_Nasabah.dtSampai.Value.Date
            Case "TBB Transaksi Per User"
                crParameterDiscreteValue.Value = TBB_Transaksi_Per_User.dtSampai.Value.Date
            Case "TBB Transaksi Per Kolektor"
                crParameterDiscreteValue.Value = TBB_Transaksi_Per_Kolektor.dtSampai.Value.Date
            ' Reads the list form, matching the TBB Kolektor2 case in the first pass.
            Case "TBB Transaksi Per Kolektor2"
                crParameterDiscreteValue.Value = TBB_Transaksi_List.dtSampai.Value.Date
            Case "KRK Transaksi"
                crParameterDiscreteValue.Value = KRK_Transaksi_List.dtSampai.Value.Date
            Case "KRK Bunga"
                crParameterDiscreteValue.Value = KRK_Transaksi_List.dtSampai.Value.Date
            Case "KRK Transaksi Per Nasabah"
                crParameterDiscreteValue.Value = KRK_Transaksi_Per_Nasabah.dtSampai.Value.Date
            Case "KRK Rekening Koran"
                crParameterDiscreteValue.Value = KRK_Rekening_Koran.dtSampai.Value.Date
            Case "KRK Transaksi Per User"
                crParameterDiscreteValue.Value = KRK_Transaksi_Per_User.dtSampai.Value.Date
            Case "PB Lunas"
                crParameterDiscreteValue.Value = PB_Lunas.dtSampai.Value.Date
            ' Last case: any ReportType not listed above leaves the end value unassigned, as in
            ' the first pass.
            Case "TBS Baru"
                crParameterDiscreteValue.Value = TBS_Baru.dtSampai.Value.Date
        End Select

        ' The same add-then-apply order as for "Dari". Without the apply, the new value does not
        ' reach the report's parameter.
        crParameterValues.Add(crParameterDiscreteValue)
        crParameterFieldLocation.ApplyCurrentValues(crParameterValues)
    End Sub
End Class
