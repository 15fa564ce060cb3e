Imports System.Data.SqlClient
Imports System.Data.OleDb


Public Class Form1
    ''' <summary>
    ''' Jet OLE DB connection string for the local settings database, expected in a DATABASE folder
    ''' beside the executable. The path is fixed once, when the form is constructed.
    ''' </summary>
    Public AConStr As String = String.Format("Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:DataBase Password=<password>;Data Source={0}\DATABASE\Settings.mdb;", Application.StartupPath)
    ''' <summary>
    ''' LoadSettings and Save_Click share this connection. Each opens it and closes it around its
    ''' own work, so it is closed between calls.
    ''' </summary>
    Public ACon As New OleDbConnection(AConStr)
    ''' <summary>
    ''' Save_Click reuses this command and clears its parameters before adding new ones, so repeated
    ''' saves do not pile them up.
    ''' </summary>
    Public ACmd As New OleDbCommand
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The SQL Server connection string is read from application configuration before the
        ' settings load and before any login attempt.
        Class1.sqlconn.ConnectionString = ConfigurationManager.ConnectionStrings("BRILALIN_ksa").ConnectionString

        ' An exception from opening or reading the settings database is not caught here and leaves
        ' this handler.
        LoadSettings()
    End Sub

    Private Sub TxtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPassword.TextChanged
        On Error Resume Next
        ' Empty text gives TextLength 0, which keeps OK disabled until at least one character is
        ' typed.
        OK.Enabled = TxtPassword.TextLength > 0

    End Sub

    Private Sub ExitOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitOK.Click
        Application.Exit()
    End Sub

    Private Sub RdoLocalComputer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdoLocalComputer.CheckedChanged
        ' This handler ignores the new Checked value, so it runs on both check and uncheck; local
        ' mode needs no server details.
        TxtServerIPAddress.Enabled = False
        TxtServerUser.Enabled = False
        TxtServerPassword.Enabled = False
    End Sub

    Private Sub RdoServerComputer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdoServerComputer.CheckedChanged
        ' This handler runs on both check and uncheck, like its local counterpart, and it enables
        ' the server fields.
        TxtServerIPAddress.Enabled = True
        TxtServerUser.Enabled = True
        TxtServerPassword.Enabled = True
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click

        Dim command As SqlClient.SqlCommand
        Try
            ' Each empty field stops the login before the database is touched, and focus moves to
            ' that field.
            If TxtUserName.Text = "" Then
                MsgBox("إدخل اسم المستخدم", MsgBoxStyle.Exclamation, "حقل إجباري")
                TxtUserName.Focus()
                Exit Sub
            End If

            If TxtPassword.Text = "" Then
                MsgBox("لابد من إدخل كلمة السر", MsgBoxStyle.Exclamation, "حقل إجباري")
                TxtPassword.Focus()
                Exit Sub
            End If

            ' The query counts employees matching both the name and the password, with the values
            ' passed as parameters.
            command = New SqlClient.SqlCommand("select count(Auto_Emp) from Employee where Username=@Username and password=@Password", sqlconn)
            command.Parameters.AddWithValue("@Username", TxtUserName.Text)
            command.Parameters.AddWithValue("@Password", TxtPassword.Text)
            ' The connection opens only when it is closed and is left open, so later attempts
            ' reuse it.
            If sqlconn.State = ConnectionState.Closed Then
                sqlconn.Open()

            End If
            ' ExecuteScalar returns the count as an Object, which VB compares numerically: 0
            ' rejects the login, and 1 or more accepts it.
            If command.ExecuteScalar <= 0 Then
                MsgBox("عفوا لم نجد بياناتك في القاعدة.", MsgBoxStyle.Critical, "دخول")
            Else
                ' The login form is hidden rather than closed, so the application keeps running
                ' behind Formmenu.
                fusername = TxtUserName.Text
                Formmenu.Show()
                Me.Hide()
            End If



        Catch ex As Exception
            ' Any failure, including connection errors, is shown and the user stays on this form.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save.Click
        ACmd.Connection = ACon
        ACmd.CommandType = CommandType.Text
        ' OleDb binds the ? placeholders by position, so the parameter names are ignored and the
        ' Add order below must match this statement, with ID last.
        ACmd.CommandText = "UPDATE CTS SET [OnLocalComputer] = ? , [OnComputerServer] = ?,  [ServerIPAddress] = ?, [user] = ? , [Pass]= ? WHERE [ID] = ? "
        ACmd.Parameters.Clear()
        ACmd.Parameters.AddWithValue("@OnLocalComputer", RdoLocalComputer.Checked)
        ACmd.Parameters.AddWithValue("@OnComputerServer", RdoServerComputer.Checked)
        ACmd.Parameters.AddWithValue("@ServerIPAddress", TxtServerIPAddress.Text)
        ACmd.Parameters.AddWithValue("@user", TxtServerUser.Text)
        ACmd.Parameters.AddWithValue("@Pass", TxtServerPassword.Text)
        ' Val turns label text that is not numeric into 0.
        ACmd.Parameters.AddWithValue("@ID", Val(IDLabel.Text))
        Try
            ACon.Open()
            ACmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            ' Finally still closes the connection, and Exit Sub skips the success message and
            ' leaves Save enabled.
            Exit Sub
        Finally
            ACon.Close()
        End Try
        MsgBox("تمت عملية الحفظ بنجاح", MsgBoxStyle.MsgBoxRight, "برنامج الوسيط")
        Save.Enabled = False

    End Sub


    Sub LoadSettings()
        ACon.Open()
        ' Fill copies every CTS row into a table named CTS, so the DataSet is detached once ACon
        ' closes.
        Dim settingsAdapter As New OleDbDataAdapter("select * from CTS", ACon)
        Dim settings As New DataSet
        settingsAdapter.Fill(settings, "CTS")
        ACon.Close()

        ' The bindings show the current (first) CTS row. This method must run once per form,
        ' because a second binding for the same property throws.
        RdoLocalComputer.DataBindings.Add("Checked", settings, "CTS.OnLocalComputer")
        RdoServerComputer.DataBindings.Add("Checked", settings, "CTS.OnComputerServer")
        TxtServerIPAddress.DataBindings.Add("Text", settings, "CTS.ServerIPAddress")
        TxtServerUser.DataBindings.Add("Text", settings, "CTS.user")
        TxtServerPassword.DataBindings.Add("Text", settings, "CTS.pass")
        IDLabel.DataBindings.Add("Text", settings, "CTS.id")


        ' The enabled state is set directly for the loaded mode. If both flags are true, the
        ' second block wins and enables the fields.
        If RdoLocalComputer.Checked = True Then
            RdoLocalComputer.Checked = True
            TxtServerIPAddress.Enabled = False
            TxtServerUser.Enabled = False
            TxtServerPassword.Enabled = False
        End If

        If RdoServerComputer.Checked = True Then
            RdoServerComputer.Checked = True
            TxtServerIPAddress.Enabled = True
            TxtServerUser.Enabled = True
            TxtServerPassword.Enabled = True
        End If
    End Sub
End Class
