Public Class frmFormulaEditor
	Dim UserCancel As String

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	Private Sub frmFormulaEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		MarsGlobal.FormatForWinXP(Me)
	End Sub

	''' <summary>
	''' Loads the definition for the picked name from FormulaAttr; if no row matches, the definition
	''' box keeps its previous text, and any error while reading or closing the recordset is
	''' swallowed.
	''' </summary>
	Private Sub cmbName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbName.SelectedIndexChanged
		Dim SQL As String
		Dim oData As New clsMarsData
		Dim oRs As ADODB.Recordset

		SQL = "SELECT * FROM FormulaAttr WHERE FormulaName ='" & _
		SQLPrepare(cmbName.Text) & "'"

		oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

		Try
			If Not oRs.EOF Then
				Me.txtDefinition.Text = oRs("FormulaDef").Value
			End If

			oRs.Close()
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Save and Delete need a name; txtDefinition_TextChanged also sets Save, so whichever box
	''' changed last decides it, e.g. typing a name after clearing the definition re-enables Save.
	''' </summary>
	Private Sub cmbName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbName.TextChanged
		If cmbName.Text.Length = 0 Then
			cmdSave.Enabled = False
			cmdDelete.Enabled = False
		Else
			cmdSave.Enabled = True
			cmdDelete.Enabled = True
		End If
	End Sub

	''' <summary>
	''' Updates the row when the name already exists in FormulaAttr.FormulaName, otherwise inserts a
	''' new row whose FormulaID comes from _CreateDataID.
	''' </summary>
	Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
		Dim SQL As String
		Dim oData As New clsMarsData

		If oData._IsDuplicate("FormulaAttr", "FormulaName", Me.cmbName.Text, False) = True Then
			SQL = "UPDATE FormulaAttr SET FormulaDef = '" & _
		SQLPrepare(Me.txtDefinition.Text) & "' WHERE FormulaName = '" & _
		SQLPrepare(cmbName.Text) & "'"
		Else
			SQL = "INSERT INTO FormulaAttr (FormulaID,FormulaName,FormulaDef) VALUES (" & _
		oData._CreateDataID & ",'" & _
		SQLPrepare(cmbName.Text) & "','" & _
		SQLPrepare(txtDefinition.Text) & "')"
		End If

		' The name is added to the drop-down only when the write reports success.
		If oData._WriteData(SQL) = True AndAlso Not Me.cmbName.Items.Contains(cmbName.Text) Then
			Me.cmbName.Items.Add(cmbName.Text)
		End If
	End Sub

	Private Sub txtDefinition_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefinition.TextChanged
		If Me.txtDefinition.Text.Length = 0 Then
			Me.cmdSave.Enabled = False
		Else
			Me.cmdSave.Enabled = True
		End If
	End Sub

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	''' <summary>
	''' After a Yes confirmation, deletes every FormulaAttr row with the typed name, then clears the
	''' definition, which disables Save through txtDefinition_TextChanged, and removes the name from
	''' the list.
	''' </summary>
	Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
		Dim SQL As String
		Dim MsgRes As DialogResult
		Dim oData As New clsMarsData

		MsgRes = MessageBox.Show("Delete the selected formula?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

		If MsgRes = DialogResult.Yes Then
			SQL = "DELETE FROM FormulaAttr WHERE FormulaName ='" & _
			SQLPrepare(Me.cmbName.Text) & "'"

			oData._WriteData(SQL)

			Me.txtDefinition.Text = String.Empty
			Me.cmbName.Items.Remove(Me.cmbName.Text)
		End If
	End Sub
End Class
