Imports System.Windows.Forms
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmメインメニュー
    Inherits PremiumKanri.frmベース

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose still runs if releasing the components
        ' throws, so the form's own resources are not left open.
        Try
            ' components stays Nothing when the designer never needed a container. When disposing
            ' is False the call comes from the finalizer, and other managed objects must not be
            ' touched.
            If disposing AndAlso components IsNot Nothing Then
                ' Disposing the container also disposes every component that was registered in it.
                components.Dispose()
            End If
        Finally
            ' The base class is disposed last, after this form's own components have been
            ' released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents is what lets Handles clauses in the form's other partial code bind to these
    ''' buttons' events. Assigning a new instance to a field moves those handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents cmd住基口座データ取り込み As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd画像受付 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd履歴参照 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd給付情報全更新 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd給付情報一括更新 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd給付情報個別更新 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd受付日等修正一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd審査中 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd審査保留 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd振込OK一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd振込NG一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd日別進捗一覧 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd口座情報一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd異動データ取り込み As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd名簿データ個別更新 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmdホストデータ取り込み As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd未発送一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd不支給一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd個人不支給 As PremiumKanri.ButtonMainMenu
    Friend WithEvents lblSystemMode2 As System.Windows.Forms.Label
    Friend WithEvents cmd引換券発送 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmdメモ登録一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd引換券未発送一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd引換券返戻一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd引換券発送済一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd引換券未発送 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd引換券返戻 As PremiumKanri.ButtonMainMenu

    ''' <summary>
    ''' This is a 64-bit Long that reads 0 until it is assigned. It is not a WithEvents control, so
    ''' no event handlers can be attached to it.
    ''' </summary>
    Private mPersonNumber As Long

    ''' <summary>
    ''' Declared as a standard Windows Forms Button, unlike the ButtonMainMenu fields around it.
    ''' </summary>
    Friend WithEvents cmd終了 As System.Windows.Forms.Button
    Friend WithEvents cmd項目名登録 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd返戻 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd審査NG As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd審査OK As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd個別受付 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd再発行 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd口座情報入力ゆうちょ As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd現金支給 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd口座情報入力銀行 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd銀行マスタ As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd申請書印刷 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd支給状況印刷 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd受付状況一覧 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd交付決定書印刷 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd宛名ラベル印刷 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd状況監視 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd振込データ出力 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd給付情報作成 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd受付状況詳細 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd振込NG As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd振込OK As PremiumKanri.ButtonMainMenu
    Friend WithEvents lblSystemMode0 As System.Windows.Forms.Label
    Friend WithEvents cmd口座情報入力 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd詳細設定 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd審査済一覧 As PremiumKanri.ButtonMainMenu
    Friend WithEvents lblSystemMode1 As System.Windows.Forms.Label
    Friend WithEvents cmd状況監視一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd再発行一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd返戻一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd受付一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd審査OK一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd審査NG一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd勧奨通知印刷 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd申請勧奨不達一括 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd返金受領印刷 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd返金依頼印刷 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd給付対象者印刷 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd変更印刷 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd引抜き対象者印刷 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd返金対象 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd返金済 As PremiumKanri.ButtonMainMenu
    Friend WithEvents cmd返金口座登録 As PremiumKanri.ButtonMainMenu
    ''' <summary>
    ''' TabMainMenu treats only its TabMainMenuPage children as pages. Setting SelectedIndex shows
    ''' the page at that position and hides every other page. It also re-runs whenever a control is
    ''' added, so a page added later stays hidden unless it sits at the selected index.
    ''' </summary>
    Friend WithEvents TabMenu As PremiumKanri.TabMainMenu
    ''' <summary>
    ''' A page's index is its position in TabMenu.Controls, counting any non-page control, not its
    ''' rank among pages. That index picks the page through SelectedIndex and places its tab button
    ''' at AreaLocation.Y + ButtonMargin + index * (button height + ButtonMargin). For example, with
    ''' margin 4 and a 40-pixel image, index 2 sits at Y + 92.
    ''' </summary>
    Friend WithEvents TabPage受付 As PremiumKanri.TabMainMenuPage
    ''' <summary>
    ''' Without a ButtonUnCheckedBackImage, the tab button is 40 pixels high and page.Left -
    ''' AreaLocation.X - 2 * ButtonMargin wide. For example, Left 200, X 0 and margin 5 give 190
    ''' pixels.
    ''' </summary>
    Friend WithEvents TabPage一括受付 As PremiumKanri.TabMainMenuPage
    ''' <summary>
    ''' A click selects the first page whose button rectangle contains the point, so overlapping
    ''' buttons resolve to the lower index.
    ''' </summary>
    Friend WithEvents TabPage返金 As PremiumKanri.TabMainMenuPage
    ''' <summary>
    ''' With no image for its state, a page's button is drawn as a system button, shown pushed while
    ''' the page is selected.
    ''' </summary>
    Friend WithEvents TabPage帳票出力 As PremiumKanri.TabMainMenuPage
    ''' <summary>
    ''' An image with layout Stretch fills the button rectangle. Any other layout, including the
    ''' default Tile, draws the image once at its natural size from the rectangle's corner.
    ''' </summary>
    Friend WithEvents TabPageデータ連携 As PremiumKanri.TabMainMenuPage
    ''' <summary>
    ''' TabText is drawn centred over the button's image in TabMenu's own Font and ForeColor, not
    ''' the page's.
    ''' </summary>
    Friend WithEvents TabPageマスタ登録 As PremiumKanri.TabMainMenuPage
End Class
