Imports System.Runtime.InteropServices

Partial Public Class Main
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Private Sub Button_export2excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_export2excel.Click

		' The Excel export pastes from the clipboard, so the table is copied there first. This
		' overwrites whatever the user had on the clipboard.
		copyAlltoClipboard()

		Dim oExcel As Object
		Dim oBook As Object
		Dim oSheet As Object

		Dim SaveFileDialog1 As New SaveFileDialog
		Dim CurrentDateTime As String = DateTime.Now.ToString("yyyyMMdd_HHmmss")

		Try
			'Start Excel and get Application object.
			oExcel = CreateObject("Excel.Application")
		Catch
			MessageBox.Show(Translate.TranslateTextualValue("message_box_no_excel", "Excel is not properly installed!"))
			Return
		End Try

		'If Excel is not properly installed, a null reference will be returned (no error message to the user)
		If oExcel Is Nothing Then
			MessageBox.Show(Translate.TranslateTextualValue("message_box_no_excel", "Excel is not properly installed!"))
			Return
		End If

		'Save current culture
		Dim old_culture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
		'Change culture to en-US
		Dim new_culture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CreateSpecificCulture("en-US")
		' Excel calls below run under en-US. Both dialog branches put the previous culture back.
		System.Threading.Thread.CurrentThread.CurrentCulture = new_culture

		SaveFileDialog1.Filter = "Excel (*.xls)|*.xls"
		SaveFileDialog1.FilterIndex = 2
		SaveFileDialog1.RestoreDirectory = True
		SaveFileDialog1.FileName = "data_" + CurrentDateTime + ".xls"

		' Get File Name
		If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
			' Finally puts the culture back and releases the objects also when a step below throws,
			' for example a save into a file that can't be written.
			Try
				'open booksheet
				Try
					oBook = oExcel.Workbooks.Add
				Catch
					MessageBox.Show(Translate.TranslateTextualValue("message_box_no_excel", "Excel is not properly installed!"))
					oExcel.Quit()
					Return
				End Try

				'Worksheet that will be used
				oSheet = oBook.Worksheets(1)
				oSheet.Activate()

				' paste from clipboard and save file
				oSheet.PasteSpecial(oSheet.Cells(1, 1), , , , , , True)

				'with excel 2000 this is the correct setting font for the first row
				oSheet.Rows(1).Font.Bold = True

				'Save file
				oExcel.DisplayAlerts = False
				' Alerts are off so that saving over an existing file does not raise an Excel prompt.
				' 56 is xlExcel8, the Excel 97-2003 format that the .xls name stands for.
				oSheet.SaveAs(SaveFileDialog1.FileName, 56)

				'Quit Excel
				oBook.Close()
				' The workbook is closed and Excel quit before the file is opened, so the saved file
				' is opened through its file association rather than in this instance.
				oExcel.Quit()

				'Open file
				System.Diagnostics.Process.Start(SaveFileDialog1.FileName)
			Finally
				'Restore the culture
				System.Threading.Thread.CurrentThread.CurrentCulture = old_culture

				'Release used objects
				If (Not (oBook Is Nothing)) Then Marshal.ReleaseComObject(oBook)
				If (Not (oSheet Is Nothing)) Then Marshal.ReleaseComObject(oSheet)
				Marshal.ReleaseComObject(oExcel)
			End Try
		Else
			'Restore the culture and quit Excel
			System.Threading.Thread.CurrentThread.CurrentCulture = old_culture
			' Excel was started before the dialog, so it is quit on cancel as well.
			oExcel.Quit()
		End If
	End Sub


	Private Sub Button_copy_to_clipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_copy_to_clipboard.Click

		copyAlltoClipboard()

	End Sub

	Private Sub Button_SaveCSV_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_SaveCSV.Click
		'Save data to CSV file

		Dim SaveFileDialog1 As New SaveFileDialog

		' Add column header
		Dim headerLabels As String() = DataGridView_measdata.Columns.Cast(Of DataGridViewColumn)().Select(Function(header) header.HeaderText).ToArray()

		' Add rows
		Dim stringRows As IEnumerable(Of String()) = DataGridView_measdata.Rows.Cast(Of DataGridViewRow)().Where(Function(row) Not row.IsNewRow).[Select](Function(row) Array.ConvertAll(row.Cells.Cast(Of DataGridViewCell)().ToArray(), Function(c) If(c.Value IsNot Nothing, c.Value.ToString(), "")))

		Dim CurrentDateTime As String = DateTime.Now.ToString("yyyyMMdd_HHmmss")

		SaveFileDialog1.Filter = "Comma separated file (*.csv)|*.csv"
		SaveFileDialog1.FilterIndex = 2
		SaveFileDialog1.RestoreDirectory = True
		SaveFileDialog1.FileName = "data_" + CurrentDateTime + ".csv"

		' Every field is quoted, its quotes doubled, so a row of 1.5 and ok is written as "1.5","ok".
		' The header line is written the same way.
		Dim csvLine As Func(Of IEnumerable(Of String), String) = Function(fields) """" & String.Join(""",""", fields.Select(Function(field) field.Replace("""", """"""))) & """"

		' Write file
		If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
			Using dataFile = New System.IO.StreamWriter(SaveFileDialog1.FileName)
				dataFile.WriteLine(csvLine(headerLabels))
				' The rows query is evaluated here, reading the grid at write time. The
				' placeholder new row is skipped and empty cells become empty strings.
				For Each row As String() In stringRows
					dataFile.WriteLine(csvLine(row))
				Next
			End Using
		End If

	End Sub

	Private Sub TextBox_SFT_version_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_SFT_version.TextChanged

	End Sub

	Private Sub label_fw_info_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles label_fw_info.Click

	End Sub

	Private Sub Label_fw2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_fw2.Click

	End Sub

	Private Sub Timer_USB_blink_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_USB_blink.Tick

		' Only Black and LightGray alternate. Any other color stops the blinking until one of them
		' is set again.
		If (TextBox_USB.ForeColor = Color.Black) Then
			TextBox_USB.ForeColor = Color.LightGray
		ElseIf (TextBox_USB.ForeColor = Color.LightGray) Then
			TextBox_USB.ForeColor = Color.Black
		End If


	End Sub

	Private Sub TabControl_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl.Leave
		' This runs on every leave of the tab control, not only the first.
		updates.Startup_Software_Updates()
		UsbDevice.enable_diag()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Finally makes sure the base Dispose still runs if disposing the components throws.
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
End Class
