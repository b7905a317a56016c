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
End Class
