' Test helper: the program's windows live on one thread that pumps their messages, as under the
' program's own start, and each test's steps run there. A dialog that the steps open is handed to
' the given handler, or closed; its caption is kept in HopThoai.
Imports System.Reflection
Imports System.Threading

Module GiaoDien
    Private ReadOnly Luong As Control = Tao_Luong()
    Public ReadOnly HopThoai As New List(Of String)

    Private Function Tao_Luong() As Control
        Dim c As Control = Nothing
        Dim san As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                c = New Control()
                                c.CreateControl()
                                san.Set()
                                Application.Run()
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        san.WaitOne()
        ' Ends the windows' thread before the runner's process ends, rather than have it cut off.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                            c.Invoke(New MethodInvoker(AddressOf Application.ExitThread))
                                                            t.Join()
                                                        End Sub
        Return c
    End Function

    Public Sub Chay(ByVal viec As Action, Optional ByVal xuLy As Action(Of Form) = Nothing)
        Luong.Invoke(Sub()
                         Dim daXem As New HashSet(Of Form)
                         Dim loi As Exception = Nothing
                         Dim dongHo As New System.Windows.Forms.Timer With {.Interval = 50}
                         AddHandler dongHo.Tick, Sub()
                                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                                         If f.Modal AndAlso f.Visible AndAlso daXem.Add(f) Then
                                                             HopThoai.Add(f.Text)
                                                             If xuLy Is Nothing OrElse f.GetType().Assembly IsNot GetType(frmMain).Assembly Then
                                                                 f.Close()
                                                             Else
                                                                 Luong.BeginInvoke(Sub()
                                                                                       Try
                                                                                           xuLy(f)
                                                                                       Catch ex As Exception
                                                                                           loi = ex
                                                                                           f.Close()
                                                                                       End Try
                                                                                   End Sub)
                                                             End If
                                                         End If
                                                     Next
                                                 End Sub
                         HopThoai.Clear()
                         dongHo.Start()
                         Try
                             viec()
                             If loi IsNot Nothing Then Throw loi
                         Finally
                             dongHo.Dispose()
                         End Try
                     End Sub)
    End Sub

    ' Raises a control's event as the user's action does, through its protected On... method.
    Public Sub Goi(ByVal c As Control, ByVal ten As String, ByVal e As EventArgs)
        c.GetType().GetMethod(ten, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Public Function Chinh() As frmMain
        Return WindowsApplication1.My.MyProject.Forms.frmMain
    End Function

    ' Types into a box and presses Enter.
    Public Sub Go(ByVal o As TextBox, ByVal chu As String)
        o.Text = chu
        Goi(o, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ' Opens a model of data\ as OpenFileMDB does once its dialog has given the file.
    Public Sub Nap(ByVal tep As String)
        Chinh().Show()
        SYS_MDBFile = IO.Path.GetFullPath(IO.Path.Combine("data", tep))
        Lay_He_So_Doi_Don_Vi()
        Liet_Ke_Ten_Cot()
        Liet_Ke_Ten_Tang()
    End Sub

    ' Opens a model, chooses these columns and runs the design.
    Public Sub Thiet_Ke(ByVal tep As String, ByVal ParamArray cot() As String)
        Nap(tep)
        Chinh().lstDColumn.Items.AddRange(cot)
        Goi(Chinh().butRun, "OnClick", EventArgs.Empty)
    End Sub
End Module
