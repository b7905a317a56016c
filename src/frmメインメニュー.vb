' Main menu form that, on load, builds its caption and mode labels from the mode title and action
' mode, shrinks a long-titled button, then sets reception features, button usability and window
' display.
Imports System.Data.OleDb
Imports ZXing
Imports ZXing.Common


Partial Public Class frmメインメニュー
	Inherits PremiumKanri.frmベース
	
	Public Sub New()
		' Long.MinValue stands in as the person number when none is given.
		Me.New(Long.MinValue)
	End Sub
	Public Sub New(ByVal lngPersonNumber As Long)
		
		' この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
		
		' InitializeComponent() 呼び出しの後で初期化を追加します。
		mPersonNumber = lngPersonNumber
		
	End Sub
	
	Private Sub Form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		
		Try
			' Clipboard access can throw if another process holds it; the error is swallowed so
			' closing continues.
			Clipboard.Clear()
		Catch
		End Try
		
	End Sub
	
	Private Sub Form_Load(sender As Object, e As System.EventArgs) Handles Me.Load
		
		Dim sTitleText As String
		Dim isActionMode As frm受付系画面ベース.ActionModeIndex
		
		TabMenu.SelectedIndex = 0
		
		sTitleText = ModeTitleText
		Me.Text = sTitleText & " 管理メニュー"
		
		isActionMode = ActionMode
		lblSystemMode0.Visible = (isActionMode = frm受付系画面ベース.ActionModeIndex.臨時給付)
		lblSystemMode1.Visible = (isActionMode = frm受付系画面ベース.ActionModeIndex.子育給付)
		lblSystemMode2.Visible = (isActionMode = frm受付系画面ベース.ActionModeIndex.臨給年金)
		
		cmd給付情報作成.Text = sTitleText & ControlChars.NewLine & cmd給付情報作成.Text
		If sTitleText.Length > 13 Then
			' Font shrinks by 0.5 per title character beyond 13, e.g. a 17-character title reduces
			' the size by 2.
			cmd給付情報作成.Font = New Font(cmd給付情報作成.Font.FontFamily, CSng(cmd給付情報作成.Font.Size - ((sTitleText.Length - 13) * 0.5)), cmd給付情報作成.Font.Style, cmd給付情報作成.Font.Unit)
		End If
		
		If Me.DesignMode = False Then
			受付関連機能設定(True)
		End If
		
		setButtonUsable()
		
		autoShowWindow()
		
	End Sub
	
	
End Class
