' Test helpers: each test runs in a process of its own with a fresh HOME, starts the program as a
' user does, and answers its dialogs as a user would.
Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports FennoZa.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui
    Private ReadOnly lstAnswers As New List(Of Func(Of Form, Boolean))
    Private ReadOnly lstHandled As New List(Of Form)
    Private WithEvents tmrAnswer As Timer
    ''' <summary>The text of every message box the program showed, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The type names of the forms the program showed, in order.</summary>
    Public ReadOnly Shown As New List(Of String)

    ''' <summary>
    ''' In the test runner: runs the calling test again in a new process with a fresh HOME holding
    ''' the installed user files (and the given images\star.jpg), fails with its output unless it
    ''' passes, and returns True. In that process: returns False, and the test goes on.
    ''' </summary>
    Public Function Isolated(Optional ByVal sStarJpg As String = Nothing, <CallerMemberName> Optional ByVal sTest As String = "") As Boolean
        If Environment.GetEnvironmentVariable("FENNOZA_TEST_CHILD") = "1" Then Return False
        Dim sType As String = New StackFrame(1).GetMethod().DeclaringType.FullName
        Dim sHome As String = Path.Combine(Path.GetTempPath(), "fennoza-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sHome)
        Dim sDir As String = Path.GetDirectoryName(GetType(Ui).Assembly.Location)
        Run("bash", """" & Path.Combine(sDir, "install.sh") & """", sHome, 30000)
        If sStarJpg IsNot Nothing Then File.WriteAllText(Path.Combine(sHome, "Velvelix/Cookbook/images/star.jpg"), sStarJpg)
        Dim sOut As String = ""
        Run("mono", """" & Environment.GetCommandLineArgs()(0) & """ """ & GetType(Ui).Assembly.Location & """ -verbose -method """ & sType & "." & sTest & """", sHome, 180000, sOut)
        ' The result line decides: Mono may still crash while it unloads the test's application domain.
        Assert.True(sOut.Contains(sType & "." & sTest & " [FINISHED]") AndAlso Not sOut.Contains("[FAIL]"), sTest & " failed in its own process:" & vbLf & sOut)
        Return True
    End Function

    Private Sub Run(ByVal sFile As String, ByVal sArgs As String, ByVal sHome As String, ByVal iTimeout As Integer, Optional ByRef sOut As String = "")
        Dim psi As New ProcessStartInfo(sFile, sArgs)
        Dim sbOut As New Text.StringBuilder
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        psi.EnvironmentVariables("HOME") = sHome
        psi.EnvironmentVariables("FENNOZA_TEST_CHILD") = "1"
        Using p As New Process With {.StartInfo = psi}
            Dim collect As DataReceivedEventHandler = Sub(s, e)
                                                          SyncLock sbOut
                                                              sbOut.AppendLine(e.Data)
                                                          End SyncLock
                                                      End Sub
            AddHandler p.OutputDataReceived, collect
            AddHandler p.ErrorDataReceived, collect
            p.Start()
            p.BeginOutputReadLine()
            p.BeginErrorReadLine()
            ' Mono may hang while it unloads the test's domain: the end of the tests ends the run.
            Dim t As Date = Date.Now.AddMilliseconds(iTimeout)
            While Not p.WaitForExit(200) AndAlso Date.Now < t
                SyncLock sbOut
                    If sbOut.ToString().Contains("Finished:    FennoZa.Tests") Then Exit While
                End SyncLock
            End While
            If Not p.WaitForExit(3000) Then p.Kill()
            SyncLock sbOut
                sOut = sbOut.ToString()
            End SyncLock
        End Using
    End Sub

    ''' <summary>
    ''' Starts the program as it starts: frmMain as My.Forms makes it, the language asked on the
    ''' first run (English unless sSprak says otherwise), then the trial dialog passed with OK.
    ''' The installed starting categories go unless asked for, so that a test's own categories
    ''' count from uid 1.
    ''' </summary>
    Public Function StartProgram(Optional ByVal iSprak As Integer = 0, Optional ByVal bPassTrial As Boolean = True, Optional ByVal bStartingCategories As Boolean = False) As frmMain
        ' The test's thread becomes the program's UI thread, as Application.Run makes it.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        tmrAnswer = New Timer With {.Interval = 50, .Enabled = True}
        Answer(Of frmSprak)(Sub(f)
                                f.cmbSprak.SelectedIndex = iSprak
                                f.OK_Button.PerformClick()
                            End Sub)
        Dim main As frmMain = MyProject.Forms.frmMain
        main.Show()
        WaitFor(Function() MyProject.Forms.frmLogin.Visible OrElse main.Enabled)
        Pump(100)
        If bPassTrial AndAlso MyProject.Forms.frmLogin.Visible Then MyProject.Forms.frmLogin.cmdOk.PerformClick()
        Pump()
        If bPassTrial AndAlso Not bStartingCategories Then Sql("DELETE FROM tblKategorier;", "DELETE FROM sqlite_sequence WHERE name='tblKategorier';")
        Return main
    End Function

    ''' <summary>Answers the next form of type T that opens with the action.</summary>
    Public Sub Answer(Of T As Form)(ByVal action As Action(Of T))
        lstAnswers.Add(Function(f As Form)
                           If Not TypeOf f Is T Then Return False
                           f.BeginInvoke(action, f)
                           Return True
                       End Function)
    End Sub

    ''' <summary>Answers the next message box (or input box) by clicking the button with that text.</summary>
    Public Sub AnswerMessage(ByVal sButton As String, Optional ByVal sInput As String = Nothing)
        lstAnswers.Add(Function(f As Form)
                           If f.GetType().Assembly IsNot GetType(Form).Assembly AndAlso f.GetType().Assembly IsNot GetType(Interaction).Assembly Then Return False
                           If sInput IsNot Nothing Then FindAll(Of TextBox)(f)(0).Text = sInput
                           f.BeginInvoke(New Action(Sub() ClickButton(f, sButton)))
                           Return True
                       End Function)
    End Sub

    Private Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnswer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse lstHandled.Contains(f) Then Continue For
            If Not Shown.Contains(f.GetType().Name) Then Shown.Add(f.GetType().Name)
            ' Message boxes, and Mono's dialog for an exception the program does not catch, are noted.
            Dim fld As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim bNote As Boolean = fld IsNot Nothing OrElse TypeOf f Is ThreadExceptionDialog
            If fld IsNot Nothing Then Messages.Add(fld.GetValue(f))
            If TypeOf f Is ThreadExceptionDialog Then Messages.Add(String.Join(vbLf, FindAll(Of Control)(f).Select(Function(c) c.Text)))
            For Each a In lstAnswers
                If a(f) Then
                    lstHandled.Add(f)
                    lstAnswers.Remove(a)
                    Exit For
                End If
            Next
            ' One nobody answers is closed, so that a test fails on its assertions instead of hanging.
            ' Not by Close: Mono ignores it while another modal form is still the active one.
            If bNote AndAlso Not lstHandled.Contains(f) Then
                lstHandled.Add(f)
                f.BeginInvoke(New Action(Sub() f.DialogResult = DialogResult.Cancel))
            End If
        Next
    End Sub

    Private Sub ClickButton(ByVal f As Form, ByVal sText As String)
        Dim fld As FieldInfo = f.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim arrButtons As IEnumerable(Of Button) = If(fld IsNot Nothing, CType(fld.GetValue(f), Button()).Where(Function(b) b IsNot Nothing), FindAll(Of Button)(f))
        Dim btn As Button = arrButtons.First(Function(b) b.Text.Replace("&", "") = sText)
        If btn.DialogResult <> DialogResult.None Then f.DialogResult = btn.DialogResult
        btn.PerformClick()
    End Sub

    ''' <summary>
    ''' Raises an event of a control as the user's mouse or keyboard does, by its On method
    ''' (OnClick, OnKeyUp, OnMouseDown, OnDragDrop, OnAfterLabelEdit, ...).
    ''' </summary>
    Public Sub Raise(ByVal c As Control, ByVal sOn As String, ByVal e As EventArgs)
        c.GetType().GetMethod(sOn, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>Edits a tree node's label as a user does: begin, type the text, end.</summary>
    Public Sub EditLabel(ByVal node As TreeNode, ByVal sText As String)
        node.TreeView.SelectedNode = node
        node.BeginEdit()
        FindAll(Of TextBox)(node.TreeView)(0).Text = sText
        node.EndEdit(False)
    End Sub

    Public Function FindAll(Of T As Control)(ByVal c As Control) As List(Of T)
        Dim lst As New List(Of T)
        For Each child As Control In c.Controls
            If TypeOf child Is T Then lst.Add(child)
            lst.AddRange(FindAll(Of T)(child))
        Next
        Return lst
    End Function

    ''' <summary>Lets the program handle its messages for a while.</summary>
    Public Sub Pump(Optional ByVal iMs As Integer = 300)
        Dim t As Date = Date.Now.AddMilliseconds(iMs)
        While Date.Now < t
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Public Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal iMs As Integer = 20000) As Boolean
        Dim t As Date = Date.Now.AddMilliseconds(iMs)
        While Date.Now < t
            If cond() Then Return True
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return cond()
    End Function

    ' The program's module is touched only from these helpers: its first use makes the user's
    ' settings, which must happen in the test's own process, never in the runner.

    ''' <summary>Runs SQL on the program's open database, as test data.</summary>
    Public Sub Sql(ByVal ParamArray arrSql() As String)
        For Each s As String In arrSql
            objRs.UpdateRecordset(s)
        Next
    End Sub

    ''' <summary>The rows of a query on the program's open database, as Nothing or (field, record).</summary>
    Public Function Query(ByVal sSql As String) As Object(,)
        Return objRs.GetRecordset(sSql)
    End Function

    ''' <summary>The program's settings object.</summary>
    Public Function Settings() As UserInfo
        Return objUserInfo
    End Function

    ''' <summary>Waits until the page the program asked its web services for has been handled.</summary>
    Public Function WaitForWeb() As Boolean
        Return WaitFor(Function() iWebUpdaterStatus = 0)
    End Function

    ''' <summary>Fills the recipe tree again, as F5 does.</summary>
    Public Sub ReloadTree()
        ListaKategorier()
        SenasteRecepten(objUserInfo.NrLatestRecipes)
    End Sub

    ''' <summary>A port of this machine that nothing listens on.</summary>
    Public Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    ''' <summary>Waits until a server listens on the port of this machine.</summary>
    Public Sub WaitForPort(ByVal iPort As Integer)
        WaitFor(Function()
                    Try
                        Using c As New Net.Sockets.TcpClient("127.0.0.1", iPort)
                            Return True
                        End Using
                    Catch ex As Exception
                        Return False
                    End Try
                End Function)
    End Sub

    ''' <summary>Registers through the Register menu with an address and a key, then leaves the dialog.</summary>
    Public Sub TryRegister(ByVal main As frmMain)
        Answer(Of frmRegister)(Sub(f)
                                   f.txtMail.Text = "cook@example.org"
                                   f.txtKey.Text = "ABCD-1234"
                                   f.cmdRegister.PerformClick()
                                   f.cmdCancel.PerformClick()
                               End Sub)
        main.menyRegistrera.PerformClick()
    End Sub

    ''' <summary>The path of a file under the user's cookbook folder.</summary>
    Public Function UserFile(ByVal sName As String) As String
        Return Path.Combine(Environment.GetEnvironmentVariable("HOME"), "Velvelix", "Cookbook", sName)
    End Function
End Module
