' 仮: 給付情報更新ベースの本体が入るまでの最小の代わり
Public Class frm給付情報更新ベース : Inherits frm受付一括系ベース : End Class
