' Adds the nested helper types of the individual reception form: a container for values applied
' when a reception is updated, the form's state values, and enums indexing function keys, grid
' columns, progress-date rows and search kinds. FunctionObject keeps a two-slot text and usability
' state, where slot 0 is the normal view and slot 1 is the secret view, both selected through
' mViewIndex. Its property setters store a value and then call setView, which redraws the button
' and label from the current slot.
Imports System.Drawing

Imports Microsoft.Office.Interop

Imports GrapeCity.Win.BaseGrid

Partial Public Class frm個別受付
    Inherits frm受付系画面ベース

#Region "内部クラス定義"
    ''' <summary>
    ''' Every field starts as Nothing or as the None member of its enum.
    ''' </summary>
    Protected Class UpdateAcceptData
        Public 受付日D As DateTime = Nothing
        Public 返戻理由S As String = Nothing

        Public 審査結果I As InspectResultCode = InspectResultCode.None
        Public 不備理由S As String = Nothing
        Public 口座情報S() As String = Nothing

        Public 振込結果I As TransferResultCode = TransferResultCode.None
        Public 障害理由S As String = Nothing

        Public 返金理由S As String = Nothing
        Public 組戻理由S As String = Nothing

        Public 給付辞退B() As Boolean = Nothing
        Public 返金対象B() As Boolean = Nothing

    End Class

    Public Enum FormState As Integer
        UnInitialized = 0
        SearchWait = 1
        Setting = 2
        Shown = 3
        Edited = 4
        ''' <summary>
        ''' Editable and Selected are aliases with the same numbers as Shown (3) and Setting (2), so
        ''' comparisons cannot tell them apart.
        ''' </summary>
        Editable = Shown
        Selected = Setting
    End Enum
#End Region

#Region "独自のファンクションクラス"
    Partial Protected Class FunctionObject

        Public Property TextNormal() As String
            Set(ByVal value As String)
                mText(0) = value
                ' An empty or Nothing text also marks the normal slot unusable, and that setter
                ' already redraws.
                UsableNormal = Not String.IsNullOrEmpty(value)
                If Not IsSecretView Then setView()
            End Set
            Get
                Return mText(0)
            End Get
        End Property
        Public Property TextSecret() As String
            Set(ByVal value As String)
                mText(1) = value
                UsableSecret = Not String.IsNullOrEmpty(value)
                If IsSecretView Then setView()
            End Set
            Get
                Return mText(1)
            End Get
        End Property

        Public ReadOnly Property Usable() As Boolean
            Get
                Return mUsable(mViewIndex)
            End Get
        End Property
        Public Property UsableNormal() As Boolean
            Set(ByVal value As Boolean)
                mUsable(0) = value
                ' Without a secret view, the secret slot mirrors the normal usability, so
                ' switching views keeps the button state.
                If Not HasSecretView Then mUsable(1) = value
                setView()
            End Set
            Get
                Return mUsable(0)
            End Get
        End Property
        Public Property UsableSecret() As Boolean
            Set(ByVal value As Boolean)
                mUsable(1) = value
                If IsSecretView Then setView()

            End Set
            Get
                Return mUsable(1)
            End Get
        End Property

        ''' <summary>
        ''' Enabled needs both usability and mEnabled for the shown slot; for example, usable True
        ''' with enabled False shows the usable images on a disabled button.
        ''' </summary>
        Private Sub setView()

            If mUsable(mViewIndex) Then
                mButton.BackgroundImage = mButtonImageUsable
                mLabel.BackgroundImage = mLabelImageUsable
            Else
                mButton.BackgroundImage = mButtonImageUnusable
                mLabel.BackgroundImage = mLabelImageUnusable
            End If

            mButton.Text = mText(mViewIndex)

            mButton.Enabled = mUsable(mViewIndex) And mEnabled(mViewIndex)
        End Sub

    End Class

#End Region

#Region "列挙定数定義"

    ''' <summary>
    ''' Zero-based: F01 is 0 and F12 is 11.
    ''' </summary>
    Protected Enum FunctionIdx As Integer
        F01 = 0
        F02
        F03
        F04
        F05
        F06
        F07
        F08
        F09
        F10
        F11
        F12
    End Enum

    ''' <summary>個表の世帯名簿列</summary>
    Private Enum FamilyCol As Integer
        状況C = 0
        漢字氏名C
        続柄C
        性別C
        年齢C
        生年月日C
        給付額C
        個人番号C
        消除事由C
        カナ氏名C
        住民区分C
        加算対象C
    End Enum

    ''' <summary>
    ''' Values follow row order, so 受付日 is row 3 and 応援券発送日 is row 17.
    ''' </summary>
    Public Enum ProgressDateRow As Integer
        発送日 = 0
        返戻日
        再発送日
        受付日
        審査日
        審査中設定日
        口座情報登録日
        支給通知書発送日
        振込み予定日
        振込み日
        辞退日
        返金対象登録日
        返金依頼書発送日
        返金口座登録日
        返金データ作成日
        返金日
        返金受領書発送日
        応援券発送日
    End Enum

    ''' <summary>
    ''' KeyBarCode is 0, then the other kinds count up to KeyParameter at 3.
    ''' </summary>
    Private Enum SearchKind As Integer
        KeyBarCode = 0
        KeyPersonName
        KeyPersonNo
        KeyParameter
    End Enum

#End Region

End Class
