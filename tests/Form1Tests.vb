Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports WindowsApplication1
Imports Xunit

' Starts the SQL Server stand-in on the port of App.config, with one employee in a new store.
Public Class StandIn
    Implements IDisposable
    ''' <summary>
    ''' The TdsServer.exe child process, killed in Dispose once xUnit has run every test of the
    ''' class that uses this fixture.
    ''' </summary>
    Private ReadOnly server As Process

    ''' <summary>
    ''' xUnit builds one instance for the whole Form1Tests class, so the store is remade and the
    ''' server started once per run, not once per test.
    ''' </summary>
    Public Sub New()
        Application.DoEvents() ' opens the X display first: opened after the child starts, it failed now and then
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Dim store As String = Path.Combine(folder, "DATABASE", "BRILALIN_ksa.db")
        ' Removing the old store makes the server build it again from its .sql schema, so the
        ' employee inserted below is the only one.
        File.Delete(store)
        ' Both paths are quoted so that a folder name with spaces still reaches the server as two
        ' separate arguments.
        server = Process.Start("mono", String.Format("""{0}"" 1433 ""{1}""", Path.Combine(folder, "TdsServer.exe"), store))
        Do Until server.HasExited ' waits until it listens, which it does once the store is made
            Try
                ' A successful connect shows the listener is up; the probe is closed at once, and
                ' Serve returns when it reads a header shorter than eight bytes.
                Call New Net.Sockets.TcpClient("127.0.0.1", 1433).Close()
                Exit Do
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Loop
        ' The row goes straight into the SQLite file, and the server sees it through its own open
        ' connection to the same store.
        Using connection As New SqliteConnection("Data Source=" & store)
            connection.Open()
            Call New SqliteCommand("INSERT INTO Employee (Username, password) VALUES ('ali', 'pass1234')", connection).ExecuteNonQuery()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
    End Sub
End Class

''' <summary>
''' xUnit makes a new instance for each test, so the constructor and Dispose reset settings and
''' forms between tests, while the StandIn server is shared.
''' </summary>
Public Class Form1Tests
    Implements IClassFixture(Of StandIn), IDisposable
    Private ReadOnly settings As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DATABASE", "Settings.mdb")

    Public Sub New(ByVal server As StandIn)
        ' Each test starts from the settings the schema creates, which the first test expects to
        ' hold the local choice.
        File.Delete(settings)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the shared connection lets the next test's login open it again and lets a test
        ' change its connection string, which is not allowed while it is open.
        Class1.sqlconn.Close()
        ' ToList takes a copy because disposing a form removes it from OpenForms during the loop.
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            open.Dispose()
        Next
        Application.DoEvents() ' takes the quit message that Application.Exit leaves
    End Sub

    Private Function StartForm() As Form1
        Dim form As New Form1
        ' Makes a new connection of the same type as ACon, pointed at the test folder's settings
        ' file; it must replace ACon before Show raises Load.
        form.ACon = Activator.CreateInstance(form.ACon.GetType(), "Data Source=" & settings)
        form.Show()
        Return form
    End Function

    ' Clicks the button, then closes the message box that it opens and returns its text.
    Private Function ClickAndReadBox(ByVal button As Button) As String
        Dim text As String = Nothing
        ' The message box is modal, so PerformClick returns only after the box closes; this timer
        ' keeps ticking in the box's message loop and closes it from there.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' The message box is a form of type MessageBoxForm, and its
                                   ' text is read by reflection from the private field
                                   ' msgbox_text.
                                   Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                   ' A tick that comes before the box appears waits for the next
                                   ' tick.
                                   If box Is Nothing Then Return
                                   text = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                                   timer.Stop()
                                   box.Close()
                               End Sub
        timer.Start()
        button.PerformClick()
        timer.Dispose()
        ' Stays Nothing when the click opens no box, because PerformClick then returns before the
        ' first tick.
        Return text
    End Function

    <Fact>
    Public Sub StartShowsTheSavedLocalChoiceWithServerFieldsDisabled()
        Dim form As Form1 = StartForm()
        Assert.True(form.RdoLocalComputer.Checked)
        Assert.False(form.TxtServerIPAddress.Enabled Or form.TxtServerUser.Enabled Or form.TxtServerPassword.Enabled)
    End Sub

    <Fact>
    Public Sub ChoosingServerEnablesTheFieldsAndLocalDisablesThem()
        Dim form As Form1 = StartForm()
        form.RdoServerComputer.Checked = True
        Assert.True(form.TxtServerIPAddress.Enabled And form.TxtServerUser.Enabled And form.TxtServerPassword.Enabled)
        form.RdoLocalComputer.Checked = True
        Assert.False(form.TxtServerIPAddress.Enabled Or form.TxtServerUser.Enabled Or form.TxtServerPassword.Enabled)
    End Sub

    <Fact>
    Public Sub SaveWritesTheOptionsThatTheNextStartShows()
        Dim form As Form1 = StartForm()
        form.RdoServerComputer.Checked = True
        form.TxtServerIPAddress.Text = "127.0.0.1"
        form.TxtServerUser.Text = "sa"
        form.TxtServerPassword.Text = "secret"
        ' The second Form1 below must read these options back from Settings.mdb.
        Assert.Equal("تمت عملية الحفظ بنجاح", ClickAndReadBox(form.Save))
        Assert.False(form.Save.Enabled)

        Dim again As Form1 = StartForm()
        Assert.True(again.RdoServerComputer.Checked)
        Assert.False(again.RdoLocalComputer.Checked)
        Assert.True(again.TxtServerIPAddress.Enabled)
        Assert.Equal("127.0.0.1", again.TxtServerIPAddress.Text)
        Assert.Equal("sa", again.TxtServerUser.Text)
        Assert.Equal("secret", again.TxtServerPassword.Text)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        Dim form As Form1 = StartForm()
        ' Clicking Exit must close every form, including ones the test did not open itself.
        form.ExitOK.PerformClick()
        Assert.Empty(Application.OpenForms)
    End Sub

    <Fact>
    Public Sub LoginButtonIsEnabledOnlyWhilePasswordHoldsText()
        Dim form As Form1 = StartForm()
        Assert.False(form.OK.Enabled)
        form.TxtPassword.Text = "1"
        Assert.True(form.OK.Enabled)
        form.TxtPassword.Text = ""
        Assert.False(form.OK.Enabled)
    End Sub

    <Fact>
    Public Sub EachEmptyFieldWarns()
        Dim form As Form1 = StartForm()
        form.TxtPassword.Text = "1234"
        Assert.Equal("إدخل اسم المستخدم", ClickAndReadBox(form.OK))
        Assert.True(form.TxtUserName.Focused)
        form.TxtUserName.Text = "ali"
        form.TxtPassword.Text = ""
        ' Turned on by hand because clearing the password turns OK off, and PerformClick does
        ' nothing on a disabled button.
        form.OK.Enabled = True
        Assert.Equal("لابد من إدخل كلمة السر", ClickAndReadBox(form.OK))
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        Dim form As Form1 = StartForm()
        form.TxtUserName.Text = "ali"
        form.TxtPassword.Text = "4321"
        Assert.Equal("عفوا لم نجد بياناتك في القاعدة.", ClickAndReadBox(form.OK))
        Assert.True(form.Visible)
    End Sub

    <Fact>
    Public Sub RightPasswordOpensTheMenuAndClosingItEndsTheProgram()
        Dim form As Form1 = StartForm()
        form.TxtUserName.Text = "ali"
        form.TxtPassword.Text = "pass1234"
        ' A correct login shows no message box, so the reader returns Nothing.
        Assert.Null(ClickAndReadBox(form.OK))
        Assert.Equal("ali", Class1.fusername)
        Assert.False(form.Visible)
        Dim menu As Formmenu = Application.OpenForms.OfType(Of Formmenu)().Single()
        Assert.True(menu.Visible)
        menu.Close()
        ' Form1 was only hidden, so the program must close it too when the menu closes.
        Assert.Empty(Application.OpenForms)
    End Sub

    <Fact>
    Public Sub DatabaseErrorShowsItsMessage()
        Dim form As Form1 = StartForm()
        ' Nothing listens on port 1, so the login fails within the two-second timeout, and Form1
        ' is expected to show the error text and stay visible.
        Class1.sqlconn.ConnectionString = "server=tcp:127.0.0.1,1;Initial Catalog=BRILALIN_ksa;Connect Timeout=2"
        form.TxtUserName.Text = "ali"
        form.TxtPassword.Text = "1234"
        Assert.NotEmpty(ClickAndReadBox(form.OK))
        Assert.True(form.Visible)
    End Sub
End Class
