''' <summary>
''' Edits per-brand commission percentages for the code typed in spercode, stored in the year-tagged
''' glspercomm table for the current branch. On load the form reads the access flags, sets the
''' window title and builds the empty grid. Leaving spercode looks up its description in glaccts,
''' and Refresh fills the grid with each non-cancelled brand plus any saved percentage. Save deletes
''' the branch's rows for that code, inserts one row per grid line whose brand code and percentage
''' are both non-zero, and clears the form on success. The globals sBranCode, sYearTag and the
''' connection values build these queries, and switching branch rewrites sBranCode itself.
''' </summary>
Public Class OESperComm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' These fields hold VariantType enum values used as small numbers: Empty is 0 and Null is 1,
    ''' so misErrors counts up from 0 in save, and AddMode set to Null passes the CInt(AddMode) &lt;
    ''' 1 checks.
    ''' </summary>
    Dim ActiInit, CurRec, AddMode, misErrors As VariantType
    Dim mQuery As String
    Dim MaxCode, CurrCode As VariantType
    ''' <summary>
    ''' Running row number shown in the tranno column; PopulateDataGridView resets it to 0 before
    ''' each fill.
    ''' </summary>
    Dim mtranno As Integer

    'Populate GridView
    Dim dtFindHelpData As DataTable
    Dim mFindQuery, mFindCond, mErrMessage As String

    ''' <summary>
    ''' Set once on load from the first four characters of sAccess; only AlowAdd and AlowEdt are
    ''' read afterwards, to enable the save button.
    ''' </summary>
    Dim AlowAdd, AlowEdt, AlowDel, AlowPrnt As Boolean

    ' DATE VARIABLES
    Dim mCurrDate As Date

    ''' <summary>
    ''' The key is taken from msg.WParam rather than keyData, so the comparison is against the bare
    ''' virtual key with no modifier bits.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Dim nKeyCode As Keys
        nKeyCode = msg.WParam.ToInt32
        Select Case nKeyCode
            Case Keys.Enter
                ' Matches the exact runtime type name in upper case, so a control of a derived
                ' type, such as the grid's own editing control, falls through to the base handler
                ' and Enter keeps its normal meaning there.
                Select Case Me.ActiveControl.GetType.Name.ToUpper
                    Case "NumericUpDown".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "TextBox".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "RadioButton".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "DateTimePicker".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "ComboBox".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "Checkbox".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "TabControl".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    ' This case has no body, so Enter on a SplitContainer leaves the Select
                    ' without a Return and the function yields False, the default.
                    Case "Splitcontainer".ToUpper
                    Case Else
                        Return MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    Private Sub GLSperComm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' process version information
        Dim vnum As Object
        Dim dllFile As String
        Dim vernum As String
        vernum = ""
        ' The version comes from a DLL named after this assembly in sComponentPath; if that file
        ' is absent vernum stays empty and the title ends in "Rel. ".
        dllFile = Me.GetType().Assembly.GetName().Name
        dllFile = dllFile & ".dll"

        If System.IO.File.Exists(sComponentPath & "\" & dllFile) Then
            vnum = FileVersionInfo.GetVersionInfo(sComponentPath & "\" & dllFile)
            vernum = vnum.FileVersion.ToString
        End If

        Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Rel. " & vernum

        ' Each character of sAccess is one flag: for "1101" adding, editing and printing are
        ' allowed but deleting is not. Mid on a shorter string returns "", so missing positions
        ' count as not allowed.
        AlowAdd = (Mid(sAccess, 1, 1) = "1")
        AlowEdt = (Mid(sAccess, 2, 1) = "1")
        AlowDel = (Mid(sAccess, 3, 1) = "1")
        AlowPrnt = (Mid(sAccess, 4, 1) = "1")

        ActiInit = VariantType.Empty
        CurRec = VariantType.Empty
        AddMode = VariantType.Null

        cmdSwBranch.Visible = (snoofbranches > 1)
        brancode.Text = sBranCode

        cmdSav.Enabled = (AlowAdd Or AlowEdt)

        spercode.Text = ""
        sperdesc.Text = ""

        DataGridView1.Rows.Clear()
        SetupGridView()
        spercode.Focus()
    End Sub

    Private Sub GLSperComm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        spercode.Focus()
    End Sub

    Private Sub h_spercode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_spercode.Click
        ' AddMode is set to VariantType.Null (1) on load, so this guard does not block the lookup
        ' unless AddMode is changed to Empty (0).
        If CInt(AddMode) < 1 Then Exit Sub
        spercode.Text = HelpShow("spercode", Me.Name, spercode.Text, "acctcode")
        Call spercode.Focus()
    End Sub

    Private Sub spercode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spercode.KeyDown
        If CInt(AddMode) < 1 Then Exit Sub
        If e.KeyCode = Keys.F2 Then
            spercode.Text = HelpShow("spercode", Me.Name, spercode.Text, "acctcode")
            Call spercode.Focus()
        End If
    End Sub

    Private Sub spercode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles spercode.LostFocus
        sperdesc.Text = ""
        If Len(Trim(spercode.Text)) <> 0 Then
            ' The code is put into the SQL literal with each single quote doubled, so O'Neil is
            ' sent as O''Neil; brancode is compared unquoted.
            mQuery = "Select * from glaccts" & sYearTag & " where brancode=" & sBranCode & " and acctcode='" & spercode.Text.Replace("'", "''") & "' "
            Dim dt As DataTable
            dt = getdata(dsnCompType, dsnCompStr, mQuery)
            ' Only the first matching row is used; with no match the description simply stays
            ' blank.
            If dt.Rows.Count >= 1 Then
                sperdesc.Text = CStr(IIf(IsDBNull(dt.Rows(0).Item("acctdesc")) = True, "", dt.Rows(0).Item("acctdesc")))
            End If
        Else
            If Len(Trim(spercode.Text)) <> 0 Then
                MsgBox("Invalid Code, Please re-enter correct one!")
                spercode.Focus()
            End If
        End If
    End Sub

    Private Sub cmdRefr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefr.Click
        PopulateDataGridView()
    End Sub

    ''' <summary>
    ''' Save reads cells by the column names brandcode and commpct, so those names must stay in step
    ''' with cmdSav_Click.
    ''' </summary>
    Private Sub SetupGridView()
        ' Set up the commission grid view.
        Dim tran_no As New DataGridViewTextBoxColumn
        Dim brandcode, branddesc As New DataGridViewTextBoxColumn
        ' Only this column is editable; the other three are read-only and come from the brand
        ' list.
        Dim commpct As New DataGridViewNumericTextBoxColumn

        With tran_no
            .HeaderText = "#."
            .Name = "tranno"
            .DataPropertyName = "tranno"
            .Width = 35
            .ValueType = GetType(Double)
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        With brandcode
            .HeaderText = "Code"
            .ValueType = GetType(String)
            .Name = "brandcode"
            .DataPropertyName = "brandcode"
            .Width = 75
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With branddesc
            .HeaderText = "Description"
            .ValueType = GetType(String)
            .Name = "branddesc"
            .DataPropertyName = "branddesc"
            .Width = 200
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        With commpct
            .HeaderText = "Commission %"
            .AllowDecimal = True
            .Name = "commpct"
            .DataPropertyName = "commpct"
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            ' Shows four decimals with thousands separators, for example 2.5 appears as 2.5000.
            .DefaultCellStyle.Format = "#,##0.0000"
        End With

        With DataGridView1
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            ' Columns are added by hand and rows are added as string arrays, so no data source
            ' binding is involved.
            .AutoGenerateColumns = False
            .Columns.Clear()
            .Columns.Add(tran_no)
            .Columns.Add(brandcode)
            .Columns.Add(branddesc)
            .Columns.Add(commpct)
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Shows every brand, not only those already saved, so the user can enter a percentage for any
    ''' of them.
    ''' </summary>
    Private Sub PopulateDataGridView()
        DataGridView1.Rows.Clear()
        SetupGridView()
        mQuery = ""
        ' The union gives each non-cancelled brand a 0 row, plus one row per saved commission;
        ' grouping by code and description sums them. Example: brand 5 saved at 2.5 yields (5,0)
        ' and (5,2.5), which sum to 2.5, while an unsaved brand sums to 0.
        mQuery = mQuery & "select dt.brandcode,dt.branddesc,sum(dt.commpct) as commpct "
        mQuery = mQuery & "from ("
        mQuery = mQuery & "select a.brandcode,a.branddesc,0 as commpct "
        mQuery = mQuery & "from icitembrands a "
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
        mQuery = mQuery & "union all "
        mQuery = mQuery & "select a.brandcode,b.branddesc,a.commpct "
        mQuery = mQuery & "from (glspercomm" & sYearTag & " a "
        ' The left join means a saved brand whose master row is missing still appears, with a null
        ' description.
        mQuery = mQuery & "left join icitembrands b on b.brandcode=a.brandcode) "
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) and a.brancode=" & sBranCode & " and a.spercode='" & spercode.Text.Replace("'", "''") & "' "
        mQuery = mQuery & ") dt "
        mQuery = mQuery & "group by dt.brandcode,dt.branddesc "
        mQuery = mQuery & "order by 1,2"
        mtranno = 0

        Dim dt As DataTable
        dt = getdata(dsnCompType, dsnCompStr, mQuery)
        For i As Integer = 0 To dt.Rows.Count - 1
            ' Rows with a null brand code are skipped and do not use up a row number, so tranno
            ' stays consecutive.
            If Not IsDBNull(dt.Rows(i).Item("brandcode")) Then
                mtranno = mtranno + 1
                Dim row As String() = New String() {mtranno, CStr(IIf(IsDBNull(dt.Rows(i).Item("brandcode")), " ", dt.Rows(i).Item("brandcode"))), CStr(IIf(IsDBNull(dt.Rows(i).Item("branddesc")), " ", dt.Rows(i).Item("branddesc"))), CStr(IIf(IsDBNull(dt.Rows(i).Item("commpct")), 0, dt.Rows(i).Item("commpct")))}
                DataGridView1.Rows.Add(row)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handling this event stops the grid's default error dialog from showing when a cell value
    ''' cannot be converted, for example text typed into the commission column.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Do nothing.
        e.Cancel = True
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        spercode.Text = ""
        sperdesc.Text = ""
        DataGridView1.Rows.Clear()
        SetupGridView()
        spercode.Focus()
    End Sub

    Private Sub cmdSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSav.Click
        Dim mrec As Integer
        Dim mSql As String
        misErrors = VariantType.Empty

        ' Each check runs only while misErrors is still 0, so at most one warning is shown before
        ' the exit below.
        If misErrors <= 0 And DataGridView1.Rows.Count <= 0 Then
            MsgBox("No Child Transactions exist, save will not process further", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If

        If misErrors <= 0 And Len(Trim(spercode.Text)) <= 0 Then
            MsgBox("Invalid Code, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            misErrors = misErrors + 1
        End If

        If misErrors > 0 Then Exit Sub

        txtMessage.Text = ""
        misErrors = VariantType.Empty
        mSql = ""
        For mrec = 0 To DataGridView1.Rows.Count - 1
            ' Val turns the cell text into a number, so a brand code like 12AB gives 12 and a
            ' non-numeric code gives 0 and is skipped; zero percentages are skipped too. After the
            ' delete, such brands have no stored row and show as 0 on the next refresh.
            If Val(DataGridView1.Rows(mrec).Cells("brandcode").Value) <> 0 And Val(DataGridView1.Rows(mrec).Cells("commpct").Value) <> 0 Then
                mSql = mSql & "Insert Into glspercomm" & sYearTag & "(brancode,spercode,brandcode,commpct,iscancel) "
                mSql = mSql & "values(" & sBranCode & ",'" & spercode.Text.Replace("'", "''") & "',"
                mSql = mSql & Val(DataGridView1.Rows(mrec).Cells("brandcode").Value) & ","
                mSql = mSql & Val(DataGridView1.Rows(mrec).Cells("commpct").Value) & ","
                mSql = mSql & "0); "
            End If
        Next

        ' Delete runs before the inserts so the grid fully replaces what was stored for this
        ' branch and code; if the delete reports an error, the inserts are not run.
        mQuery = "delete from glspercomm" & sYearTag & " where brancode=" & sBranCode & " and spercode='" & spercode.Text.Replace("'", "''") & "' "
        sErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
        txtMessage.Text = sErrMessage
        If Len(Trim(sErrMessage)) > 0 Then
            misErrors = misErrors + 1
            MsgBox(sErrMessage)
        Else
            ' All inserts go in one call as semicolon-separated statements built in the loop
            ' above.
            sErrMessage = exec_sql(dsnCompType, dsnCompStr, mSql)
            txtMessage.Text = sErrMessage
            If Len(Trim(sErrMessage)) > 0 Then
                misErrors = misErrors + 1
                MsgBox(sErrMessage)
            Else
                ' misErrors is 0 here whenever both calls returned empty messages, so this branch
                ' clears the form for the next code.
                If misErrors <> VariantType.Empty Then
                    MsgBox("Saving Failed..." & Trim(txtMessage.Text))
                Else
                    spercode.Text = ""
                    sperdesc.Text = ""
                    DataGridView1.Rows.Clear()
                    SetupGridView()
                    spercode.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub cmdExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    Private Sub ExitToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem2.Click
        Me.Close()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The chosen branch overwrites the global sBranCode, which the lookups, the refresh and the
    ''' save all use; the grid is not reloaded here, so the next refresh picks up the new branch.
    ''' </summary>
    Private Sub cmdSwBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSwBranch.Click
        Dim bal As String = ""

        bal = HelpShow("brancode", Me.Name, brancode.Text, "brancode")
        ' An empty result from the lookup leaves the branch unchanged.
        If Len(Trim(bal)) > 0 Then brancode.Text = bal : sBranCode = bal
    End Sub

    ''' <summary>
    ''' Export to Excel: writes the grid as shown, header texts first, to a CSV file that Excel
    ''' opens.
    ''' </summary>
    Private Sub ExportToExcelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToExcelToolStripMenuItem.Click
        Using dlg As New SaveFileDialog
            dlg.Filter = "CSV (*.csv)|*.csv"
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            Using sw As New System.IO.StreamWriter(dlg.FileName)
                ' Headers and cells go through CsvField, so each field is quoted and commas inside
                ' a description do not split it.
                sw.WriteLine(String.Join(",", DataGridView1.Columns.Cast(Of DataGridViewColumn).Select(Function(c) CsvField(c.HeaderText))))
                For Each row As DataGridViewRow In DataGridView1.Rows
                    ' FormattedValue is used, so percentages are written as displayed, for example
                    ' 2.5000.
                    sw.WriteLine(String.Join(",", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) CsvField(c.FormattedValue))))
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Wraps the text in double quotes and doubles any embedded quote, so He said "hi" becomes "He
    ''' said ""hi""".
    ''' </summary>
    Private Function CsvField(ByVal value As Object) As String
        Return """" & CStr(value).Replace("""", """""") & """"
    End Function

End Class
