Imports GrapeCity.Win.BaseGrid
Imports GrapeCity.Win.BaseGrid.ControlInterfaces
Imports GrapeCity.Win.Editors
Imports GrapeCity.Win.ElaboratedGrid

Partial Class frm交付決定書印刷
    Inherits PremiumKanri.frm受付系画面ベース

    ''' <summary>
    ''' Holds the controls of the frm交付決定書印刷 form as fields that every part of this partial class
    ''' shares. Each field is declared WithEvents, so any method in the class can subscribe to its
    ''' events through a Handles clause, and assigning a new control to a field moves those handlers
    ''' from the old control to the new one. A field stays Nothing until a control is assigned to
    ''' it, so handlers only fire after that assignment.
    ''' </summary>
    Public WithEvents cmdカレンダー終了 As System.Windows.Forms.Button
    Public WithEvents cmdカレンダー開始 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' txt日付開始 and txt日付終了 are plain TextBox controls, so nothing in their type limits input to
    ''' dates, and any code reading them gets free text that has to be parsed.
    ''' </summary>
    Friend WithEvents txt日付終了 As System.Windows.Forms.TextBox
    Friend WithEvents txt日付開始 As System.Windows.Forms.TextBox
    Friend WithEvents chk2_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdPreview As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    ''' <summary>
    ''' cmd戻る is Public, like the calendar buttons and job_msg, so code outside the assembly can
    ''' reach it; the Friend fields are visible only within the assembly.
    ''' </summary>
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButtons switch each other off only inside the same container, so which GroupBox or
    ''' Panel holds each option field decides which choices exclude one another.
    ''' </summary>
    Friend WithEvents optType1_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optType1_2 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl振込予定日 As System.Windows.Forms.Label
    Public WithEvents cmdカレンダー振込予定 As System.Windows.Forms.Button
    Friend WithEvents txt振込予定日 As System.Windows.Forms.TextBox
    Friend WithEvents fram振込予定日 As System.Windows.Forms.GroupBox
    Friend WithEvents optType2_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optType2_2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optType1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents optType3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents pnl出力分印刷 As System.Windows.Forms.Panel
    Friend WithEvents chk1_4 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdRePrint As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lbl支給番号 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnl出力分印刷2 As System.Windows.Forms.Panel
    Friend WithEvents cmdRePreview As System.Windows.Forms.Button
    Friend WithEvents fram発送日 As System.Windows.Forms.GroupBox
    Friend WithEvents txt発送日 As System.Windows.Forms.TextBox
    Public WithEvents cmdカレンダー発送日 As System.Windows.Forms.Button
    Friend WithEvents lbl発送日 As System.Windows.Forms.Label
    ''' <summary>
    ''' chkPDF and chkCSV are separate CheckBoxes, so both can be checked at the same time.
    ''' </summary>
    Friend WithEvents chkPDF As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkCSV As System.Windows.Forms.CheckBox
    Friend WithEvents optType4 As System.Windows.Forms.RadioButton
    Friend WithEvents chkCName As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optRepo1_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optRepo1_1 As System.Windows.Forms.RadioButton
    Friend WithEvents chk1_5 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The short type names Label, ProgressBar, RadioButton, GroupBox, TextBox and Button resolve
    ''' through project-level imports, since this file imports only GrapeCity namespaces.
    ''' </summary>
    Public WithEvents job_msg As Label
    Friend WithEvents job_bar As ProgressBar
    Friend WithEvents optType2_3 As RadioButton
    Friend WithEvents fram支給決定日 As GroupBox
    Friend WithEvents txt支給決定日 As TextBox
    Public WithEvents cmdカレンダー支給決定 As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents cmdTest As Button
End Class
