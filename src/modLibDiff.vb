' Shows a line diff of two comma-separated texts in a DataGridView, using DiffPlex's inline
' builder. The first diff line becomes the column headers, one column per comma field after a
' Status column. Each later line becomes a row: its fields fill those columns, and its status text
' and background color follow its change type.
Imports DiffPlex
Imports DiffPlex.DiffBuilder
Imports DiffPlex.DiffBuilder.Model

Module modLibDiff
    Public Sub DisplayDiff(ByRef dgvDiff As DataGridView, ByVal oldText As String, ByVal newText As String, ByVal fChangedOnly As Boolean)
        ' 1. Differ 및 DiffBuilder 생성
        Dim diffEngine As New Differ()
        Dim inlineBuilder As New InlineDiffBuilder(diffEngine)

        ' 2. 두 개의 <String>을 diff 후, <DiffPaneModel>을 반환
        Dim model As DiffPaneModel = inlineBuilder.BuildDiffModel(oldText, newText)

        ' Clear datagridview
        dgvDiff.Columns.Clear()
        ' Status stays the first column; the header fields are added after it under the names 0,
        ' 1, 2 and so on, which the row loop uses to find cells.
        dgvDiff.Columns.Add("Status", "상태")

        ' 3. 결과 출력
        Dim i_line As Integer = 0
        For Each line In model.Lines
            ' The model's first line, whatever its change type, is taken as the header and never
            ' shown as a row.
            If i_line = 0 Then
                Dim s_rowdata() As String = Split(line.Text, ",")
                Dim ii As Integer = 0
                For Each sdata In s_rowdata
                    dgvDiff.Columns.Add(ii.ToString, sdata)
                    ii += 1
                Next
            Else
                Dim fAdd = True
                If fChangedOnly Then
                    ' With fChangedOnly, unchanged lines are dropped, leaving only inserted,
                    ' deleted and modified ones.
                    If line.Type = ChangeType.Unchanged Then fAdd = False
                End If
                If fAdd Then
                    Dim i_row = dgvDiff.Rows.Add
                    Dim i_grid_row = dgvDiff.Rows.Item(i_row)
                    Dim s_rowdata() As String = Split(line.Text, ",")
                    Dim ii As Integer = 0
                    For Each sdata In s_rowdata
                        ' A row with more fields than the header has no column for the extras; the
                        ' cell lookup fails and the empty Catch drops those fields.
                        Try
                            i_grid_row.Cells(ii.ToString).Value = sdata
                        Catch ex As Exception

                        End Try
                        ii += 1
                    Next
                    Select Case line.Type
                        Case ChangeType.Inserted
                            i_grid_row.Cells("Status").Value = "추가됨"
                            i_grid_row.DefaultCellStyle.BackColor = Color.LightGreen
                        Case ChangeType.Deleted
                            i_grid_row.Cells("Status").Value = "삭제됨"
                            i_grid_row.DefaultCellStyle.BackColor = Color.LightPink
                        Case ChangeType.Modified
                            i_grid_row.Cells("Status").Value = "수정됨"
                            i_grid_row.DefaultCellStyle.BackColor = Color.LightYellow
                        Case Else
                            i_grid_row.Cells("Status").Value = "동일"
                    End Select
                End If
            End If
            i_line += 1
        Next
    End Sub
End Module
