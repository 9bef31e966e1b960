Imports System.Data.SqlClient

''' <summary>
''' The SQL Server stand-in and the base database (db/00_base.sql) as the programs reach them: TUNER's CheckSecurity
''' runs U_LOGIN under the temporary login, a CommandType.StoredProcedure command gets its output parameter back,
''' and a procedure's SIGNAL reaches the caller as a SqlException. Needs scripts/services.sh start.
''' </summary>
Public Class SqlServerTests

    ' The settings AppMain reads (SELNEZO.INI in WINDIR, written by services.sh), then U_LOGIN for the user given.
    Private Shared Function LogIn(user As String, password As String) As Integer
        TUNER.Common.gCCFEAINIFileName = TUNER.WindowsDirectory() & "\SELNEZO.INI"
        TUNER.Common.gDataBaseName = ""
        Assert.Equal(0, TUNER.Common.ReadCCFEAINI())
        TUNER.Common.gAppUserName = user
        TUNER.Common.gAppUserPassword = password
        TUNER.Common.gSQLUserName = ""
        TUNER.Common.gUserRole = ""
        Return TUNER.Common.CheckSecurity()
    End Function

    ' A procedure of the test's own, made through the stand-in under the user's SQL login.
    Private Shared Sub CreateProcedure(name As String, body As String)
        TUNER.Common.MakeConnectionString()
        Dim cn As SqlConnection = TUNER.Common.gConString
        cn.Open()
        Try
            Call New SqlCommand("DROP PROCEDURE IF EXISTS " & name, cn).ExecuteNonQuery()
            Call New SqlCommand("CREATE PROCEDURE " & name & body, cn).ExecuteNonQuery()
        Finally
            cn.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CheckSecurityFillsRoleAndSqlLoginOfAKnownUser()
        Assert.Equal(0, LogIn("USER1", "user1"))
        Assert.Equal("USER", TUNER.Common.gUserRole)
        Assert.Equal("USERSQL2", TUNER.Common.gSQLUserName)
        Assert.Equal("usersql2", TUNER.Common.gSQLUserPassword)
    End Sub

    <Fact>
    Public Sub CheckSecurityRefusesAWrongPassword()
        Using answer As New DialogAnswer(DialogResult.OK)
            Assert.Equal(8, LogIn("USER1", "not-the-password"))
            Assert.StartsWith("Неверная учётная информация", answer.Texts(0))
        End Using
        Assert.Equal("", TUNER.Common.gUserRole)
    End Sub

    <Fact>
    Public Sub StoredProcedureReturnsItsOutputParameter()
        Assert.Equal(0, LogIn("USER1", "user1"))
        CreateProcedure("TEST_SQL_OUTPUT", "(IN p_A INT, INOUT p_B INT, OUT p_RC INT) BEGIN SET p_B = p_B + p_A; SET p_RC = 7; SELECT p_A AS A; END")
        Dim cmd As New SqlCommand("TEST_SQL_OUTPUT", TUNER.Common.gConString) With {.CommandType = CommandType.StoredProcedure}
        cmd.Parameters.Add(New SqlParameter("@A", SqlDbType.Int) With {.Value = 5})
        cmd.Parameters.Add(New SqlParameter("@B", SqlDbType.Int, 4, ParameterDirection.InputOutput, False, 10, 0, "", DataRowVersion.Default, 10))
        cmd.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Default, Nothing))
        TUNER.Common.gConString.Open()
        Try
            Assert.Equal(5, cmd.ExecuteScalar())
        Finally
            TUNER.Common.gConString.Close()
        End Try
        Assert.Equal(15, cmd.Parameters("@B").Value)
        Assert.Equal(7, cmd.Parameters("@RC").Value)
    End Sub

    <Fact>
    Public Sub SignalReachesTheCallerAsSqlException()
        Assert.Equal(0, LogIn("USER1", "user1"))
        CreateProcedure("TEST_SQL_SIGNAL", "(IN p_KOD VARCHAR(3)) BEGIN SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Код уже используется'; END")
        Dim adapter As New SqlDataAdapter("EXECUTE TEST_SQL_SIGNAL @KOD = @pKOD", TUNER.Common.gConString)
        adapter.SelectCommand.Parameters.AddWithValue("@pKOD", "840")
        Dim ex As SqlException = Assert.Throws(Of SqlException)(Sub() adapter.Fill(New DataSet()))
        Assert.Equal("Код уже используется", ex.Errors(0).Message)
    End Sub
End Class
