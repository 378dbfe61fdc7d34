' Tests of the SQL Server stand-in (stubs/SqlServer) through System.Data.SqlClient, as the program uses it.
' The stand-in must be running over MariaDB (port NZ_SQL_PORT, default 14330), as .ci/run starts it.
' Each run works in a database of its own, created from src/BD/BDOpe.sql at its first login.

Public Class SqlServerTests
    ''' <summary>
    ''' Built once per run from the time of day down to milliseconds, so all tests in the class
    ''' share one database while a new run gets a new one; "_2026" follows the year-suffixed form of
    ''' the program's database names.
    ''' </summary>
    Private Shared ReadOnly strBase As String = "BDOpe_" & Now.ToString("HHmmssfff") & "_2026"

    Private Shared Function Abrir() As SqlConnection
        ' NZ_SQL_PORT chooses the port; when it is unset or empty the connection goes to 14330 on
        ' the local host.
        Dim strPuerto As String = Environment.GetEnvironmentVariable("NZ_SQL_PORT")
        If String.IsNullOrEmpty(strPuerto) Then strPuerto = "14330"
        ' POOLING=FALSE makes every Abrir open and log in on a new physical connection instead of
        ' reusing a pooled one.
        Dim cnn As New SqlConnection("Data Source=127.0.0.1," & strPuerto & ";User ID=sa;Password=x;Initial Catalog=" & strBase & ";POOLING=FALSE")
        cnn.Open()
        Return cnn
    End Function

    Private Shared Function Ejecuta(cnn As SqlConnection, strSql As String) As Integer
        ' Returns ExecuteNonQuery's count of affected rows, which the tests compare with the rows
        ' each statement should touch.
        Return New SqlCommand(strSql, cnn).ExecuteNonQuery()
    End Function

    ' An input as frmPdp_AltaInsMp.2.vb writes it: 53 values, numbers as quoted text, blanks as NULL.
    Private Shared Function InsertOpeIns(strCve As String, strDes As String) As String
        ' Replace over Space(n) repeats a fragment n times: fourteen '0' values each with a
        ' trailing comma, a NULL, then six ",'0'" fragments; counted from 0, the eighth value
        ' '20260115' is ordinal 7, "PROVEEDOR" plus five spaces puts the key at character 15, and
        ' '01' is the forty-fifth value, ordinal 44.
        Return "INSERT INTO OpeIns VALUES ('" & strCve & "','" & strDes & "','KG','GR','120.5','0.1205','1000','20260115','0'," &
            "'C:\fotos\" & strCve & ".jpg','PROVEEDOR     " & strCve & "','" & strCve & "','001','" & StrDup(100, "0") & "','1'," &
            Replace(Space(14), " ", "'0',") & "NULL" & Replace(Space(6), " ", ",'0'") &
            ",'1','1','KG','" & StrDup(100, "0") & "','" & StrDup(100, "0") & "',NULL,NULL,NULL,'01','0','0','0',NULL,NULL,NULL,NULL,NULL)"
    End Function

    <Fact>
    Public Sub Select_by_key_reads_the_rows_the_program_expects()
        Using cnn = Abrir()
            Using dr = New SqlCommand("SELECT * FROM OpeFol WHERE OpeFol_Cve = '0001'", cnn).ExecuteReader()
                Assert.True(dr.Read())
                Assert.Equal("0001", dr.GetString(0))
                ' A fresh database reads 0 at ordinal 13 of folio 0001; the folio test below moves
                ' this same field.
                Assert.Equal(0, dr.GetInt32(13))
            End Using
            Dim cmd As New SqlCommand("SELECT * FROM OpePrm WHERE OpePrm_Cve = @Cve", cnn)
            ' The named-parameter form must find the same row as a literal key written into the
            ' query.
            cmd.Parameters.AddWithValue("@Cve", "0001")
            Using dr = cmd.ExecuteReader()
                Assert.True(dr.Read())
                Assert.Equal("01", dr.GetString(7))
                Assert.Equal(16D, dr.GetDecimal(103))
                ' Ordinal 26 comes back at its full width of 250 characters, trailing spaces
                ' included, so code that reads it gets the padding too.
                Assert.Equal(250, dr.GetString(26).Length)
                Assert.Equal("000", dr.GetString(119))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Insert_into_values_and_delete_without_from_as_the_code_sends_them()
        Using cnn = Abrir()
            ' An insert of all 53 values with no column list is answered with one affected row.
            Assert.Equal(1, Ejecuta(cnn, InsertOpeIns("100001", "HARINA DE TRIGO")))
            Using dr = New SqlCommand("SELECT * FROM OpeIns WHERE OpeIns_Cve = '100001'", cnn).ExecuteReader()
                Assert.True(dr.Read())
                Assert.Equal("HARINA DE TRIGO", dr.GetString(1).Trim())
                ' The description is stored padded to 80 characters, hence the Trim before its
                ' text is compared.
                Assert.Equal(80, dr.GetString(1).Length)
                ' Quoted numbers and 'yyyyMMdd' text are converted on insert: '120.5' reads back
                ' as a decimal and '20260115' as 15 January 2026.
                Assert.Equal(120.5D, dr.GetDecimal(4))
                Assert.Equal(New Date(2026, 1, 15), dr.GetDateTime(7))
                Assert.Equal("C:\fotos\100001.jpg", dr.GetString(9).Trim())
                Assert.Equal("100001", Mid(dr.GetString(10), 15, 6))
                Assert.Equal("01", dr.GetString(44))
            End Using
            ' OpePdp starts with an identity column that INSERT ... VALUES skips; readers go one ordinal further.
            Assert.Equal(1, Ejecuta(cnn, "INSERT INTO OpePdp VALUES ('2026000007','00001','20260203','1','16','0','0','1','0001','SUPERVISOR','0','100','16','0','','20260203')"))
            Using dr = New SqlCommand("SELECT * FROM OpePdp WHERE OpePdp_Cve = '2026000007'", cnn).ExecuteReader()
                Assert.True(dr.Read())
                ' Ordinal 0 is the generated identity, which is positive; each inserted value sits
                ' one ordinal after its place in VALUES, so '2026000007' is at ordinal 1 and
                ' characters 5 to 10 of it are "000007".
                Assert.True(dr.GetInt32(0) > 0)
                Assert.Equal("000007", Mid(dr.GetString(1), 5, 6))
                ' The third value '20260203' lands on ordinal 3 as 3 February 2026, and the fifth,
                ' '16', lands on ordinal 5.
                Assert.Equal(New Date(2026, 2, 3), dr.GetDateTime(3))
                Assert.Equal(16D, dr.GetDecimal(5))
                Assert.Equal("0", dr.GetString(14))
                ' The fifteenth value, an empty string, reads back at ordinal 15 as eight spaces,
                ' padded to the column's width.
                Assert.Equal("        ", dr.GetString(15))
            End Using
            ' DELETE without FROM, in the form the program writes it, must report one row each
            ' time, and the scalar below returns Nothing once the row is gone.
            Assert.Equal(1, Ejecuta(cnn, "DELETE OpeIns WHERE OpeIns_Cve = '100001'"))
            Assert.Equal(1, Ejecuta(cnn, "DELETE OpePdp WHERE OpePdp_Cve = '2026000007'"))
            Assert.Null(New SqlCommand("SELECT OpeIns_Des FROM OpeIns WHERE OpeIns_Cve = '100001'", cnn).ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub Reader_by_ordinal_gets_the_column_types_and_a_batch_runs_each_statement()
        Using cnn = Abrir()
            ' The three statements run as one batch; CREATE TABLE affects no rows and each INSERT
            ' adds one, so the returned count is 2.
            Dim intFilas As Integer = Ejecuta(cnn, "CREATE TABLE PruTipos (a int, b smallint, c decimal(18,4), d char(6), e varchar(20), f datetime, g float, h varbinary(10)); " &
                "INSERT PruTipos (a, b, c, d, e, f, g, h) VALUES (7, 3, -12.3456, 'AB', 'ñandú', '2026-01-15T13:45:30', 2.5, 0x0102); " &
                "INSERT INTO PruTipos VALUES (8, NULL, 0, 'CD', NULL, NULL, NULL, NULL)")
            Assert.Equal(2, intFilas)
            Using dr = New SqlCommand("SELECT * FROM PruTipos ORDER BY a; SELECT COUNT(*) FROM PruTipos", cnn).ExecuteReader()
                Assert.True(dr.Read())
                Assert.Equal(7, dr.GetInt32(0))
                Assert.Equal(CShort(3), dr.GetInt16(1))
                Assert.Equal(-12.3456D, dr.GetDecimal(2))
                ' char(6) pads 'AB' to six characters, while varchar keeps 'ñandú' exactly as
                ' inserted, non-ASCII letters included.
                Assert.Equal("AB    ", dr.GetString(3))
                Assert.Equal("ñandú", dr.GetString(4))
                Assert.Equal(New Date(2026, 1, 15, 13, 45, 30), dr.GetDateTime(5))
                Assert.Equal(2.5, dr.GetDouble(6))
                ' varbinary comes back through GetValue as a byte array equal to the 0x0102
                ' literal.
                Assert.Equal(New Byte() {1, 2}, CType(dr.GetValue(7), Byte()))
                Assert.True(dr.Read())
                ' Row a=8 was inserted with NULL in b, which IsDBNull must report instead of a
                ' zero.
                Assert.True(dr.IsDBNull(1))
                Assert.False(dr.Read())
                ' NextResult moves to the batch's second statement, whose single row holds the
                ' count of 2.
                Assert.True(dr.NextResult())
                Assert.True(dr.Read())
                Assert.Equal(2L, Convert.ToInt64(dr.GetValue(0)))
            End Using
            ' TOP (100) PERCENT and LEN as frmPdp_ConsultarPlus.vb sends them.
            Assert.Equal(2, CInt(New SqlCommand("SELECT TOP (100) PERCENT LEN(d) AS aLen FROM PruTipos ORDER BY a", cnn).ExecuteScalar()))
        End Using
    End Sub

    <Fact>
    Public Sub Adapter_update_inserts_changes_and_deletes_recipe_lines_as_frmPdp_AltaReceta_does()
        Using cnn = Abrir()
            Ejecuta(cnn, InsertOpeIns("100002", "AZUCAR"))
            ' The key filter gives tblCdx the view's columns, so NewRow below has the fields aIns,
            ' aVol and aPde to fill.
            Dim dap As New SqlDataAdapter("SELECT * FROM vwCdx WHERE aCve='000000'", cnn)
            Dim das As New DataSet()
            dap.Fill(das, "tblCdx")
            Dim dr As DataRow = das.Tables("tblCdx").NewRow()
            dr("aIns") = "100002" : dr("aVol") = 2.5D : dr("aPde") = 10D
            das.Tables("tblCdx").Rows.Add(dr)
            ' @aCve is fixed at 500001, while the other three parameters take their values from
            ' the named DataTable columns of each row that Update sends.
            Dim scmIns As New SqlCommand("Insert OpeCdx (OpeCdx_Cve,OpeCdx_Ins,OpeCdx_Vol,OpeCdx_Pde) values (@aCve,@aIns,@aVol,@aPde)", cnn)
            scmIns.Parameters.AddWithValue("@aCve", "500001")
            scmIns.Parameters.Add("@aIns", SqlDbType.Char, 6, "aIns")
            scmIns.Parameters.Add("@aVol", SqlDbType.Decimal, 9, "aVol")
            scmIns.Parameters.Add("@aPde", SqlDbType.Decimal, 9, "aPde")
            dap.InsertCommand = scmIns
            ' Update runs InsertCommand once for each added row and returns how many were sent, 1
            ' here.
            Assert.Equal(1, dap.Update(das, "tblCdx"))

            Dim cmd As New SqlCommand("SELECT * FROM vwCdx WHERE aCve = @Cve", cnn)
            cmd.Parameters.Add("@Cve", SqlDbType.VarChar).Value = "500001"
            Dim dapLee As New SqlDataAdapter(cmd)
            Dim tbl As New DataTable()
            dapLee.Fill(tbl)
            Assert.Equal(1, tbl.Rows.Count)
            ' The AZUCAR description reaches the view from the OpeIns row inserted at the start,
            ' matched by the line's aIns.
            Assert.Equal("AZUCAR", CStr(tbl.Rows(0)("aDes")).Trim())
            Assert.Equal(2.5D, CDec(tbl.Rows(0)("aVol")))
            ' 0.30125 equals the 2.5 volume times the 0.1205 that InsertOpeIns writes as its sixth
            ' value.
            Assert.Equal(0.30125D, CDec(tbl.Rows(0)("aExt")))

            ' Update and Delete match rows by aCon, an Int parameter.
            tbl.Rows(0)("aVol") = 4D
            ' aCon comes from the row that Fill returned, so the WHERE finds the line just
            ' inserted; only aVol is written back.
            Dim scmUpd As New SqlCommand("Update OpeCdx Set OpeCdx_Vol = @aVol Where OpeCdx_Con=@aCon", cnn)
            scmUpd.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            scmUpd.Parameters.Add("@aVol", SqlDbType.Decimal, 9, "aVol")
            dapLee.UpdateCommand = scmUpd
            ' Only the one modified row is sent, so UpdateCommand runs once.
            Assert.Equal(1, dapLee.Update(tbl))
            Assert.Equal(4D, CDec(New SqlCommand("SELECT OpeCdx_Vol FROM OpeCdx WHERE OpeCdx_Cve = '500001'", cnn).ExecuteScalar()))
            ' Delete only marks the row; the next Update runs DeleteCommand with that row's aCon
            ' to remove it from OpeCdx.
            tbl.Rows(0).Delete()
            Dim scmEli As New SqlCommand("Delete OpeCdx Where OpeCdx_Con=@aCon", cnn)
            scmEli.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            dapLee.DeleteCommand = scmEli
            Assert.Equal(1, dapLee.Update(tbl))
        End Using
    End Sub

    <Fact>
    Public Sub Folio_procedures_give_consecutive_folios()
        Using cnn = Abrir()
            Dim cmdFolio As New SqlCommand("EXEC dbo.sp_FolioPdp ", cnn)
            ' The procedure returns the next folio as a scalar, and a second call must give
            ' exactly one more.
            Dim intFolio As Integer = cmdFolio.ExecuteScalar()
            Assert.Equal(intFolio + 1, CInt(cmdFolio.ExecuteScalar()))
            Using dr = New SqlCommand("SELECT * FROM OpeFol WHERE OpeFol_Cve = '0001'", cnn).ExecuteReader()
                dr.Read()
                ' After two calls, ordinal 13 of OpeFol row 0001 holds the latest folio handed
                ' out, so the procedure keeps its counter in that row.
                Assert.Equal(intFolio + 1, dr.GetInt32(13))
            End Using
            Dim cmdTpp As New SqlCommand("EXEC dbo.sp_FolioTpp ", cnn)
            ' sp_FolioTpp also steps by one per call.
            Assert.Equal(CInt(cmdTpp.ExecuteScalar()) + 1, CInt(cmdTpp.ExecuteScalar()))
        End Using
    End Sub

    <Fact>
    Public Sub Bad_statements_raise_SqlException()
        Using cnn = Abrir()
            ' An unknown table makes ExecuteReader throw SqlException rather than return an empty
            ' reader.
            Assert.Throws(Of SqlException)(Sub() Call New SqlCommand("SELECT * FROM OpeNoExiste", cnn).ExecuteReader())
            ' Two values cannot fill an OpeFol row, which the tests above read up to ordinal 13,
            ' so the insert is refused.
            Assert.Throws(Of SqlException)(Sub() Ejecuta(cnn, "INSERT INTO OpeFol VALUES ('0001', 1)"))
            ' The connection stays usable after an error.
            Assert.Equal("0001", New SqlCommand("SELECT OpeFol_Cve FROM OpeFol", cnn).ExecuteScalar())
        End Using
    End Sub
End Class
