Imports MT2630
Imports MT2630.ModMT2630_Main

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the launcher as the program does (Load, Shown, range dialog) on the test thread and
''' feeds it steps from a timer, one per tick, inside whatever modal loop is open. Message boxes
''' are closed as they appear and their texts kept in Messages.
''' </summary>
Public Module TestHelper
    Public Messages As New List(Of String)
    Public ReadOnly Property ConnectionString As String = "Host=localhost;Port=5432;Database=mt2630;Username=mt2630;Password=mt2630"
    Private mstrIniOriginal As String

    Public Function IniFile() As String
        Return IO.Path.Combine(Application.StartupPath, "INI", "MT2630_Config.xml")
    End Function

    Public Function DefinitionFile() As String
        Return IO.Path.Combine(Application.StartupPath, "INI", "MT2630_時間帯別売上グラフ.xml")
    End Function

    ''' <summary>Fresh shared instances and tables, the shipped settings file and no definition file</summary>
    Public Sub ResetProgram()
        Dim strBin As String = IO.Path.GetDirectoryName(New Uri(GetType(mFrmMT2630).Assembly.CodeBase).LocalPath)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IniFile()))
        If mstrIniOriginal Is Nothing Then mstrIniOriginal = IO.File.ReadAllText(IO.Path.Combine(strBin, "INI", "MT2630_Config.xml"), Text.Encoding.GetEncoding("Shift_JIS"))
        IO.File.WriteAllText(IniFile(), mstrIniOriginal, Text.Encoding.GetEncoding("Shift_JIS"))
        If IO.File.Exists(DefinitionFile()) Then IO.File.Delete(DefinitionFile())
        mcnnMate = New Npgsql.NpgsqlConnection
        gobjCommDB = New clsCommDB : gobjTenpo = New clsTenpo : gobjDbnri = New clsDbnri : gobjBunri = New clsBunri
        gobjBumon = New clsBumon : gobjTanto = New clsTanto : gobjSystm = New clsSystm : gobjSiire = New clsSiire
        gobjMaker = New clsMaker : gobjClass = New clsClass : gobjSyohn = New clsSyohn : gobjKmf = New clsKmf
        gobjRegmf = New clsRegmf : gobjSname = New clsSname : gobj日付管理 = New cls日付管理
        gFrmMs_Get = New FrmMs_Get : gFrm集計明細 = New Frm集計明細 : gFrmプリント範囲 = New Frmプリント範囲 : gFrmグラフ = New FrmMT2630_グラフ
        gdtbMain = New DataTable : gdtb数量 = New DataTable : gdtb金額 = New DataTable
        gdtb粗利額 = New DataTable : gdtb粗利率 = New DataTable : gdtbSname = New DataTable
        ReDim gudtCommandData(5) : ReDim gudt項目Data(15) : ReDim gudtチェックボックス項目Data(2) : ReDim gudtラジオボックス項目Data(2)
        gstrPrinterNm = ""
        Messages.Clear()
        Dialogs.Clear()
    End Sub

    Public Sub Sql(ByVal strSQL As String)
        Using cnn As New Npgsql.NpgsqlConnection(ConnectionString)
            cnn.Open()
            Using cmd As New Npgsql.NpgsqlCommand(strSQL, cnn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Sales rows: (date yyyyMMdd, store, slot, quantity, sales, gross profit)</summary>
    Public Sub Sales(ByVal ParamArray rows()() As Decimal)
        Sql("DELETE FROM urtzm")
        For Each r As Decimal() In rows
            Sql(String.Format("INSERT INTO urtzm (kaisya, hiduke, tenpo, tzone, kosu, urkei, sori) VALUES (1, {0}, {1}, {2}, {3}, {4}, {5})", r(0), r(1), r(2), r(3), r(4), r(5)))
        Next
    End Sub

    ' Message boxes are closed and kept; other dialogs the program opens (file, preview) are
    ' accepted where they have an accept button, else closed. Returns True while the program is busy.
    Private Function fncDialogs_Answer() As Boolean
        Dim blnBusy As Boolean = False
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If frm.Visible = False Then Continue For
            If frm.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)))
                frm.Close()
            ElseIf TypeOf frm Is Frm集計明細 Or TypeOf frm Is mFrmRptPrint Then
                blnBusy = True                                              'a preview above it is still answered
            ElseIf frm.GetType().Assembly IsNot GetType(mFrmMT2630).Assembly Then
                Dialogs.Add(frm.Text)
                If frm.AcceptButton IsNot Nothing Then CType(frm.AcceptButton, Button).PerformClick() Else frm.Close()
            End If
        Next
        Return blnBusy
    End Function

    Public Dialogs As New List(Of String)
    Private mGraphSteps As New HashSet(Of Action)

    ''' <summary>A step to run on the graph once it is up (others run on the range dialog when no step is under way)</summary>
    Public Function OnGraph(ByVal act As Action) As Action
        mGraphSteps.Add(act)
        Return act
    End Function

    ' F12 with the period option and date, the steps on the graph, then back and F1
    Public Sub subGraph(ByVal intOption As Integer, ByVal blnAll As Boolean, ByVal ParamArray steps() As Action)
        Dim lst As New List(Of Action) From {
            Sub()
                Dim rbn() As RadioButton = {gFrmプリント範囲.rbn2_1, gFrmプリント範囲.rbn2_2, gFrmプリント範囲.rbn2_3, gFrmプリント範囲.rbn2_4, gFrmプリント範囲.rbn2_5, gFrmプリント範囲.rbn2_6}
                rbn(intOption - 1).Checked = True
                gFrmプリント範囲.rbn1_1.Checked = blnAll
                gFrmプリント範囲.rbn1_2.Checked = Not blnAll
                gFrmプリント範囲.txt日付From.Text = "2026/06/10"
                gFrmプリント範囲.txt日付To.Text = "2026/06/30"
                gFrmプリント範囲.CntFP.cntFkey_Down_Chk(12)
            End Sub}
        lst.AddRange(steps.Select(Function(s) OnGraph(s)))
        lst.Add(OnGraph(Sub() gFrmグラフ.CntFP.cntFkey_Down_Chk(1)))
        lst.Add(Sub() gFrmプリント範囲.CntFP.cntFkey_Down_Chk(1))
        Run(lst)
    End Sub

    Private Function fncReady(ByVal stepNext As Action, ByVal intRunning As Integer) As Boolean
        If gFrmプリント範囲 Is Nothing OrElse Not gFrmプリント範囲.Visible Then Return False
        If mGraphSteps.Contains(stepNext) Then Return gFrmグラフ.Visible And intRunning = 1  'under the F12 step only
        Return intRunning = 0 And Not gFrmグラフ.Visible
    End Function

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XInternAtom Lib "libX11.so.6" (ByVal display As IntPtr, ByVal name As String, ByVal only As Boolean) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal display As IntPtr) As IntPtr
    Private Declare Function XChangeProperty Lib "libX11.so.6" (ByVal display As IntPtr, ByVal w As IntPtr, ByVal prop As IntPtr, ByVal type As IntPtr, ByVal format As Integer, ByVal mode As Integer, ByRef data As IntPtr, ByVal n As Integer) As Integer
    Private Declare Function XSetInputFocus Lib "libX11.so.6" (ByVal display As IntPtr, ByVal w As IntPtr, ByVal revert As Integer, ByVal time As IntPtr) As Integer
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal display As IntPtr) As Integer

    ' Sets the display's active window (type XA_WINDOW), as a window manager does; blnFocus gives it the X input focus too
    Public Sub subX_ActiveWindow(ByVal hwnd As IntPtr, Optional ByVal blnFocus As Boolean = False)
        Dim dpy As IntPtr = XOpenDisplay(IntPtr.Zero)
        XChangeProperty(dpy, XDefaultRootWindow(dpy), XInternAtom(dpy, "_NET_ACTIVE_WINDOW", False), New IntPtr(33), 32, 0, hwnd, 1)
        If blnFocus Then XSetInputFocus(dpy, hwnd, 2, IntPtr.Zero)     'RevertToParent, CurrentTime
        XCloseDisplay(dpy)
    End Sub

    Public Function Chart(ByVal intNo As Integer) As AxMSChart20Lib.AxMSChart
        Return CType(GetType(FrmMT2630_グラフ).GetField("_MSChart" & intNo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(gFrmグラフ), AxMSChart20Lib.AxMSChart)
    End Function

    ''' <summary>The chart's row labels, in order</summary>
    Public Function Labels(ByVal intNo As Integer) As String()
        Dim ch As AxMSChart20Lib.AxMSChart = Chart(intNo)
        Return Enumerable.Range(1, ch.RowCount).Select(Function(r) ch.DataGrid.RowLabel(r, 1)).ToArray()
    End Function

    ''' <summary>TZONE, DATA, Z_DATA and RITU of each row, as text</summary>
    Public Function Rows(ByVal dtb As DataTable) As String()
        Return dtb.Rows.Cast(Of DataRow).Select(Function(r) String.Format("{0}:{1:0.###}/{2:0.###}/{3:0.###}", r("TZONE"), r("DATA"), r("Z_DATA"), r("RITU"))).ToArray()
    End Function

    ''' <summary>
    ''' Starts the launcher and runs the steps once its range dialog is up; the last step should end
    ''' the program (F1). beforeShown runs after the launcher's Load, as a command line would be read.
    ''' </summary>
    Public Function Run(ByVal steps As IEnumerable(Of Action), Optional ByVal beforeShown As Action = Nothing) As mFrmMT2630
        Dim queue As New Queue(Of Action)(steps)
        Dim frm As New mFrmMT2630
        If beforeShown IsNot Nothing Then AddHandler frm.Load, Sub() beforeShown()
        Dim intTicks As Integer = 0
        Dim exStep As Exception = Nothing
        Dim blnPending As Boolean = False
        Dim intRunning As Integer = 0
        Dim tmr As New Timer With {.Interval = 60}
        AddHandler tmr.Tick, Sub()
                                 intTicks += 1
                                 Dim blnBusy As Boolean = fncDialogs_Answer()
                                 If intTicks > 1500 Then                     'stuck: no window held active, close everything, each tick
                                     subX_ActiveWindow(IntPtr.Zero)
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToArray()
                                         f.Close()
                                     Next
                                 ElseIf queue.Count > 0 AndAlso Not blnBusy And Not blnPending AndAlso fncReady(queue.Peek(), intRunning) Then
                                     ' Mono fires no tick while one is running, so a step that opens a
                                     ' modal form runs from the message loop, not from this tick.
                                     Dim stepNext As Action = queue.Dequeue()
                                     blnPending = True
                                     gFrmプリント範囲.BeginInvoke(New MethodInvoker(Sub()
                                                                                    blnPending = False
                                                                                    'no window manager under Xvfb: the top form is made active as a desktop would
                                                                                    Application.OpenForms.Cast(Of Form).Last(Function(f) f.Visible).Activate()
                                                                                    intRunning += 1
                                                                                    Try
                                                                                        stepNext()
                                                                                    Catch ex As Exception   'fail fast, reported after the run
                                                                                        exStep = ex
                                                                                        intTicks = 1500
                                                                                    Finally
                                                                                        intRunning -= 1
                                                                                    End Try
                                                                                End Sub))
                                 End If
                             End Sub
        tmr.Start()
        Application.Run(frm)
        tmr.Stop()
        tmr.Dispose()
        If exStep IsNot Nothing Then Throw New Exception("a step failed", exStep)
        Assert.True(intTicks <= 1500, "the program did not end")
        Return frm
    End Function

End Module
