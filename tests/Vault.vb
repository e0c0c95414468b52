Imports System.IO
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh vault file per test, made from the schema that ships beside the program.
''' </summary>
Public Module Vault
    Public Function NewVault() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "pwdvault-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(folder, "db"))
        Dim file As String = Path.Combine(folder, "db", "addbk.mdb")
        Using conn As New SqliteConnection("Data Source=" & file)
            conn.Open()
            Using cmd As New SqliteCommand(IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "db", "schema.sql")), conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Return file
    End Function

    Public Function ConnectionFor(ByVal file As String) As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & file.Replace("/", "\") & ";Mode=Share Deny None"
    End Function

    Public Function FileOf(ByVal main As frmMain) As String
        Return main.ConnectionString.Split(";"c)(2).Substring(12).Replace("\", "/")
    End Function

    ''' <summary>Runs the steps with the vault's file out of reach, then puts it back.</summary>
    Public Sub WithoutTheVault(ByVal main As frmMain, ByVal steps As Action)
        IO.File.Move(FileOf(main), FileOf(main) & ".away")
        Try
            steps()
        Finally
            IO.File.Move(FileOf(main) & ".away", FileOf(main))
        End Try
    End Sub

    Public Function Query(ByVal file As String, ByVal sql As String) As Object
        Using conn As New SqliteConnection("Data Source=" & file)
            conn.Open()
            Using cmd As New SqliteCommand(sql, conn)
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' A main window on a new vault whose master password "secret1" is saved and unlocked through
    ''' the login form, as the start leaves it.
    ''' </summary>
    Public Function UnlockedMain(Optional ByVal file As String = Nothing, Optional ByVal master As String = "secret1") As frmMain
        If file Is Nothing Then file = NewVault()
        Dim main As New frmMain
        main.ConnectionString = ConnectionFor(file)
        main.LoginForm = New frmLogin
        main.LoginForm.formMain = main
        main.LoginForm.ConnectionString = main.ConnectionString
        main.LoginForm.txtPWD.Text = master
        main.LoginForm.SaveMasterPwd()
        main.LoadTreeView()
        Return main
    End Function

    Public Function Entry(ByVal main As frmMain, ByVal desc As String) As pwdclass
        For Each cat As TreeNode In main.tvwRoot.Nodes
            For Each node As TreeNode In cat.Nodes
                If node.Text = desc Then Return node
            Next
        Next
        Return Nothing
    End Function

    Public Function MessageText(ByVal box As Form) As String
        Return box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
    End Function

    Public Function IsMessageBox(ByVal f As Form) As Boolean
        Return f.GetType().Name = "MessageBoxForm"
    End Function
End Module

''' <summary>
''' Answers modal forms: each tick hands the visible open forms to the current step, which
''' returns True once it has acted, and the next step takes over. Messages are recorded.
''' </summary>
Public Class Driver
    Implements IDisposable

    Private WithEvents Ticker As New System.Windows.Forms.Timer With {.Interval = 100}
    Private ReadOnly Invoker As New Control
    Private ReadOnly Steps As New List(Of Func(Of Form, Boolean))
    Private Index As Integer
    Public ReadOnly Messages As New List(Of String)
    ' A step that waits for what never comes fails its test instead of hanging it: after a minute an
    ' open login is cancelled.
    Private ReadOnly GiveUp As Date = Now.AddMinutes(1)
    Private Shared RestUntil As Date

    Public Sub New(ByVal ParamArray actions As Func(Of Form, Boolean)())
        For Each action As Func(Of Form, Boolean) In actions
            Steps.Add(action)
        Next
        Invoker.CreateControl()
        Ticker.Start()
    End Sub

    Public ReadOnly Property Done() As Boolean
        Get
            Return Index = Steps.Count
        End Get
    End Property

    ' A step runs outside the tick, so that a modal form it opens still gets ticks.
    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        Ticker.Stop()
        Invoker.BeginInvoke(New MethodInvoker(AddressOf RunStep))
    End Sub

    Private Sub RunStep()
        Ticker.Start()
        If Now < RestUntil Then Return
        If Now > GiveUp AndAlso Forms.Open(Of frmLogin)() IsNot Nothing Then Forms.Open(Of frmLogin)().cmdCancel.PerformClick()
        Dim open As New List(Of Form)
        For Each f As Form In Application.OpenForms
            open.Add(f)
        Next
        For Each f As Form In open
            If Not f.Visible Then Continue For
            If IsMessageBox(f) AndAlso Not Messages.Contains(MessageText(f)) Then Messages.Add(MessageText(f))
            If Index >= Steps.Count Then Return
            ' The next step is current while this one acts, as its action may open a modal form.
            Index += 1
            If Steps(Index - 1)(f) Then Return
            Index -= 1
        Next
    End Sub

    ''' <summary>Closes a message box whose text holds the given words, answering OK.</summary>
    Public Shared Function Answer(ByVal words As String, Optional ByVal result As DialogResult = DialogResult.OK) As Func(Of Form, Boolean)
        Return Function(f As Form)
                   If Not IsMessageBox(f) OrElse Not MessageText(f).Contains(words) Then Return False
                   f.DialogResult = result
                   f.Close()
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' A wrong master password is refused: the login is cleared, after the verification message
    ''' that the login shows when decrypting with the wrong key fails (it may decrypt to other text).
    ''' </summary>
    Public Shared Function Refused() As Func(Of Form, Boolean)
        Dim answer As Func(Of Form, Boolean) = Driver.Answer("master password verification")
        Return Function(f As Form)
                   If answer(f) Then Return True
                   Return TypeOf f Is frmLogin AndAlso CType(f, frmLogin).txtPWD.Text = "" AndAlso Not Application.OpenForms.Cast(Of Form).Any(AddressOf IsMessageBox)
               End Function
    End Function

    ''' <summary>Cancel on the login once it is usable.</summary>
    Public Shared Function Cancel() As Func(Of Form, Boolean)
        Return Function(f As Form)
                   If Not TypeOf f Is frmLogin OrElse Not f.Enabled OrElse Open(Of frmSplash)() IsNot Nothing Then Return False
                   CType(f, frmLogin).cmdCancel.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Waits for the splash over the login.</summary>
    Public Shared Function Splash() As Func(Of Form, Boolean)
        Return Function(f As Form) TypeOf f Is frmSplash
    End Function

    ''' <summary>The login, once it is usable: enabled, its password empty and no splash over it.</summary>
    Private Shared Function Usable(ByVal f As Form) As frmLogin
        Dim form As frmLogin = TryCast(f, frmLogin)
        If form Is Nothing OrElse Not form.Enabled OrElse form.txtPWD.Text <> "" OrElse Open(Of frmSplash)() IsNot Nothing Then Return Nothing
        Return form
    End Function

    ''' <summary>Types into the login once it is usable and presses OK.</summary>
    Public Shared Function LogIn(ByVal pwd As String, Optional ByVal again As String = Nothing) As Func(Of Form, Boolean)
        Return Function(f As Form)
                   Dim form As frmLogin = Usable(f)
                   If form Is Nothing Then Return False
                   form.txtPWD.Text = pwd
                   If again IsNot Nothing Then form.txtReEnter.Text = again
                   form.cmdOK.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Types through the display, as a user does, once the login is usable: each piece is text, or
    ''' a key in braces ({Tab}, {Return}). The keys go where the keyboard is; the steps rest while
    ''' they arrive.
    ''' </summary>
    Public Shared Function Keys(ByVal ParamArray typed As String()) As Func(Of Form, Boolean)
        Return Function(f As Form)
                   Dim form As frmLogin = Usable(f)
                   If form Is Nothing Then Return False
                   Dim commands As New List(Of String)
                   For Each piece As String In typed
                       commands.Add(If(piece.StartsWith("{"), "xdotool key " & piece.Trim("{"c, "}"c), "xdotool type " & piece))
                   Next
                   Process.Start("sh", "-c """ & String.Join("; ", commands) & """")
                   RestUntil = Now.AddSeconds(2)
                   Return True
               End Function
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
        Ticker.Dispose()
        Invoker.Dispose()
    End Sub
End Class

Public Module Forms
    ''' <summary>Lets the forms run until the condition holds or the seconds are up.</summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10)
        Dim until As Date = Now.AddSeconds(seconds)
        While Not condition() AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Public Function Open(Of T As Form)() As T
        For Each f As Form In Application.OpenForms
            If TypeOf f Is T AndAlso f.Visible Then Return CType(f, T)
        Next
        Return Nothing
    End Function

    ''' <summary>A user's click or double-click (OnClick, OnDoubleClick) on a control, shown or not.</summary>
    Public Sub Raise(ByVal target As Control, ByVal handler As String, Optional ByVal args As EventArgs = Nothing)
        target.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {If(args, EventArgs.Empty)})
    End Sub

    Public Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Dim found As New List(Of Control)
        For Each child As Control In parent.Controls
            found.Add(child)
            found.AddRange(AllControls(child))
        Next
        Return found
    End Function

    ''' <summary>A user's click on an entry in the tree.</summary>
    Public Sub Pick(ByVal main As frmMain, ByVal desc As String)
        main.tvwRoot.SelectedNode = Entry(main, desc)
        GetType(TreeView).GetMethod("OnAfterSelect", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.tvwRoot, {New TreeViewEventArgs(main.tvwRoot.SelectedNode)})
    End Sub

    Public Sub Choose(ByVal list As ComboBox, ByVal title As String)
        For Each item As Object In list.Items
            If item.ToString = title Then list.SelectedItem = item
        Next
    End Sub
End Module

Public Module Commands
    ''' <summary>A click on one of the main window's toolbar buttons.</summary>
    Public Sub Command(ByVal main As frmMain, ByVal button As ToolBarButton)
        GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main.ToolBar1, {New ToolBarButtonClickEventArgs(button)})
    End Sub

    ''' <summary>Runs the steps with openbox on the test's display, as a desktop has a window manager.</summary>
    Public Sub OnADesktop(ByVal steps As Action)
        Dim manager As Process = Process.Start("openbox")
        Threading.Thread.Sleep(1500)
        Try
            steps()
        Finally
            manager.Kill()
        End Try
    End Sub

    ''' <summary>The program's start on a new vault, up to the unlocked main window.</summary>
    Public Function Started(ByVal file As String, Optional ByVal newMaster As Boolean = True) As frmMain
        Dim main As New frmMain
        main.ConnectionString = ConnectionFor(file)
        Dim steps As New List(Of Func(Of Form, Boolean)) From {Driver.Splash(), Driver.LogIn("secret1", "secret1"), Driver.LogIn("secret1")}
        If Not newMaster Then steps.RemoveAt(1)
        Using driver As New Driver(steps.ToArray())
            main.Show()
        End Using
        Return main
    End Function
End Module
