Imports System.Data
Imports Cylaza.Mediware.CAS.Domain
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Reads and rewrites cash closes and their denomination counts; every method opens its own
    ''' connection through DataAccess, so calls share no state and need no order.
    ''' </summary>
    Public Class CashCloseBLL

        ''' <summary>
        ''' Shared start of both denomination select lists; it ends with a comma so each caller
        ''' appends its count columns, and it needs the aliases m for denomination and r for
        ''' currency in the FROM clause. Quoted upper-case aliases keep those DataTable column names
        ''' upper-case, since PostgreSQL lowers unquoted names.
        ''' </summary>
        Private Const DenominationColumns As String =
            "m.cdc_desc AS ""CDC_DESC"", m.cdc_denotype AS ""CDC_DENOTYPE"", m.cdn_denomination AS ""CDN_DENOMINATION"", " &
            "m.cdn_slno AS ""CDN_SLNO"", r.cr_code, r.cr_name, "

        ''' <summary>The hospital's closes whose close date falls within the two days, both included; with a user
        ''' name, only those of users whose name starts with it, ignoring case.</summary>
        Public Function LoadCashCloseListView(fromDate As Date, toDate As Date, hoCode As String, userName As String) As DataTable
            ' Adding one day to the end date takes in its whole last day: with both dates today, a
            ' close at 23:59:59 is listed and one at next midnight is not. An empty name turns the
            ' name filter off, and TOTALAMT is 0 for a close without denomination rows.
            Return DataAccess.GetTable(
                "SELECT c.cmc_slno AS ""CMC_SLNO"", to_char(c.cmd_startdate, 'DD/MM/YYYY HH24:MI') AS ""CMD_STARTDATE"", " &
                "to_char(c.cmd_date, 'DD/MM/YYYY HH24:MI') AS ""CMD_DATE"", u.us_name, " &
                "COALESCE((SELECT SUM(d.cdn_totalamount) FROM cash_close_denomination d WHERE d.cmc_slno = c.cmc_slno), 0) AS ""TOTALAMT"" " &
                "FROM cash_close c JOIN users u ON u.us_code = c.us_code " &
                "WHERE c.ho_code = @ho AND c.cmd_date >= @from AND c.cmd_date < @to + interval '1 day' " &
                "AND (@name = '' OR starts_with(lower(u.us_name), lower(@name))) ORDER BY c.cmd_date, c.cmc_slno",
                "ho", hoCode, "from", fromDate.Date, "to", toDate.Date, "name", userName)
        End Function

        ''' <summary>The close's saved denominations.</summary>
        Public Function CashClosePrintDup(cmcSlno As String) As DataTable
            ' CInt fails on non-numeric text, and the inner joins leave out saved rows whose
            ' denomination or currency row is absent.
            Return DataAccess.GetTable(
                "SELECT " & DenominationColumns & "d.ncurrency AS ""NCURRENCY"", d.ncoin AS ""NCOIN"", d.cdn_totalamount AS ""CDN_TOTALAMOUNT"" " &
                "FROM cash_close_denomination d JOIN denomination m ON m.cdn_slno = d.cdn_slno JOIN currency r ON r.cr_code = m.cr_code " &
                "WHERE d.cmc_slno = @cmc ORDER BY m.cdn_denomination DESC",
                "cmc", CInt(cmcSlno))
        End Function

        Public Function GetCurrency() As DataTable
            Return DataAccess.GetTable("SELECT cr_code, cr_name FROM currency ORDER BY cr_code")
        End Function

        ''' <summary>Every denomination of the currency with this close's counts, 0 where it has none, and the close's user.</summary>
        Public Function LoadCashCloseEditView(cmcSlno As String, crCode As String) As DataTable
            ' Starts from the currency's denominations so each appears once; the left join matches
            ' on both close and denomination, and COALESCE turns a missing count into 0. In the
            ' tests' data a close with counts for 500 and 5 thus yields all nine rows, seven of
            ' them zero, while an unknown close yields none.
            Return DataAccess.GetTable(
                "SELECT " & DenominationColumns & "COALESCE(d.ncurrency, 0) AS ""NCURRENCY"", COALESCE(d.ncoin, 0) AS ""NCOIN"", " &
                "COALESCE(d.cdn_totalamount, 0) AS ""CDN_TOTALAMOUNT"", c.us_code " &
                "FROM denomination m JOIN currency r ON r.cr_code = m.cr_code JOIN cash_close c ON c.cmc_slno = @cmc " &
                "LEFT JOIN cash_close_denomination d ON d.cmc_slno = c.cmc_slno AND d.cdn_slno = m.cdn_slno " &
                "WHERE m.cr_code = @cr ORDER BY m.cdn_denomination DESC",
                "cmc", CInt(cmcSlno), "cr", crCode)
        End Function

        ''' <summary>The shift flag: 'Y' lets a close be saved with no counts.</summary>
        Public Function Shiftflagvalue() As String
            Using con As NpgsqlConnection = DataAccess.OpenConnection()
                ' Returns the first matching row's setting_value; the Using block closes the
                ' connection after the scalar is read.
                Return CStr(DataAccess.NewCommand(con, "SELECT setting_value FROM app_setting WHERE setting_name = 'SHIFTFLAG'").ExecuteScalar())
            End Using
        End Function

        ''' <summary>Replaces the close's denomination rows with the DTO's list in one transaction.</summary>
        Public Function UpdateCloseDenominationView(cashCloseDto As CashCloseDto, cmcSlno As String) As Boolean
            Using con As NpgsqlConnection = DataAccess.OpenConnection()
                ' The delete and all inserts commit together; an exception leaves the transaction
                ' uncommitted, and disposing it rolls the old rows back.
                Using tran As NpgsqlTransaction = con.BeginTransaction()
                    ' Deleting first makes the list replace the saved rows, so an empty list
                    ' leaves the close with none.
                    DataAccess.NewCommand(con, "DELETE FROM cash_close_denomination WHERE cmc_slno = @cmc", "cmc", CInt(cmcSlno)).ExecuteNonQuery()
                    For Each denomination As DenominationDto In cashCloseDto.DenominationList
                        ' The amount is worked out here, not taken from the page: 3 notes of 500
                        ' save 1500. us_code comes from each denomination, edit_us_code from the
                        ' DTO's UserCode.
                        DataAccess.NewCommand(con,
                            "INSERT INTO cash_close_denomination (cmc_slno, cdn_slno, ncurrency, ncoin, cdn_totalamount, us_code, ho_code, edit_us_code) " &
                            "VALUES (@cmc, @cdn, @currency, @coin, @amount, @us, @ho, @editUser)",
                            "cmc", CInt(cmcSlno), "cdn", denomination.DenominationSerial, "currency", denomination.NoOfCurrency,
                            "coin", denomination.NoOfCoin, "amount", (denomination.NoOfCurrency + denomination.NoOfCoin) * denomination.DenominationValue,
                            "us", denomination.adUserCode, "ho", cashCloseDto.MultiHospitalCode, "editUser", cashCloseDto.UserCode).ExecuteNonQuery()
                    Next
                    tran.Commit()
                End Using
            End Using
            ' Failures surface as exceptions, so the result is True whenever the method returns.
            Return True
        End Function
    End Class
End Namespace
