Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Npgsql
Imports RGPD_UI
Imports Xunit

' Every test refills the one test database, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Fills the test database and joins the screen as the example host does; a test disposes it.
''' </summary>
Public Class Host
    Implements IDisposable

    Public Shared ReadOnly ConnString As String = If(Environment.GetEnvironmentVariable("RGPD_TEST_DB"),
        "Host=localhost;Username=rgpd;Password=rgpd;Database=rgpd_test")

    Public ReadOnly Window As New Form With {.Width = 900, .Height = 650}
    Public ReadOnly Screen As New LogsMainViewer With {.Dock = DockStyle.Fill}

    ''' <summary>
    ''' Loads the schema that ships with MembershipRolesProfiles, then sample.sql.
    ''' </summary>
    Public Shared Sub FillDatabase()
        Dim dir As String = Path.GetDirectoryName(GetType(Host).Assembly.Location)
        Using conn As New NpgsqlConnection(ConnString)
            conn.Open()
            Using cmd As New NpgsqlCommand("DROP TABLE IF EXISTS rgpd_log_titular, rgpd_log, rgpd_entidade;" &
                                           File.ReadAllText(Path.Combine(dir, "rgpd.sql")) & File.ReadAllText(Path.Combine(dir, "sample.sql")), conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Sub New()
        FillDatabase()
        Window.Controls.Add(Screen)
        Screen.Populate(ConnString)
        Window.Show()
    End Sub

    ''' <summary>
    ''' The view that the screen shows.
    ''' </summary>
    Public ReadOnly Property View As LogsViewer
        Get
            Return Screen.pnlContent.Controls.Cast(Of LogsViewer)().SingleOrDefault()
        End Get
    End Property

    ''' <summary>
    ''' Clicks "Nova pesquisa" and hands the popup's searcher to answer, which must close it.
    ''' </summary>
    Public Sub Pesquisa(ByVal answer As Action(Of LogsSearcher))
        WithDialog(AddressOf Screen.btnPesquisa.PerformClick, Sub(popup) answer(popup.Controls.OfType(Of LogsSearcher)().Single()))
    End Sub

    ''' <summary>
    ''' Searches with the popup as it was left.
    ''' </summary>
    Public Sub Search(ByVal filtro As String)
        Pesquisa(Sub(s)
                     s.txtPesquisa.Text = filtro
                     s.btnPesquisar.PerformClick()
                 End Sub)
    End Sub

    ''' <summary>
    ''' Clicks a cell of the view's grid.
    ''' </summary>
    Public Sub ClickCell(ByVal column As DataGridViewColumn, ByVal row As Integer)
        Raise(View.dg, "OnCellClick", New DataGridViewCellEventArgs(column.Index, row))
    End Sub

    ''' <summary>
    ''' Runs a control's protected handler of user input, as a click or a key press does.
    ''' </summary>
    Public Shared Sub Raise(ByVal control As Control, ByVal method As String, ByVal args As EventArgs)
        control.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {args})
    End Sub

    Private Shared _depth As Integer

    ''' <summary>
    ''' Runs action and hands the first modal dialog that it opens to answer, which must close it.
    ''' A dialog left open or not expected is closed, so that the test fails instead of hanging.
    ''' </summary>
    Public Sub WithDialog(ByVal action As Action, ByVal answer As Action(Of Form))
        Dim answered As Form = Nothing, done As Boolean = False, finished As Boolean = False, failure As Exception = Nothing
        _depth += 1
        Dim depth As Integer = _depth
        Dim check As Action =
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                If finished OrElse dialog Is Nothing OrElse depth <> _depth Then Return
                If answered Is Nothing Then
                    answered = dialog
                    Try
                        answer(dialog)
                    Catch ex As Exception
                        failure = ex
                    End Try
                    done = True
                ElseIf done OrElse dialog IsNot answered Then
                    failure = If(failure, New Exception("Dialog left open: " & dialog.GetType().Name))
                    dialog.Close()
                End If
            End Sub
        ' Checks from another thread, so that a check also runs while an answer waits on a dialog;
        ' one that comes after the window is gone is dropped.
        Using timer As New Threading.Timer(Sub()
                                               Try
                                                   Window.BeginInvoke(check)
                                               Catch ex As InvalidOperationException
                                               End Try
                                           End Sub, Nothing, 100, 100)
            Try
                action()
            Finally
                finished = True
                _depth -= 1
            End Try
        End Using
        If failure IsNot Nothing Then Throw New Exception("The dialog's answer failed.", failure)
        Assert.True(answered IsNot Nothing, "No dialog opened.")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Dispose()
    End Sub

End Class
