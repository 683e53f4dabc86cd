<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one UI thread with a message loop, so that the program's default form
''' instances (FrmMain, Frm_Display_Event, InPW) are the same in every test.
''' </summary>
Public Module Ui
    Private Invoker As Control
    Private Started As Boolean
    Public TimerRanAtStart As Boolean
    Public ScreenAtStart As Form
    Public ComErrAtStart As Boolean

    Public Sub Run(ByVal action As System.Action)
        If Invoker Is Nothing Then
            Dim Ready As New Threading.ManualResetEvent(False)
            Dim t As New Threading.Thread(Sub()
                                              Invoker = New Control()
                                              Dim h = Invoker.Handle
                                              Ready.Set()
                                              Application.Run()
                                          End Sub)
            t.IsBackground = True
            t.SetApartmentState(Threading.ApartmentState.STA)
            t.Start()
            Ready.WaitOne()
            ' Mono's finalizers of painted controls fail once the display is gone, and the runner
            ' then exits with an error: the open forms are disposed before the process ends.
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Run(AddressOf DisposeForms)
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Run(AddressOf DisposeForms)
        End If
        Dim Failure As Exception = Nothing
        Invoker.Invoke(Sub()
                           Try
                               action()
                           Catch ex As Exception
                               Failure = ex
                           End Try
                       End Sub)
        If Failure IsNot Nothing Then Throw New Exception(Failure.ToString(), Failure)
    End Sub

    ''' <summary>
    ''' Shows the program's main window once, as the program starts it (Load runs Works), with the
    ''' timer stopped so that each test drives HMC6000_Main itself. Call on the UI thread.
    ''' </summary>
    Public Function Program() As FrmMain
        If Not Started Then
            Started = True
            ' Each run starts from the default settings, as a new user does.
            Global.LORLEVO.My.Settings.Reset()
            ' The link is the USB one to the stand-in module, as the README starts the program.
            Global.LORLEVO.My.Settings.COM = "USB"
            Global.LORLEVO.My.MyProject.Forms.FrmMain.Show()
            ComErrAtStart = Com_Err
            Application.DoEvents()
            TimerRanAtStart = Global.LORLEVO.My.MyProject.Forms.FrmMain.TmrMain.Enabled
            ScreenAtStart = Global.LORLEVO.My.MyProject.Forms.FrmMain.fr
        End If
        Global.LORLEVO.My.MyProject.Forms.FrmMain.TmrMain.Enabled = False
        Return Global.LORLEVO.My.MyProject.Forms.FrmMain
    End Function

    ''' <summary>
    ''' Answers each modal dialog (MsgBox, InPW) that opens while action runs: handler gets the
    ''' dialog, reads it and closes it. Returns the texts of the dialogs seen, in order.
    ''' </summary>
    Public Function WithDialogs(ByVal action As System.Action, Optional ByVal handler As Action(Of Form) = Nothing) As List(Of String)
        Dim Seen As New List(Of String)
        Dim Known As New List(Of Form)
        For Each f As Form In Application.OpenForms
            Known.Add(f)
        Next
        Dim Tmr As New Timer With {.Interval = 50}
        AddHandler Tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If Not Known.Contains(f) AndAlso f.Visible AndAlso f.Modal Then
                                         Known.Add(f)
                                         Seen.Add(DialogText(f))
                                         If handler IsNot Nothing Then handler(f) Else f.Close()
                                         Exit For
                                     End If
                                 Next
                             End Sub
        Tmr.Start()
        Try
            action()
        Finally
            Tmr.Stop()
            Tmr.Dispose()
        End Try
        Return Seen
    End Function

    Private Sub DisposeForms()
        Dim Open As New List(Of Form)
        For Each f As Form In Application.OpenForms
            Open.Add(f)
        Next
        Open.ForEach(Sub(f) f.Dispose())
    End Sub

    Private Function DialogText(ByVal f As Control) As String
        Dim s As String = f.Text
        ' Mono's message box paints its text from a private field instead of a label.
        For Each fi As Reflection.FieldInfo In f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If fi.FieldType Is GetType(String) AndAlso fi.DeclaringType Is f.GetType() Then s &= "|" & CStr(fi.GetValue(f))
        Next
        For Each c As Control In f.Controls
            s &= "|" & DialogText(c)
        Next
        Return s
    End Function
End Module
