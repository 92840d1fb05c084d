' Crystal Reports の代用品(本物のレンダラはここでは動かない)。帳票のレイアウトは描かず、
' 帳票のデータの全テーブルを読取専用の表で見せる(帳票名・テーブル名・件数付き)。
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private m_reportSource As Object
        Private m_title As New Label()
        Private m_tabs As New TabControl()

        ' デザイナが設定するだけの項目(表示には影響しない)
        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property EnableDrillDown As Boolean
        Public Property SelectionFormula As String
        Public Property ViewTimeSelectionFormula As String

        Public Sub New()
            m_tabs.Dock = DockStyle.Fill
            m_title.Dock = DockStyle.Top
            m_title.Height = 24
            m_title.TextAlign = ContentAlignment.MiddleLeft
            Me.Controls.Add(m_tabs)
            Me.Controls.Add(m_title)
        End Sub

        ''' <summary>
        ''' 表示する帳票(ReportDocument)。設定すると、そのデータを表ごとにタブで表示する。
        ''' </summary>
        Public Property ReportSource As Object
            Get
                Return m_reportSource
            End Get
            Set(ByVal value As Object)
                m_reportSource = value
                m_tabs.TabPages.Clear()
                m_title.Text = ""

                Dim report As ReportDocument = TryCast(value, ReportDocument)
                ' The library's viewer also takes a report file path and loads it; this stub shows
                ' an empty viewer for anything other than a ReportDocument.
                If report Is Nothing Then
                    Return
                End If

                Dim tables() As DataTable = report.GetTables()
                m_title.Text = report.GetType().Name
                For Each table As DataTable In tables
                    Dim grid As New DataGridView()
                    grid.Dock = DockStyle.Fill
                    grid.ReadOnly = True
                    grid.AllowUserToAddRows = False
                    grid.AllowUserToDeleteRows = False
                    ' 写真(Byte())は画像にして表示し、画像として読めなくても止めない
                    AddHandler grid.CellFormatting, AddressOf Grid_CellFormatting
                    AddHandler grid.DataError, AddressOf Grid_DataError
                    ' 列は自分で作る(Mono の自動生成は Byte() の列を飛ばすため)
                    grid.AutoGenerateColumns = False
                    For Each column As DataColumn In table.Columns
                        Dim gridColumn As DataGridViewColumn
                        If column.DataType Is GetType(Byte()) Then
                            gridColumn = New DataGridViewImageColumn()
                        Else
                            gridColumn = New DataGridViewTextBoxColumn()
                        End If
                        gridColumn.DataPropertyName = column.ColumnName
                        gridColumn.Name = column.ColumnName
                        gridColumn.HeaderText = column.ColumnName
                        grid.Columns.Add(gridColumn)
                    Next
                    grid.DataSource = table

                    Dim page As New TabPage(String.Format("{0} ({1}件)", table.TableName, table.Rows.Count))
                    page.Controls.Add(grid)
                    m_tabs.TabPages.Add(page)
                Next
                If tables.Length = 1 Then
                    m_title.Text &= String.Format("  {0}  {1}件", tables(0).TableName, tables(0).Rows.Count)
                End If
            End Set
        End Property

        Private Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
            If e.DesiredType Is GetType(Image) Then
                Dim bytes As Byte() = TryCast(e.Value, Byte())
                e.Value = Nothing
                If bytes IsNot Nothing Then
                    Try
                        e.Value = Image.FromStream(New IO.MemoryStream(bytes))
                    Catch ex As ArgumentException
                    End Try
                End If
                e.FormattingApplied = True
            End If
        End Sub

        Private Sub Grid_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
        End Sub

    End Class

End Namespace
