Partial Public Class Main
    Inherits Form

    ''' <summary>
    ''' TranslateFields sets grid headers by column index, not through these fields, so renaming or
    ''' reordering these declarations leaves the translated headers unchanged.
    ''' </summary>
    Friend WithEvents Grain As DataGridViewTextBoxColumn
    Friend WithEvents LOW_LIMIT As DataGridViewTextBoxColumn
    Friend WithEvents HIGH_LIMIT As DataGridViewTextBoxColumn
    Friend WithEvents OFFSET As DataGridViewTextBoxColumn
    Friend WithEvents Timer1 As Timer
    Friend WithEvents label_fw_info As Label
    Friend WithEvents Label_sid As Label
    Friend WithEvents Label_fw2 As Label
    Friend WithEvents Label_sid2 As Label
    Friend WithEvents Timer3 As Timer
    Friend WithEvents Timer4 As Timer
    ''' <summary>
    ''' Its Tick handler toggles TextBox_USB between Black and LightGray. That handler's Handles
    ''' clause needs this WithEvents declaration to compile.
    ''' </summary>
    Friend WithEvents Timer_USB_blink As Timer
    ''' <summary>
    ''' The order of these declarations does not set the grid's column order. That comes from the
    ''' grid's Columns collection and each column's DisplayIndex.
    ''' </summary>
    Friend WithEvents measnum As DataGridViewTextBoxColumn
    Friend WithEvents balenum As DataGridViewTextBoxColumn
    Friend WithEvents baletype As DataGridViewTextBoxColumn
    Friend WithEvents Moisture As DataGridViewTextBoxColumn
    Friend WithEvents selecttemp As DataGridViewTextBoxColumn
    Friend WithEvents stemp_f As DataGridViewTextBoxColumn
    Friend WithEvents mtemp As DataGridViewTextBoxColumn
    Friend WithEvents measured_temp_f As DataGridViewTextBoxColumn
    Friend WithEvents force As DataGridViewTextBoxColumn
    Friend WithEvents trigger As DataGridViewTextBoxColumn
    Friend WithEvents meastype As DataGridViewTextBoxColumn
    ''' <summary>
    ''' TranslateFields sets its text from the key Label30, and falls back to "Grain scale version"
    ''' when no translation is found.
    ''' </summary>
    Friend WithEvents Label_grscalever As Label

End Class
