' Stand-in for Microsoft ReportViewer (Microsoft.Reporting.WinForms): the viewer control. RefreshReport
' processes the local report and shows its text boxes (title and heading lines) above a grid for
' each table, holding the rows of the data source the .rdlc names; a processing error is shown
' in the viewer instead, as the real control does.
Namespace Global.Microsoft.Reporting.WinForms

    Public Class ReportViewer
        Inherits UserControl

        Public Property ProcessingMode As ProcessingMode
        Public ReadOnly Property LocalReport As New LocalReport
        Public ReadOnly Property ServerReport As New ServerReport
        Public Property DocumentMapCollapsed As Boolean

        Private ReadOnly content As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 1, .AutoScroll = True, .BackColor = Color.White}

        Public Sub New()
            Controls.Add(content)
        End Sub

        Public Sub RefreshReport()
            content.SuspendLayout()
            content.Controls.Clear()
            content.RowStyles.Clear()
            Try
                ' Remote mode always fails in this stub, and the message is shown in the viewer;
                ' the real control fetches the report from the report server set up in
                ' ServerReport.
                If ProcessingMode <> ProcessingMode.Local Then Throw New InvalidOperationException("No report server is available; only local processing is.")
                Dim definition As ReportDefinition = Nothing
                Dim data = LocalReport.Process(definition)
                Dim firstData = PageLayout.DataFor(data, definition, Nothing)
                For Each item In definition.Items
                    If TypeOf item Is RdlTextbox Then
                        Dim box = DirectCast(item, RdlTextbox)
                        Dim text = ExpressionEvaluator.Show(New ExpressionEvaluator(firstData, 0).Evaluate(box.Value), box.Format)
                        ' Text boxes are stacked top to bottom in the control's own font family at
                        ' no less than 8 points, ignoring their Left, FontFamily and page layout,
                        ' all of which the real viewer renders.
                        AddRow(New Label With {.Text = text, .AutoSize = True, .Font = New Font(Font.FontFamily, Math.Max(8, box.FontSize), If(box.Bold, FontStyle.Bold, FontStyle.Regular)), .Name = box.Name})
                    Else
                        AddRow(TableGrid(DirectCast(item, RdlTablix), PageLayout.DataFor(data, definition, DirectCast(item, RdlTablix).DataSetName)))
                    End If
                Next
            Catch ex As Exception
                Dim message = ex.Message
                Dim inner = ex.InnerException
                While inner IsNot Nothing
                    message &= vbCrLf & vbCrLf & inner.Message
                    inner = inner.InnerException
                End While
                AddRow(New Label With {.Text = message, .AutoSize = True, .ForeColor = Color.DarkRed, .Name = "ErrorMessage"})
            Finally
                content.ResumeLayout()
            End Try
        End Sub

        Private Sub AddRow(c As Control)
            content.RowStyles.Add(New RowStyle(SizeType.AutoSize))
            content.Controls.Add(c)
        End Sub

        ''' <summary>A read-only grid: the header row's texts as columns, one grid row per data row
        ''' (detail rows), and the static rows below the details (totals) at the end.</summary>
        Private Function TableGrid(t As RdlTablix, rows As DataRows) As DataGridView
            Dim grid As New DataGridView With {.Name = t.Name, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells, .BackgroundColor = Color.White}
            Dim detail = t.Rows.FirstOrDefault(Function(r) r.IsDetail)
            Dim header = t.Rows.TakeWhile(Function(r) Not r.IsDetail).LastOrDefault()
            Dim columns = If(detail?.Cells.Count, If(header?.Cells.Count, 0))
            For i = 0 To columns - 1
                Dim title = If(header IsNot Nothing AndAlso i < header.Cells.Count, ExpressionEvaluator.Show(New ExpressionEvaluator(rows, 0).Evaluate(header.Cells(i).Value), Nothing), "")
                grid.Columns.Add("c" & i, title)
                If detail IsNot Nothing AndAlso detail.Cells(i).TextAlign.ToLowerInvariant() = "right" Then grid.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
            Dim addRow = Sub(row As RdlTablixRow, r As Integer)
                             Dim ev As New ExpressionEvaluator(rows, r)
                             grid.Rows.Add(row.Cells.Take(columns).Select(Function(c) CObj(ExpressionEvaluator.Show(ev.Evaluate(c.Value), c.Format))).ToArray())
                         End Sub
            If detail IsNot Nothing Then
                For r = 0 To rows.Rows.Count - 1
                    addRow(detail, r)
                Next
                For Each row In t.Rows.SkipWhile(Function(x) Not x.IsDetail).Skip(1)
                    addRow(row, 0)
                Next
            End If
            grid.Height = grid.ColumnHeadersHeight + grid.RowTemplate.Height * (grid.Rows.Count + 1) + 4
            grid.Width = Math.Max(400, CInt(t.Width * 96) + 20)
            Return grid
        End Function
    End Class

End Namespace
