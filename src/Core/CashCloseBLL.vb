Imports Cylaza.Sysatro.CAS.Domain

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Currencies, their denominations and the cashiers' cash closes.
    ''' </summary>
    Public Class CashCloseBLL
        ''' <summary>The currencies, the default one (DEFCURRENCY 'Y') first.</summary>
        Public Function GetCurrency() As DataTable
            Return GetTable("SELECT cr_code, cr_name, defcurrency FROM currency ORDER BY defcurrency = 'Y' DESC, cr_name")
        End Function

        ''' <summary>
        ''' A currency's denominations. With no serial, blank counts and VALUE 0; with a cash close's
        ''' serial, the counts and values that close saved.
        ''' </summary>
        Public Function GetCurrencyDenominations(ByVal CurrencyCode As String, ByVal CashCloseSlNo As String) As DataTable
            If CashCloseSlNo = "" Then
                Return GetTable("SELECT cr_code, cdc_denotype, cdn_denomination, cdn_slno, cdc_desc, '' AS ncurrency, '' AS ncoin, 0::numeric AS value " &
                                "FROM denomination WHERE cr_code = @p0 ORDER BY cdc_denotype, cdn_denomination DESC", CurrencyCode)
            End If
            Return GetTable("SELECT d.cr_code, d.cdc_denotype, d.cdn_denomination, d.cdn_slno, d.cdc_desc, c.ncurrency, c.ncoin, c.value " &
                            "FROM cash_close_denomination c JOIN denomination d ON d.cdn_slno = c.cdn_slno " &
                            "WHERE c.cmc_slno = @p0 AND d.cr_code = @p1 ORDER BY c.ccd_slno", CInt(CashCloseSlNo), CurrencyCode)
        End Function

        ''' <summary>One row for each currency of a cash close, in the order they were saved.</summary>
        Public Function LoadCashClose(ByVal SlNo As String) As DataTable
            Return GetTable("SELECT r.cr_code, r.cr_name, m.cmd_startdate, m.cmd_date FROM cash_close m " &
                            "JOIN cash_close_denomination c ON c.cmc_slno = m.cmc_slno JOIN denomination d ON d.cdn_slno = c.cdn_slno " &
                            "JOIN currency r ON r.cr_code = d.cr_code WHERE m.cmc_slno = @p0 " &
                            "GROUP BY r.cr_code, r.cr_name, m.cmd_startdate, m.cmd_date ORDER BY MIN(c.ccd_slno)", CInt(SlNo))
        End Function

        ''' <summary>A user's cash closes, newest first, with their totals.</summary>
        Public Function LoadCashCloseList(ByVal UserCode As String) As DataTable
            Return GetTable("SELECT m.cmc_slno, m.cmd_startdate, m.cmd_date, COALESCE(SUM(c.value), 0) AS tamount FROM cash_close m " &
                            "LEFT JOIN cash_close_denomination c ON c.cmc_slno = m.cmc_slno WHERE m.usercode = @p0 " &
                            "GROUP BY m.cmc_slno ORDER BY m.cmd_date DESC", UserCode)
        End Function

        ''' <summary>The time of the user's last cash close; 1 Jan 1900 when there is none.</summary>
        Public Function GetStartDate(ByVal UserCode As String) As Date
            Dim Last = GetValue("SELECT MAX(cmd_date) FROM cash_close WHERE usercode = @p0", UserCode)
            Return If(IsDBNull(Last), #1/1/1900#, CDate(Last))
        End Function

        ''' <summary>The shift-check setting; "Y" turns the shift check on.</summary>
        Public Function Shiftflagvalue() As String
            Dim Flag = GetValue("SELECT value FROM setting WHERE name = 'SHIFT_CHECK'")
            Return If(Flag Is Nothing OrElse IsDBNull(Flag), Nothing, CStr(Flag))
        End Function

        ''' <summary>
        ''' Stores a cash close and its denomination rows in one transaction and returns its serial. A
        ''' StartDate left at Date's default value starts the close at the user's previous close.
        ''' </summary>
        Public Function Save(ByVal CashClose As CashCloseDto) As String
            Dim StartDate As Date = If(CashClose.StartDate = Nothing, GetStartDate(CashClose.UserCode), CashClose.StartDate)
            Using Con = Connect(), Tran = Con.BeginTransaction()
                Dim SlNo = Command(Con, "INSERT INTO cash_close (usercode, hocode, cmd_startdate, cmd_date) VALUES (@p0, @p1, @p2, @p3) RETURNING cmc_slno",
                                   {CashClose.UserCode, CashClose.MultiHospitalCode, StartDate, Date.Now}).ExecuteScalar()
                For Each Denomination In CashClose.DenominationList
                    Command(Con, "INSERT INTO cash_close_denomination (cmc_slno, cdn_slno, ncurrency, ncoin, value) VALUES (@p0, @p1, @p2, @p3, @p4)",
                            {SlNo, Denomination.DenominationSerial, Denomination.NoOfCurrency, Denomination.NoOfCoin,
                             Denomination.DenominationValue * (Denomination.NoOfCurrency + Denomination.NoOfCoin)}).ExecuteNonQuery()
                Next
                Tran.Commit()
                Return SlNo.ToString()
            End Using
        End Function
    End Class
End Namespace
