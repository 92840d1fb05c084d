Partial Class EmployeeInput
    Inherits TellaNex.Common.Forms.InputLogBaseForm

    Friend WithEvents lstQualification As System.Windows.Forms.ListBox
    Friend WithEvents lblQualificationTimingTitle As System.Windows.Forms.Label
    Friend WithEvents lblQualificationNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtQualificationTiming As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtQualificationName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents btnQualificationDelete As System.Windows.Forms.Button
    Friend WithEvents btnQualificationEntry As System.Windows.Forms.Button
    Friend WithEvents ofdImage As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmsImage As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtPortableMailAddress As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents pnlBirthdayJpn As System.Windows.Forms.Panel
    Friend WithEvents txtBirthdayDay As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents lblBirthdayJpnTitle As System.Windows.Forms.Label
    Friend WithEvents txtBirthdayMonth As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents lblBirthdayDayTitle As System.Windows.Forms.Label
    Friend WithEvents lblBirthdayMonthTitle As System.Windows.Forms.Label
    Friend WithEvents lblAge As System.Windows.Forms.Label
    Friend WithEvents lblBirthdayYearTitle As System.Windows.Forms.Label
    Friend WithEvents txtBirthdayYear As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents lblAgeTitle As System.Windows.Forms.Label
    Friend WithEvents txtBirthdayEra As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtTelephone As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents txtPortablephone As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents lstCompanyHistory As System.Windows.Forms.ListBox
    Friend WithEvents lblCompanyClassTitle As System.Windows.Forms.Label
    Friend WithEvents lblCompanyTimingTitle As System.Windows.Forms.Label
    Friend WithEvents lblCompanyNameTitle As System.Windows.Forms.Label
    Friend WithEvents txtCompanyTiming As Smart.Common.ControlLibrary.MaskedTextBox
    Friend WithEvents txtCompanyName As Smart.Common.ControlLibrary.TextBox
    Friend WithEvents btnCompanyHistoryDelete As System.Windows.Forms.Button
    Friend WithEvents btnCompanyHistoryEntry As System.Windows.Forms.Button
    Friend WithEvents lblEditModeTitle As System.Windows.Forms.Label
    Friend WithEvents lblEditMode As System.Windows.Forms.Label
    Friend WithEvents btnQualificationSearch As System.Windows.Forms.Button
    Friend WithEvents cmsQualification As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiQualificationEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiQualificationDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiQualificationAllDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAddressSearch As System.Windows.Forms.Button
End Class
