Imports System.Reflection
Imports Npgsql

''' <summary>
''' Test helper: loads config.xml as the program's start does, makes the database and its tables
''' once through the ＤＢＭＳ設定 screen, and reads the database for the checks.
''' </summary>
Public Module Db

    Private made As Boolean

    Public Sub Ensure()
        If made Then Exit Sub
        GetType(pelvatec.frmMenu).Assembly.GetType("pelvatec.mdlPelvatec") _
            .GetMethod("LoadConfigFile", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        Using frm As New pelvatec.frmDBMSConfig
            frm.Show()
            Dialogs.Run(Sub() frm.btnCreateDB.PerformClick(), DialogResult.Yes)
            frm.Close()
        End Using
        Using menu As New pelvatec.frmMenu
            menu.Show()
            menu.Close()
        End Using
        made = True
    End Sub

    ' The first column of the first row of sql, with @p0, @p1, … bound to values.
    Public Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using cn As New NpgsqlConnection(pelvatec.strConnectionString), cmd As New NpgsqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, values(i))
            Next
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        Scalar(sql, values)
    End Sub

    ' Whether a stored stamp (yyyy/MM/dd HH:mm:ss.fff, 24-hour clock) is within a minute of now.
    Public Function IsNow(ByVal stamp As Object) As Boolean
        Return Math.Abs((Date.ParseExact(stamp, "yyyy/MM/dd HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture) - Now).TotalMinutes) < 1
    End Function

End Module
