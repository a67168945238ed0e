<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test on a thread of its own, where the program's My.Forms default instances are new,
''' and answers the windows that the program shows modally: the answers a test gives, in order,
''' and every message box, whose text is kept in Messages.
''' </summary>
Friend Module Ui
    Friend ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' The temporary folder of the running test, which holds its database and files.
    ''' </summary>
    Friend Folder As String
    Private ReadOnly answers As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private ReadOnly busy As New List(Of Form)

    Friend ReadOnly Property Forms As Global.ScreenplayToNovel.My.MyProject.MyForms
        Get
            Return Global.ScreenplayToNovel.My.MyProject.Forms
        End Get
    End Property

    Friend Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Messages.Clear()
        answers.Clear()
        busy.Clear()
        Dim worker As New Threading.Thread(
            Sub()
                Dim timer As New Timer With {.Interval = 50}
                AddHandler timer.Tick, AddressOf Answer
                timer.Start()
                Try
                    body()
                Catch ex As Exception
                    failure = ex
                End Try
                timer.Stop()
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not x.InvokeRequired).ToList()
                    f.Dispose()
                Next
            End Sub)
        worker.SetApartmentState(Threading.ApartmentState.STA)
        worker.IsBackground = True
        worker.Start()
        If Not worker.Join(60000) Then
            Throw New TimeoutException("Still open: " & String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(f) f.Name)) & "; messages: " & String.Join(" | ", Messages))
        End If
        If failure IsNot Nothing Then
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        End If
    End Sub

    ''' <summary>
    ''' The next time a window of type T is shown, answer it with the given action.
    ''' </summary>
    Friend Sub [When](Of T As Form)(ByVal answer As Action(Of T))
        answers.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) answer(DirectCast(f, T))))
    End Sub

    ''' <summary>
    ''' The next time the file dialog is shown, choose this file, or cancel for Nothing.
    ''' </summary>
    Friend Sub Choose(ByVal dialog As FileDialog, ByVal path As String)
        answers.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(FileDialog),
            Sub(f)
                Dim field = Function(name As String) GetType(FileDialog).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)
                DirectCast(field("fileNameComboBox"), ComboBox).Text = path
                DirectCast(field(If(path Is Nothing, "cancelButton", "openSaveButton")), Button).PerformClick()
            End Sub))
    End Sub

    ''' <summary>
    ''' File > Save on the main form, into the given file of the test's folder when it asks.
    ''' </summary>
    Friend Function Save(ByVal main As Global.ScreenplayToNovel.ScreenplayToNovel, ByVal name As String) As String
        Dim path As String = IO.Path.Combine(Folder, name)
        Choose(main.SaveFileDialog1, path)
        main.SaveToolStripMenuItem.PerformClick()
        Return path
    End Function

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        busy.RemoveAll(Function(f) Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.InvokeRequired OrElse Not f.Visible OrElse busy.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                busy.Add(f)
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.BeginInvoke(New Action(AddressOf f.Close))
                Continue For
            End If
            Dim kind As Type = If(f.GetType().Name = "DialogForm", GetType(FileDialog), f.GetType())
            Dim index As Integer = answers.FindIndex(Function(a) a.Key Is kind)
            If index > -1 AndAlso f.Modal Then
                Dim action As Action(Of Form) = answers(index).Value
                answers.RemoveAt(index)
                busy.Add(f)
                f.BeginInvoke(New Action(Sub()
                                             action(f)
                                             busy.Remove(f)
                                         End Sub))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts the program's main form on a database in a new temporary folder, choosing a novel or
    ''' a screenplay in the first dialog.
    ''' </summary>
    Friend Function Start(ByVal novel As Boolean) As Global.ScreenplayToNovel.ScreenplayToNovel
        Folder = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(Folder)
        [When](Of Global.ScreenplayToNovel.ScreenplayOrNovel)(
            Sub(f)
                If novel Then f.RadioButton2.Checked = True Else f.RadioButton1.Checked = True
                f.go.PerformClick()
            End Sub)
        Dim main As Global.ScreenplayToNovel.ScreenplayToNovel = Forms.ScreenplayToNovel
        main.connString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Folder & "\stn.db.screenplay.mdb;password=;"
        main.Show()
        Return main
    End Function
End Module
