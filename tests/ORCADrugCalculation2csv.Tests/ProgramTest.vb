Imports System.IO
Imports System.Reflection
Imports Npgsql
Imports ORCA_DrugCalculation2csv

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the program as a user would: a timer answers its dialogs and message boxes, and each test
' starts from a program folder with fndata.dat, a settings file that points at the stand-in ORCA
' database and nothing else, and empty ORCA tables, which it leaves empty.
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Shared ReadOnly DbPort As String = If(Environment.GetEnvironmentVariable("ORCA_PGPORT"), "5432")
    Protected ReadOnly OutFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ' The text of each message box shown, in order; each is answered with MessageAnswer.
    Protected ReadOnly Messages As New List(Of String)
    Protected MessageAnswer As DialogResult = DialogResult.OK
    ' What to do when a form of the type so named opens.
    Protected ReadOnly Handlers As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly Handled As New HashSet(Of Form)
    Private WithEvents Answerer As New Timer With {.Interval = 50}
    Private ReadOnly Shown As New List(Of Form)

    Protected Sub New()
        For Each Extension As String In {".ini", ".log"}
            File.Delete(AppFile(Get_AppExeName2() & Extension))
        Next
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "fndata.dat"), AppFile("fndata.dat"), True)
        Get_Sys()
        strORCAIPAddress = "127.0.0.1"
        strORCAPort = DbPort
        strORCADBName = "orca"
        strORCAUser = "orca"
        strORCAPassword = ""
        Put_Sys_ORCA2()
        Sql("TRUNCATE tbl_sryact, tbl_sryacct_main, tbl_tensu, tbl_ptnum")
        Directory.CreateDirectory(OutFolder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Stop()
        For Each Open As Form In Shown
            Open.Dispose()
        Next
        If NpgsqlConn IsNot Nothing Then NpgsqlConn.Dispose()
        Sql("TRUNCATE tbl_sryact, tbl_sryacct_main, tbl_tensu, tbl_ptnum")
        For Each Name As String In {Get_AppExeName2() & ".ini", Get_AppExeName2() & ".log", "fndata.dat", "manual.pdf"}
            File.Delete(AppFile(Name))
        Next
        Directory.Delete(OutFolder, True)
    End Sub

    Protected Shared Function AppFile(ByVal Name As String) As String
        Return Path.Combine(Get_AppPath2(), Name)
    End Function

    Protected Sub OnDialog(Of T As Form)(ByVal Handler As Action(Of T))
        Handlers(GetType(T).Name) = Sub(Open) Handler(DirectCast(Open, T))
        Answerer.Start()
    End Sub

    ' Shows frmMain as the program does; the licence dialog is answered with 試用 unless the test
    ' answers it itself.
    Protected Function ShowMain() As frmMain
        If Not Handlers.ContainsKey("frmKaniPass") Then
            OnDialog(Of frmKaniPass)(Sub(Pass) Pass.cmdTrial.PerformClick())
        End If
        Dim Main As New frmMain
        Shown.Add(Main)
        Main.Show()
        Return Main
    End Function

    Protected Function ShowDialog(ByVal Dialog As Form) As Form
        Shown.Add(Dialog)
        Answerer.Start()
        Dialog.ShowDialog()
        Return Dialog
    End Function

    Private Sub Answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answerer.Tick
        Handled.RemoveWhere(Function(Open) Not Open.Visible)
        For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
            Dim Handler As Action(Of Form) = Nothing
            If Not Open.Visible OrElse Handled.Contains(Open) Then
            ElseIf Open.GetType().Name = "MessageBoxForm" Then
                Handled.Add(Open)
                Messages.Add(CStr(Open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Open)))
                Open.DialogResult = MessageAnswer
            ElseIf Handlers.TryGetValue(Open.GetType().Name, Handler) Then
                Handled.Add(Open)
                ' Run after this tick, so that a message box the handler opens is answered too.
                Open.BeginInvoke(Handler, Open)
            End If
        Next
    End Sub

    Protected Shared Sub Sql(ByVal Text As String, ByVal ParamArray Values() As Object)
        Using Conn As New NpgsqlConnection("Host=127.0.0.1;Port=" & DbPort & ";Database=orca;Username=orca"),
              Cmd As New NpgsqlCommand(Text, Conn)
            Conn.Open()
            For I As Integer = 0 To Values.Length - 1
                Cmd.Parameters.AddWithValue("p" & I.ToString, Values(I))
            Next
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' A drug (or other code) in the master, valid now.
    Protected Shared Sub AddCode(ByVal Code As String, ByVal Name As String)
        Sql("INSERT INTO tbl_tensu (srycd, yukostymd, yukoedymd, name, kananame, taniname, ten, yakkakjncd)" &
            " VALUES (@p0, '20200101', '99999999', @p1, @p2, '錠', 10, @p3)", Code, Name, "カナ" & Code, "Y" & Code)
    End Sub

    ' A line of patient Ptid given Count times on Day, with a code and quantity in each slot.
    Protected Shared Sub AddLine(ByVal Ptid As Integer, ByVal Nyugai As String, ByVal Zainum As Integer, ByVal Kubun As String,
                                 ByVal Day As Date, ByVal Count As Integer, ByVal ParamArray Slots() As Object)
        Dim Month As String = Day.ToString("yyyyMM")
        Sql("INSERT INTO tbl_ptnum (ptid, ptnum) VALUES (@p0, @p1) ON CONFLICT DO NOTHING", Ptid, "P" & Ptid.ToString)
        Sql("INSERT INTO tbl_sryacct_main (ptid, sryym, nyugaikbn, sryka, zainum, srykbn, day_" & Day.Day.ToString & ")" &
            " VALUES (@p0, @p1, @p2, '01', @p3, @p4, @p5)", Ptid, Month, Nyugai, Zainum, Kubun, Count)
        Dim Columns As String = ""
        Dim Values As New List(Of Object) From {Ptid, Month, Nyugai, Zainum, Kubun}
        For Slot As Integer = 1 To Slots.Length \ 2
            Columns &= ", srycd" & Slot.ToString & ", srysuryo" & Slot.ToString & ", srykaisu" & Slot.ToString
            Values.Add(Slots(Slot * 2 - 2))
            Values.Add(Slots(Slot * 2 - 1))
            Values.Add(1)
        Next
        Sql("INSERT INTO tbl_sryact (sryka, rennum, ptid, sryym, nyugaikbn, zainum, srykbn" & Columns & ") VALUES ('01', 1, " &
            String.Join(", ", Enumerable.Range(0, Values.Count).Select(Function(I) "@p" & I.ToString)) & ")", Values.ToArray())
    End Sub

    ' The grid's rows as "code=total" in order.
    Protected Shared Function GridRows(ByVal Main As frmMain) As String()
        Return Main.dgvData.Rows.Cast(Of DataGridViewRow).Select(Function(Row) Row.Cells(1).Value.ToString & "=" & Row.Cells(5).Value.ToString).ToArray()
    End Function

End Class
