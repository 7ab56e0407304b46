Imports System.Threading
Imports Normevel.Libs

<Assembly: CollectAfterEachTest>

' Test helper: the session that the login sets up once its checks pass. The licence check itself stays in force
' (the central server can't be reached); tests begin behind it, as the program's PressOK leaves things.
Public Module AppSession
    ''' <summary>The texts of the message boxes answered by Answer, newest last.</summary>
    Public Messages As New List(Of String)

    ''' <summary>Connects through the program's own SqlSvr with the DEMO profile and sets what PressOK sets.</summary>
    Public Sub SignIn(Optional user As String = "ADMIN")
        JS_Common.Js_Svr = New SV.SqlSvr
        JS_Common.Js_Svr.Svr.LoginID = user
        JS_Common.Js_Svr.CustomerID = "DEMO"
        Assert.IsTrue(JS_Common.Js_Svr.IsConnected, "the stand-in must be running (stubs/SqlServer/start.sh)")
        JS_Common.JS_LoginID = user
        JS_Common.JS_OutputName = user & "1"
        JS_Common.JS_BranchID = "CN01"
        JS_Common.JS_DesignMode = False
        ' The program's culture, as Sub Main sets it before the login: en-US with day-first dates.
        Dim culture As New Globalization.CultureInfo("en-US")
        culture.DateTimeFormat.ShortDatePattern = "dd/MM/yyyy"
        Thread.CurrentThread.CurrentCulture = culture
    End Sub

    ''' <summary>Signs in and loads the system lists, as the main window does after the login.</summary>
    Public Sub SystemLoad(Optional user As String = "ADMIN")
        SignIn(user)
        JS_Menu.JS_SystemLoad()
    End Sub

    ''' <summary>Opens AD_frmMain; its login dialog is closed with OK once the session is set up.</summary>
    Public Function OpenMain(Optional user As String = "ADMIN") As AD_frmMain
        Dim main As AD_frmMain = Nothing
        Answer(Function(f)
                   If TypeOf f Is AD_frmLoginOne Then
                       SignIn(user)
                       f.DialogResult = DialogResult.OK
                       Return True
                   End If
                   Return False
               End Function)
        main = New AD_frmMain
        main.Show()
        Pump(Function() main.AD_ucMenu1.navMenuERP.Groups.Count > 0, 30)
        Return main
    End Function

    ''' <summary>Opens AD_frmMain and returns the dashboard it opens after the login.</summary>
    Public Function OpenDashboard() As AD_ucDB
        Dim main = OpenMain()
        Pump(Function() main.MdiChildren.OfType(Of AD_frmDashboard).Any, 10)
        Return main.MdiChildren.OfType(Of AD_frmDashboard).Single.AD_ucDB1
    End Function

    ''' <summary>Closes every open form, the main window too.</summary>
    Public Sub CloseForms()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is JS_Form Then CType(f, JS_Form).CanClose = True
            f.Dispose()
        Next
        JS_Common.JS_MainForm = Nothing
    End Sub

    ''' <summary>Runs open (which shows a modal T) and drives the dialog once it is up; a dialog the job left open is cancelled.</summary>
    Public Sub Dialog(Of T As Form)(open As Action, drive As Action(Of T))
        Dim done = False
        Dim failure As Exception = Nothing
        AppSession.Answer(Function(f)
                              If done OrElse Not TypeOf f Is T Then Return False
                              done = True
                              Try
                                  drive(DirectCast(CObj(f), T))
                              Catch ex As Exception
                                  failure = ex
                              End Try
                              If f.DialogResult = DialogResult.None OrElse failure IsNot Nothing Then
                                  If TypeOf f Is JS_Form Then CType(f, JS_Form).CanClose = True
                                  f.DialogResult = DialogResult.Cancel
                              End If
                              Return True
                          End Function)
        open()
        Assert.IsTrue(done, GetType(T).Name & " was shown")
        If failure IsNot Nothing Then Throw failure
    End Sub

    Private WithEvents Answerer As Windows.Forms.Timer
    Private Handler As Func(Of Form, Boolean)

    ''' <summary>From now on answers the program's dialogs: message boxes get OK (their text is kept in
    ''' Messages); other forms go to the handler.</summary>
    Public Sub Answer(Optional handler As Func(Of Form, Boolean) = Nothing)
        AppSession.Handler = handler
        If Answerer Is Nothing Then Answerer = New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
    End Sub

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If TypeOf f Is JS_MsgShow AndAlso f.Visible Then
                Messages.Add(CType(f, JS_MsgShow).Msg)
                f.DialogResult = DialogResult.OK
            ElseIf f.Modal AndAlso Handler IsNot Nothing Then
                Handler(f)
            End If
        Next
    End Sub

    ''' <summary>Calls a private member of the program's own code (an event handler or a step of a form) as the
    ''' program itself would.</summary>
    Public Function CallPrivate(target As Object, name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>Runs the message loop until the condition holds or the seconds run out.</summary>
    Public Function Pump(condition As Func(Of Boolean), seconds As Integer) As Boolean
        Dim until = Date.Now.AddSeconds(seconds)
        Do Until condition() OrElse Date.Now > until
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ''' <summary>Runs a statement through the program's own SqlSvr; @name, value pairs follow the text.</summary>
    Public Sub Exec(text As String, ParamArray args() As Object)
        Command(text, args)
        Assert.IsTrue(JS_Common.Js_Svr.ExecNonQuery(), text)
    End Sub

    ''' <summary>The rows of a query through the program's own SqlSvr; @name, value pairs follow the text.</summary>
    Public Function Sql(text As String, ParamArray args() As Object) As DataTable
        Command(text, args)
        Return JS_Common.Js_Svr.ReturnDataTable()
    End Function

    ''' <summary>The first value of a query's first row.</summary>
    Public Function Scalar(text As String) As Object
        Return Sql(text).Rows(0)(0)
    End Function

    Private Sub Command(text As String, args() As Object)
        With JS_Common.Js_Svr
            .SqlCmdType = CommandType.Text
            .SqlText = text
            .SqlParaClear()
            For i = 0 To args.Length - 1 Step 2
                .SqlParaAdd(CStr(args(i)), args(i + 1))
            Next
        End With
    End Sub
End Module

''' <summary>After each test (and its TearDown), the finalizers of what the test left behind (its closed forms' controls
''' and fonts) run while the test thread waits: under Mono one that runs while the next test draws can end the whole
''' process (SIGSEGV on the finalizer thread).</summary>
<AttributeUsage(AttributeTargets.Assembly)>
Public Class CollectAfterEachTestAttribute
    Inherits Attribute
    Implements ITestAction

    Public ReadOnly Property Targets As ActionTargets Implements ITestAction.Targets
        Get
            Return ActionTargets.Test
        End Get
    End Property

    Public Sub BeforeTest(test As Interfaces.ITest) Implements ITestAction.BeforeTest
    End Sub

    Public Sub AfterTest(test As Interfaces.ITest) Implements ITestAction.AfterTest
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
End Class
