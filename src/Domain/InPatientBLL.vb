Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>Admissions' beds: the current ones, the search for a bed and the allocation itself.</summary>
    Public Class InPatientBLL
        ''' <summary>Rows of rmall that hold a bed now.</summary>
        Friend Const Held As String = "m.rmd_relesedate is null"
        ''' <summary>How many hold bed b now, as OCCUPIED.</summary>
        Private Const Occupied As String = "(select count(*) from rmall m where m.bd_code = b.bd_code and " & Held & ")::int as occupied "

        ''' <summary>
        ''' The admission, its doctor and package, and the patient's current bed; a given bed code
        ''' picks that bed among the admission's current ones.
        ''' </summary>
        Public Function GetPatientBedInfoById(ByVal sIpNo As String, ByVal sBedCode As String) As DataTable
            Return SqlHelper.GetDataTable("select a.ipd_date as admission_date, d.doc_name as doctor_name, n.nsc_desc as nursing_station, " &
                "n.ns_code as nscode, b.bdc_no as bed_number, b.bd_code as bdcode, t.rtc_desc as room_type, t.rt_code, t.rtc_alias, " &
                "r.rmc_desc, a.pk_code, k.pkc_desc from admission a join doctor d on d.do_code = a.do_code " &
                "join rmall m on m.ip_no = a.ip_no and " & Held & " join bed b on b.bd_code = m.bd_code " &
                "join nursing_station n on n.ns_code = b.ns_code join room_type t on t.rt_code = m.rt_code " &
                "left join room r on r.rm_code = b.rm_code left join package k on k.pk_code = a.pk_code " &
                "where a.ip_no = @p0 and case when @p1 = '' then m.rmc_occupby = 'P' else m.bd_code = @p1 end " &
                "order by m.rm_slno desc limit 1", sIpNo, If(sBedCode, ""))
        End Function

        ''' <summary>
        ''' Beds matching each filter that is not empty: search in the bed number, room type or
        ''' nursing station name. OCCUPIED counts those who hold the bed now.
        ''' </summary>
        Public Function SearchRoom(ByVal sSearch As String, ByVal sRoomType As String, ByVal sNsCode As String, ByVal sBedCode As String) As DataTable
            Return SqlHelper.GetDataTable("select b.bd_code, b.bdc_no, b.ns_code, n.nsc_desc, b.rt_code, t.rtc_desc, t.rtc_category, " &
                "t.rtc_icu, b.bdc_multioccup, b.bdc_allowcatgchange, " &
                Occupied &
                "from bed b join nursing_station n on n.ns_code = b.ns_code join room_type t on t.rt_code = b.rt_code " &
                "where (@p0 = '' or b.bdc_no ilike '%' || @p0 || '%' or t.rtc_desc ilike '%' || @p0 || '%' or n.nsc_desc ilike '%' || @p0 || '%') " &
                "and (@p1 = '' or b.rt_code = @p1) and (@p2 = '' or b.ns_code = @p2) and (@p3 = '' or b.bd_code = @p3) " &
                "order by n.nsc_desc, b.bdc_no", If(sSearch, ""), If(sRoomType, ""), If(sNsCode, ""), If(sBedCode, ""))
        End Function

        ''' <summary>The admission's beds held now, numbered 1, 2, ... in SL_N0.</summary>
        Public Function GetBedDetailsOfPatientByIpNo(ByVal sIpNo As String) As DataTable
            Return SqlHelper.GetDataTable("select row_number() over (order by m.rm_slno)::int as sl_n0, t.rtc_desc as room_type, r.rmc_desc, " &
                "b.bdc_no as bed_no, b.bd_code, m.rmc_occupby, m.rmd_occupdate, u.usc_name as username " &
                "from rmall m join bed b on b.bd_code = m.bd_code join room_type t on t.rt_code = m.rt_code " &
                "left join room r on r.rm_code = b.rm_code join users u on u.us_code = m.us_code " &
                "where m.ip_no = @p0 and " & Held & " order by m.rm_slno", sIpNo)
        End Function

        ''' <summary>The beds the admission holds now for the patient (P) or the bystander (B), with ICU Y/N.</summary>
        Public Function GetExistingBedDetailsByIpNo(ByVal sIpNo As String, ByVal sOccupBy As String) As DataTable
            Return SqlHelper.GetDataTable("select m.rm_slno, m.bd_code, t.rtc_icu as icu from rmall m join bed b on b.bd_code = m.bd_code " &
                "join room_type t on t.rt_code = b.rt_code where m.ip_no = @p0 and m.rmc_occupby = @p1 and " & Held, sIpNo, sOccupBy)
        End Function

        ''' <summary>
        ''' "LA" before the admission date, "LL" before the admission's latest occupied date, "LG"
        ''' further back than the hospital's grace hours, "ER" no such admission or a failure, else "".
        ''' </summary>
        Public Function CheckOccupDate(ByVal dOccupyDate As DateTime, ByVal sIpNo As String) As String
            Try
                Dim dt As DataTable = SqlHelper.GetDataTable("select case when @p1 < a.ipd_date then 'LA' " &
                    "when @p1 < (select max(m.rmd_occupdate) from rmall m where m.ip_no = a.ip_no) then 'LL' " &
                    "when @p1 < localtimestamp - h.hon_gracehours * interval '1 hour' then 'LG' else '' end " &
                    "from admission a join hospital h on h.ho_code = a.ho_code where a.ip_no = @p0", sIpNo, dOccupyDate)
                If dt.Rows.Count = 0 Then Return "ER"
                Return dt.Rows(0)(0).ToString()
            Catch ex As Exception
                Return "ER"
            End Try
        End Function

        ''' <summary>The database's now, as dd/MM/yyyy hh:mm:ss tt text in CurrentDate.</summary>
        Public Function GetCurrentDate() As DataTable
            Return SqlHelper.GetDataTable("select to_char(localtimestamp, 'DD/MM/YYYY HH12:MI:SS AM') as currentdate")
        End Function

        ''' <summary>The bed's allocations held now, with the holders' names.</summary>
        Public Function GetRmallDetails(ByVal sBedCode As String) As DataTable
            Return SqlHelper.GetDataTable("select m.rm_slno, m.rmn_no, m.pt_no, p.ptc_ptname, m.rmc_occupby, m.rmc_occuptype, m.us_code, " &
                "m.rmd_occupdate, m.rmd_relesedate, m.rmc_relesetype, m.rmc_rlno from rmall m join patient p on p.pt_no = m.pt_no " &
                "where m.bd_code = @p0 and " & Held & " order by m.rm_slno", sBedCode)
        End Function

        ''' <summary>
        ''' Allocates the bed numbered dto.BedNo at dto.OccupyDate, in one transaction. The bed must
        ''' be free unless sMultiOccup is "Y". For the patient (P), the patient's previous bed passes
        ''' to the bystander (room type dto.newByStandRoomType when given) or, without
        ''' bPatientBedToBystander, is released; for the bystander (B) without it, the bystander's
        ''' previous beds are released. Returns "True" and sets dto.Slno, or a message.
        ''' </summary>
        Public Function SaveBedAllocation(ByVal oDto As BedAllocationDto, Optional ByVal sMultiOccup As String = "N", Optional ByVal bPatientBedToBystander As Boolean = True) As String
            Try
                Using cn As NpgsqlConnection = SqlHelper.OpenConnection(), tx As NpgsqlTransaction = cn.BeginTransaction()
                    Dim dtBed As DataTable = SqlHelper.GetDataTable(cn, "select b.bd_code, b.ns_code, " &
                        Occupied &
                        "from bed b where b.bdc_no = @p0", oDto.BedNo)
                    If dtBed.Rows.Count = 0 Then Return "Bed " & oDto.BedNo & " does not exist"
                    Dim bOccupied As Boolean = dtBed.Rows(0)("occupied") > 0
                    If bOccupied And sMultiOccup <> "Y" Then Return "Bed " & oDto.BedNo & " is already occupied"

                    Dim iSlno As Integer = SqlHelper.GetDataTable(cn, "insert into rmall (rmn_no, ip_no, pt_no, bd_code, rt_code, ns_code, " &
                        "rmc_category, pk_code, rmc_occupby, rmc_occuptype, us_code, rmd_occupdate, rmc_insmodule, rmc_updmodule) " &
                        "select coalesce(max(rmn_no), 0) + 1, @p0, @p1, @p2, @p3, @p4, @p5, nullif(@p6, '')::int, @p7, @p8, @p9, @p10, @p11, @p12 " &
                        "from rmall where ip_no = @p0 returning rm_slno",
                        oDto.IpNo, oDto.PtNo, dtBed.Rows(0)("bd_code"), oDto.RoomType, dtBed.Rows(0)("ns_code"), oDto.RoomCategory,
                        If(oDto.pkCode, ""), oDto.AllocationType, If(bOccupied, "M", "N"), oDto.UserCode, oDto.OccupyDate,
                        oDto.INSMODULE, oDto.UPDMODULE).Rows(0)(0)

                    If oDto.AllocationType = "P" And bPatientBedToBystander Then
                        SqlHelper.GetDataTable(cn, "update rmall m set rmc_occupby = 'B', rt_code = coalesce(nullif(@p1, ''), m.rt_code), " &
                            "rmc_updmodule = @p2 where m.ip_no = @p0 and m.rmc_occupby = 'P' and " & Held & " and m.rm_slno <> @p3",
                            oDto.IpNo, If(oDto.newByStandRoomType, ""), oDto.UPDMODULE, iSlno)
                    ElseIf oDto.AllocationType = "P" Or Not bPatientBedToBystander Then
                        SqlHelper.GetDataTable(cn, "update rmall m set rmd_relesedate = @p2, rmc_relesetype = 'S', rmc_rlno = @p3, " &
                            "rmc_updmodule = @p4 where m.ip_no = @p0 and m.rmc_occupby = @p1 and " & Held & " and m.rm_slno <> @p3",
                            oDto.IpNo, oDto.AllocationType, oDto.OccupyDate, iSlno, oDto.UPDMODULE)
                    End If
                    tx.Commit()
                    oDto.Slno = iSlno.ToString()
                    Return "True"
                End Using
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function
    End Class
End Namespace
