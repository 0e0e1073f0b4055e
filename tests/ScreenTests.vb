Imports System.Windows.Forms
Imports MembershipRolesProfiles.RGPD
Imports RGPD_UI
Imports Xunit

''' <summary>
''' The jobs of the screens, through LogsMainViewer as the example host joins it.
''' </summary>
Public Class ScreenTests

    ''' <summary>
    ''' The header after a search by data subject, naming the first log's subject.
    ''' </summary>
    Private Const MariaHeader As String = "Registo de acessos a dados do titular Maria Exemplo Costa - Bi: 00000000"

    ''' <summary>
    ''' CStr keeps an empty cell as Nothing, which lets a test expect Nothing for a log without a
    ''' subject.
    ''' </summary>
    Private Shared Function Column(ByVal view As LogsViewer, ByVal index As Integer) As String()
        Return view.dg.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(index).Value)).ToArray()
    End Function

    <Fact>
    Public Sub Populate_OpensTheScreen()
        Using host As New Host()
            ' Before any search there is no view to go back to, and the content panel holds no
            ' LogsViewer.
            Assert.False(host.Screen.btnBack.Visible)
            Assert.True(host.Screen.btnPesquisa.Visible)
            Assert.Equal({"Nome", "BI"}, host.Screen.cmbTipoPesquisa.Items.Cast(Of RGPD_TipoPesquisa)().Select(Function(t) t.Descricao))
            Assert.Null(host.View)
        End Using
    End Sub

    <Fact>
    Public Sub NovaPesquisa_OpensOnePopupThatKeepsItsState()
        ' The second Pesquisa must receive the same LogsSearcher, still holding the radio choice
        ' and text that the first answer left before closing.
        Using host As New Host()
            Dim first As LogsSearcher = Nothing
            host.Pesquisa(Sub(s)
                              first = s
                              s.rbConsultasPor.Checked = True
                              s.txtPesquisa.Text = "ana"
                              s.FindForm().Close()
                          End Sub)
            host.Pesquisa(Sub(s)
                              Assert.Same(first, s)
                              Assert.True(s.rbConsultasPor.Checked)
                              Assert.Equal("ana", s.txtPesquisa.Text)
                              s.FindForm().Close()
                          End Sub)
            Assert.Null(host.View)
        End Using
    End Sub

    <Fact>
    Public Sub SearchAccessesToASubject_WithEnter()
        Using host As New Host()
            Dim popup As Form = Nothing
            host.Pesquisa(Sub(s)
                              popup = s.FindForm()
                              s.txtPesquisa.Text = "maria"
                              ' Enter in the text box runs the search, as the stub's OnKeyDown
                              ' raises EnterKeyDown for that key.
                              Host.Raise(s.txtPesquisa, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                          End Sub)
            ' A search that finds logs hides the popup, so the answer here need not close it.
            Assert.False(popup.Visible)
            Assert.Equal(MariaHeader, host.View.Label1.Text)
            Assert.Equal("Utilizador", host.View.colNome.HeaderText)
            Assert.Equal({"Rui Operador", "Ana Utilizadora"}, Column(host.View, 0))
            Assert.Equal({"03-01-2026 11:30:15", "10.0.0.4", "Tesouraria", "Dados bancários"},
                         host.View.dg.Rows(0).Cells.Cast(Of DataGridViewCell)().Skip(1).Take(4).Select(Function(c) CStr(c.Value)))
            ' A click on a cell selects its log's row.
            Dim cell As Drawing.Rectangle = host.View.dg.GetCellDisplayRectangle(2, 1, False)
            ' Presses the mouse two pixels inside column 2 of row 1, as a user would, instead of
            ' calling the grid's click handler.
            Host.Raise(host.View.dg, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, cell.X + 2, cell.Y + 2, 0))
            Assert.True(host.View.dg.Rows(1).Selected)
        End Using
    End Sub

    <Fact>
    Public Sub SearchAccessesByAUser_WithTheButton_StartsANewHistory()
        Using host As New Host()
            host.Search("maria")
            ' This name click pushes a view, so the popup search below must clear that history for
            ' btnBack to end hidden.
            host.ClickCell(host.View.colNome, 0)
            host.Pesquisa(Sub(s)
                              s.rbConsultasPor.Checked = True
                              ' Index 1 is BI, following the order of AllAsList.
                              s.cmbTipoPesquisa.SelectedIndex = 1
                              s.txtPesquisa.Text = "1111"
                              s.btnPesquisar.PerformClick()
                          End Sub)
            Assert.Equal("Registo de acessos a dados pelo utilizador Ana Utilizadora - Bi: 11111111", host.View.Label1.Text)
            Assert.Equal("Titular dos dados", host.View.colNome.HeaderText)
            ' The third row is the listing with no data subject, so its name cell is empty.
            Assert.Equal({"Maria Exemplo Costa", "João Titular", Nothing}, Column(host.View, 0))
            ' The log with no data subject has no name to open.
            host.ClickCell(host.View.colNome, 2)
            ' Clicking the empty name opens no view, so there is still nothing to go back to.
            Assert.False(host.Screen.btnBack.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub BlankOrUnmatchedFilter_KeepsThePopupAndTheViews()
        Using host As New Host()
            host.Search("maria")
            Dim view As LogsViewer = host.View
            host.Pesquisa(Sub(s)
                              ' A blank filter opens no dialog; "zzz" matches nobody and shows a
                              ' message box, which the inner WithDialog closes, since its higher
                              ' depth keeps the outer check from treating the box as left open.
                              s.txtPesquisa.Text = "   "
                              s.btnPesquisar.PerformClick()
                              s.txtPesquisa.Text = "zzz"
                              host.WithDialog(AddressOf s.btnPesquisar.PerformClick, Sub(box) box.Close())
                              Assert.True(s.FindForm().Visible)
                              s.FindForm().Close()
                          End Sub)
            ' Neither failed search replaced the view that was already shown.
            Assert.Same(view, host.View)
        End Using
    End Sub

    <Fact>
    Public Sub NameClick_OpensTheOtherPartysLogsOnTop()
        Using host As New Host()
            host.Search("maria")
            Dim first As LogsViewer = host.View
            ' Row 0 is Rui's access to Maria, so his name opens his logs as a user, which name
            ' only Maria.
            host.ClickCell(first.colNome, 0)
            Assert.Equal("Registo de acessos a dados pelo utilizador Rui Operador - Bi: 33333333", host.View.Label1.Text)
            Assert.Equal({"Maria Exemplo Costa"}, Column(host.View, 0))
            Assert.True(host.Screen.btnBack.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Back_ReturnsToThePreviousView()
        Using host As New Host()
            host.Search("maria")
            Dim first As LogsViewer = host.View
            host.ClickCell(first.colNome, 0)
            host.Screen.btnBack.PerformClick()
            ' Back removes the top view and shows the first one again, the very same object.
            Assert.Same(first, host.View)
            Assert.False(host.Screen.btnBack.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub DetailsIcon_ShowsTheLogWithAllItsSubjects()
        Using host As New Host()
            host.Search("maria")
            ' Row 1 is Ana's log with Maria and João; the dialog is closed before the assertions,
            ' so a failed assertion cannot leave it open.
            host.WithDialog(Sub() host.ClickCell(host.View.colDetalhes, 1),
                            Sub(dialog)
                                Dim text As String = dialog.Controls.OfType(Of LogDetalhes)().Single().lblDetalhes.Text
                                dialog.Close()
                                Assert.Equal("Visualizar detalhe", dialog.Text)
                                Assert.Contains("Utilizador: Ana Utilizadora - Bi: 11111111", text)
                                Assert.Contains("Data/hora: 02-01-2026 10:00:00", text)
                                Assert.Contains("Categoria de dados pessoais: Dados pessoais", text)
                                Assert.Contains("João Titular - Bi: 22222222", text)
                            End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub QuickSearch_StartsANewHistory()
        Using host As New Host()
            ' The group box must be visible, because a Windows Forms button ignores PerformClick
            ' unless it can be selected.
            host.Screen.GroupBox1.Visible = True
            host.Screen.txtPesquisa.Text = "maria"
            host.Screen.btnConsultasA.PerformClick()
            Assert.Equal(MariaHeader, host.View.Label1.Text)
            host.ClickCell(host.View.colNome, 0)
            host.Screen.txtPesquisa.Text = "ana"
            ' Even after a name click has pushed a view, the quick search by user starts a new
            ' history and hides btnBack.
            host.Screen.btnConsultasPor.PerformClick()
            Assert.Equal("Registo de acessos a dados pelo utilizador Ana Utilizadora - Bi: 11111111", host.View.Label1.Text)
            Assert.False(host.Screen.btnBack.Visible)
        End Using
    End Sub

End Class
