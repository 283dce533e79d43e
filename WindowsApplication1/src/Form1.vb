Imports System.Data.OleDb
Imports Configurizer

''' <summary>
''' Test form that loads a catalog, runs one item through the controller, and shows its output and
''' errors.
''' </summary>
Public Class Form1


    ' NOTES:
    '   cfzrItms.xml is the Configurizer catalog that lists all items available
    '   to be downloaded from the web.

#Region " Private Declarations "

    Private WithEvents mcfzrController As cController   'Our Configurizer Controller
    Dim mDA As New OleDb.OleDbDataAdapter
    Dim mDS As DataSet
    Dim mComboStyle As DataGridColumnStyle
    Dim mcatalogDirectory As String

#End Region ' Private Declarations

#Region " cController Events "

    ''' <summary>
    ''' Answers the controller's request for one attribute, either with a looping InputBox or by
    ''' appending a grid row for Apply.
    ''' </summary>
    Private Sub mcfzrController_InputNeeded(ByRef oAttributeDef As cAttributeDef) Handles mcfzrController.InputNeeded

        Dim newCboxCell As DataGridViewComboBoxCell
        Dim tList As cListOfValues
        Dim myValue As Object
        Dim newRow As DataGridViewRow
        Dim newTextCell As DataGridViewTextBoxCell
        Dim isLOV As Boolean
        Dim tValue As Object                'A temporary variable
        Dim tAnswer As String = ""
        Dim tPrompt As String = ""
        Dim validValuesString As String = ""
        Dim dataType As String = ""
        Dim goodAnswer As Boolean
        Dim Answer As String
        Dim [optional] As String = ""
        Dim tValidation As cValidation
        Dim err As String


        On Error Resume Next
        If Not batchInputsCheckBox.Checked Then

            If oAttributeDef.HasDefault Then
                tValue = oAttributeDef.CurrentValue
                If Not IsDBNull(tValue) Then tAnswer = CStr(tValue)
            End If

            tValidation = oAttributeDef.CurrentValidation
            If Not (tValidation Is Nothing) Then

                If tValidation.Method = CFZRValidationMethodEnum.cfzrValidateByLOV Then
                    tList = tValidation.LOV
                    For Each myValue In tList
                        validValuesString = validValuesString & ", " & CStr(myValue)
                    Next
                    If Len(validValuesString) > 0 Then
                        ' Each value is prefixed with ", ", so the first two characters are
                        ' dropped: "A" and "B" give ", A, B", which becomes "A, B".
                        validValuesString = Mid(validValuesString, 3)
                    End If
                End If
            End If

            Select Case oAttributeDef.DataType
                Case CFZRDataTypeEnum.cfzrAttText
                    dataType = "Text"
                Case CFZRDataTypeEnum.cfzrAttNumber
                    dataType = "Numeric"
                Case CFZRDataTypeEnum.cfzrAttDate
                    dataType = "Date/Time"
                Case CFZRDataTypeEnum.cfzrAttBoolean
                    dataType = "Boolean"
            End Select

            tPrompt = oAttributeDef.InputPrompt
            If Len(tPrompt) > 0 Then
                tPrompt = oAttributeDef.FullName & vbCrLf & vbCrLf & tPrompt & vbCrLf & vbCrLf & "Valid Values:  " & validValuesString
            ElseIf Len(validValuesString) > 0 Then
                tPrompt = oAttributeDef.FullName & vbCrLf & vbCrLf & "Valid Values:  " & validValuesString
            Else
                tPrompt = oAttributeDef.FullName & vbCrLf & vbCrLf & "Enter value:"
            End If

            If Not oAttributeDef.InputRequired Then
                [optional] = "Optional "
            End If

            Do

                ' The default big case for most attributes

                If tAnswer.Length = 0 Then
                    ' Canceling an InputBox returns an empty string, which stops the run. A blank
                    ' default keeps an OK with nothing typed separate from Cancel: " " is trimmed
                    ' to "" and passed to AcceptInput.
                    tAnswer = " "     ' required for some reason
                End If

                Answer = InputBox(tPrompt, [optional] & dataType & " Input", tAnswer)
                ' An empty answer cancels the whole run, clears the grid and drops the controller.
                If String.IsNullOrEmpty(Answer) Then Me.CancelProcessing() : Exit Sub
                ' AcceptInput returns an empty string when the value is taken; anything else is a
                ' message, and the same attribute is prompted again.
                err = oAttributeDef.AcceptInput(Answer.Trim())
                If Len(err) > 0 Then
                    MsgBox(err, MsgBoxStyle.Information, oAttributeDef.Name)
                Else
                    goodAnswer = True
                End If

            Loop Until goodAnswer

        Else

            isLOV = False

            newRow = New DataGridViewRow             'New row for attribute prompt
            ' The Apply button reads the attribute def back from the Tag to call AcceptInput on
            ' the edited value.
            newRow.Tag = oAttributeDef

            newTextCell = New DataGridViewTextBoxCell   'Item Name
            ' Cells must be added in the order of the grid columns: Item/Part, Attribute, Prompt,
            ' Input and InputAccepted.
            newTextCell.Value = oAttributeDef.ParentAttributeDefs.Parent.FullName
            newRow.Cells.Add(newTextCell)

            newTextCell = New DataGridViewTextBoxCell   'Attribute Name
            newTextCell.Value = oAttributeDef.Name
            newRow.Cells.Add(newTextCell)

            newTextCell = New DataGridViewTextBoxCell   'Prompt
            newTextCell.Value = oAttributeDef.InputPrompt
            newRow.Cells.Add(newTextCell)

            tValidation = oAttributeDef.CurrentValidation
            If Not (tValidation Is Nothing) Then

                If tValidation.Method = CFZRValidationMethodEnum.cfzrValidateByLOV Then

                    isLOV = True
                    newCboxCell = New DataGridViewComboBoxCell
                    tList = tValidation.LOV
                    ' An empty first entry lets the combo start blank when there is no default.
                    newCboxCell.Items.Add("")

                    For Each myValue In tList
                        newCboxCell.Items.Add(myValue)
                    Next

                End If

            End If

            tValue = Nothing
            If oAttributeDef.HasDefault Then
                tValue = oAttributeDef.CurrentValue
            End If

            If isLOV Then
                newRow.Cells.Add(newCboxCell)    'Input Item
                ' Index 3 is the Input column. The cell just added is the combo, so the default is
                ' set through the row.
                If Not (tValue Is Nothing) Then newRow.Cells(3).Value = tValue
            Else
                newTextCell = New DataGridViewTextBoxCell  'Input Item
                If Not (tValue Is Nothing) Then newTextCell.Value = tValue
                newRow.Cells.Add(newTextCell)
            End If

            'Input Accepted      '0 -> False ;  1 -> True
            newTextCell = New DataGridViewTextBoxCell
            ' This hidden InputAccepted flag lets Apply skip rows already accepted; it becomes 1
            ' on acceptance.
            newTextCell.Value = 0
            newRow.Cells.Add(newTextCell)


            DataGridView1.Rows.Add(newRow)

        End If


    End Sub

#End Region ' cController Events 

#Region " Form Events "

    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim row(4) As String
        row(0) = "" : row(1) = "" : row(2) = "" : row(3) = "" : row(4) = ""
        DataGridView1.Rows.Add((row))

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'User loads the Configurizer Catalog
        'User selects an item whose attributes will be set by the controller
        'Current attribute def is passed to this form  
        'Present inputs needed for attribute defs that have no valid default

        SplitContainer1.Panel1Collapsed = True
        SplitContainer2.Panel2Collapsed = True
        ' Go stays disabled until a catalog has opened, so mcatalogDirectory is set before any
        ' run.
        goButton.Enabled = False

    End Sub

    Private Sub goButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles goButton.Click
        'When fully loaded,  user selects GO, 
        'then GO is disabled
        'GO is enabled when item processing is completed 
        'Configurator initializes

        SetControls(True)
        ClearGrids()

        Try

            Dim selectedItem As String = CType(itemsCombo.SelectedValue, String)
            Dim divider As String

            ' A "/" marks a web address, which is joined with "/" and not checked on disk; local
            ' paths are joined with "\" and must exist.
            If mcatalogDirectory.Contains("/") Then
                If Not mcatalogDirectory.EndsWith("/") Then divider = "/" Else divider = ""
            Else
                divider = "\"
                If Not System.IO.File.Exists(mcatalogDirectory & divider & selectedItem) Then
                    MsgBox("Could not find file:" & vbCrLf & vbCrLf & mcatalogDirectory & divider & selectedItem, MsgBoxStyle.Information)
                    SetControls(False)
                    Exit Sub
                End If
            End If

            mcfzrController = New cController
            mcfzrController.LoadItemFromFile(mcatalogDirectory & divider & selectedItem)

            ' Configurize will only be prompted for inputs if necessary.
            ' Check to see if inputs are necessary.  If not, just display the results

            mcfzrController.ProcessItem()

            DisplayResultsIfDone()

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            SetControls(False)
            ' A failed load or process leaves no controller, so DisplayResultsIfDone does nothing.
            mcfzrController = Nothing

        End Try

    End Sub

    Private Sub ClearGrids()

        TextBox1.Clear()                    'clear error text
        SplitContainer2.Panel2Collapsed = True
        ' Bound to an empty DataSet, not to Nothing: unbound after a binding, Mono's DataGrid keeps
        ' its columns and fails when it gets or loses the focus.
        DataGrid1.SetDataBinding(New DataSet, "")      'clear report
        DataGridView1.Rows.Clear()

    End Sub

    Private Sub SetControls(ByVal isRunning As Boolean)

        If isRunning Then
            itemsCombo.Enabled = False
            goButton.Enabled = False
            ' Locking the checkbox during a run keeps the input mode from switching between
            ' prompts.
            batchInputsCheckBox.Enabled = False
        Else
            itemsCombo.Enabled = True
            goButton.Enabled = True
            batchInputsCheckBox.Enabled = True
            Me.ShowInputButtons(False)
        End If

    End Sub

    Private Sub ShowInputButtons(ByVal show As Boolean)

        applyInputsBtn.Visible = show
        cancelBtn.Visible = show
        ' Focus on the datagrid so that user isn't in batchInputs checkbox or combo
        ' box, when user clicks Enter key.
        DataGridView1.Select()

    End Sub

    Private Sub DisplayResultsIfDone()

        ' The controller is Nothing after a cancel or a failed Go, and then there is nothing to
        ' show.
        If mcfzrController Is Nothing Then Exit Sub

        If mcfzrController.InputsNeeded.Count = 0 Then

            Try

                Dim rsItems As ADODB.Recordset
                rsItems = mcfzrController.ItemDef.OutputRecordset() ' Default values
                Me.mDA = New OleDb.OleDbDataAdapter
                Me.mDS = New DataSet
                Me.mDA.Fill(Me.mDS, rsItems, "Item")

                'Remove reference
                rsItems = Nothing

                'Binding Data To The DataGrid
                DataGrid1.DataSource = Me.mDS
                ' This must match the table name given to Fill above.
                DataGrid1.DataMember = "Item"

                If mcfzrController.Errors.Count > 0 Then
                    ' The error pane stays collapsed unless the controller reports errors.
                    SplitContainer2.Panel2Collapsed = False
                    For Each err As cError In mcfzrController.Errors
                        TextBox1.Text &= "*** Error ***" & vbCrLf & "Number: " & err.Number & _
                        vbCrLf & "Source: " & err.Source & _
                        vbCrLf & "Description: " & err.Description & vbCrLf & vbCrLf & vbCrLf
                    Next

                End If
            Catch ex As Exception

                MsgBox(ex.Message, MsgBoxStyle.Exclamation)

            Finally

                ' Each Go uses one controller. It is released and the controls are re-enabled
                ' whether or not the output could be bound.
                mcfzrController = Nothing
                SetControls(False)

            End Try

        Else    ' There are input attribute defs that need inputs

            DataGridView1.ClearSelection()

            For Each rw As DataGridViewRow In DataGridView1.Rows
                If Not rw.ReadOnly Then
                    DataGridView1.CurrentCell = rw.Cells(3)
                    Exit For
                End If
            Next

            ShowInputButtons(True)

        End If

    End Sub

    Private Sub applyInputsBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles applyInputsBtn.Click
        'When there is input to give, if user enters a value, it is retrieved
        'If the value is from a list of values, then
        'it has already been verified
        'If the value is not from a list of values, then
        'it is necessary to verify the entered value
        ' When the value is accepted, the associated attribute is modified

        Dim numRows As Integer = DataGridView1.Rows.Count
        Dim outcome As String
        Dim oAttrDef As cAttributeDef

        For Each rw As DataGridViewRow In DataGridView1.Rows
            If rw.Index > (numRows - 1) Then Exit For
            ' don't touch if already accepted
            If rw.Cells(4).Value = 0 Then
                oAttrDef = rw.Tag
                ' The first rejected row stops the loop and is selected; rows after it are not
                ' sent until the next Apply.
                outcome = oAttrDef.AcceptInput(rw.Cells(3).Value)
                If Len(outcome) > 0 Then
                    MsgBox(outcome, MsgBoxStyle.Exclamation, "Input Invalid")
                    rw.Selected = True
                    Exit Sub
                Else
                    ' Readonly and set colors back to normal for accepted rows
                    rw.Cells(4).Value = 1
                    ' Accepted rows turn read-only, so DisplayResultsIfDone puts the cursor on the
                    ' first row still waiting.
                    rw.ReadOnly = True
                    rw.Cells(0).Style.BackColor = Me.BackColor
                    rw.Cells(1).Style.BackColor = Me.BackColor
                    rw.Cells(2).Style.BackColor = Me.BackColor
                    rw.Cells(3).Style.BackColor = Me.BackColor
                    rw.Cells(4).Style.BackColor = Me.BackColor

                    'Nothing required for a later attempt
                    rw.Tag = Nothing
                End If
            End If
        Next

        ' If we get here, then all inputs have been accepted.  Process the item


        ShowInputButtons(False)
        ' This rechecks the controller's pending inputs; if any remain, the grid stays up for them
        ' instead of showing results.
        DisplayResultsIfDone()

    End Sub


    Private Sub CancelProcessing()

        ShowInputButtons(False)
        DataGridView1.Rows.Clear()
        ' Setting a WithEvents field to Nothing unhooks its handlers, so the controller's later
        ' InputNeeded events are not handled, and DisplayResultsIfDone exits early.
        mcfzrController = Nothing
        SetControls(False)

    End Sub


    Private Sub cancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelBtn.Click

        Me.CancelProcessing()

    End Sub

    Private Sub batchInputsCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles batchInputsCheckBox.CheckedChanged
        If batchInputsCheckBox.Checked Then
            ' The input grid is shown only in batch mode.
            SplitContainer1.Panel1Collapsed = False
        Else
            SplitContainer1.Panel1Collapsed = True
        End If
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        OpenCatalog()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub


    Private Sub OpenFromWebToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFromWebToolStripMenuItem.Click
        Me.OpenCatalog(True)
    End Sub

    Private Sub OpenCatalog(Optional ByVal openFromWebSite As Boolean = False)

        Dim rsCatalog As ADODB.Recordset
        ' This local shadows the field, so opening a catalog never touches the controller of a run
        ' or its event handling.
        Dim mcfzrController As cController

        Try

            If openFromWebSite Then
                Dim url As String = InputBox("Enter the URL for the catalog file:", "Open from Web", "http://")
                If url = "" Then Exit Sub
                mcatalogDirectory = url
            Else

                If OpenFileDialog1.InitialDirectory = String.Empty Then
                    ' Default to current directory, no filter or filename
                    OpenFileDialog1.InitialDirectory = Application.ExecutablePath
                    OpenFileDialog1.Filter = "Configurizer Catalog (cfzrItms.xml)|cfzrItms.xml"
                    OpenFileDialog1.FileName = "cfzrItms.xml"
                End If
                OpenFileDialog1.CheckFileExists = True
                If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Only the directory is kept; goButton_Click joins it with the Filename value
                    ' of the chosen item.
                    mcatalogDirectory = System.IO.Path.GetDirectoryName(OpenFileDialog1.FileName)
                Else
                    Exit Sub
                End If
            End If
            mcfzrController = New cController

            rsCatalog = mcfzrController.OpenCatalogFile(mcatalogDirectory)

            'Binding Data To The Combo Box
            Dim mDA As New OleDb.OleDbDataAdapter
            Dim mDS As New DataSet
            mDA.Fill(mDS, rsCatalog, "Data")
            Me.itemsCombo.DataSource = mDS.Tables(0)
            Me.itemsCombo.DisplayMember = "Item_Name"
            ' goButton_Click reads the Filename value through SelectedValue.
            Me.itemsCombo.ValueMember = "Filename"
            goButton.Enabled = True

        Catch ex As Exception

            MsgBox(ex.Message)

        Finally
            rsCatalog = Nothing
            mcfzrController = Nothing

        End Try

    End Sub

#End Region ' Form Events

End Class
