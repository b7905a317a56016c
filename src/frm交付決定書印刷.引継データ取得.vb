' Copies payment records into a list for printing and issues sequential registered-mail numbers.
' GetPrintData2 clears dKyuufuData, then adds a field-by-field copy of each pKyuufuData entry.
' CountUp書留番号 builds each number from the last one it stored in max書留番号, so headerNum, minSequence
' and calcCheckDigit must be set before its first call.
Partial Public Class frm交付決定書印刷
	Inherits PremiumKanri.frm受付系画面ベース

	'エラー内容保持用


    Private Function GetPrintData2() As Boolean

        GetPrintData2 = False

        mstrエラー内容 = String.Empty

        Dim lngErr行番号 As Integer = -1

        dKyuufuData.Clear()

        ' An empty pKyuufuData gives UBound -1, so nothing is added.
        For i As Integer = 0 To UBound(pKyuufuData)

            Dim ki As New KYUUFU_DATA

            ki.種別コード = pKyuufuData(i).種別コード
            ki.国籍区分 = pKyuufuData(i).国籍区分
            ki.世帯コード = pKyuufuData(i).世帯コード
            ki.代表者番号 = pKyuufuData(i).代表者番号
            ki.支給番号 = pKyuufuData(i).支給番号
            ki.給付額計 = pKyuufuData(i).給付額計
            ki.振込み日 = pKyuufuData(i).振込み日
            ki.振込予定日 = pKyuufuData(i).振込予定日
            ki.審査日 = pKyuufuData(i).審査日
            ki.支給方法区分 = pKyuufuData(i).支給方法区分
            ki.金融機関名 = pKyuufuData(i).金融機関名
            ki.支店名 = pKyuufuData(i).支店名
            ki.口座種類コード = pKyuufuData(i).口座種類コード
            ki.口座番号 = pKyuufuData(i).口座番号
            ki.口座名義人カナ = pKyuufuData(i).口座名義人カナ
            ki.氏名 = pKyuufuData(i).氏名
            ki.生年月日 = pKyuufuData(i).生年月日
            ki.続柄コード = pKyuufuData(i).続柄コード
            ki.続柄名 = pKyuufuData(i).続柄名
            ki.郵便番号 = pKyuufuData(i).郵便番号
            ki.住所１ = pKyuufuData(i).住所１
            ki.住所２ = pKyuufuData(i).住所２
            ki.給付額区分 = pKyuufuData(i).給付額区分
            ki.辞退フラグ = pKyuufuData(i).辞退フラグ

            dKyuufuData.Add(ki)

        Next

        GetPrintData2 = True

    End Function

    Private max書留番号 As String
    Private headerNum As Long
    Private minSequence As Integer
    Private calcCheckDigit As Func(Of Long, Integer)

    Private Function CountUp書留番号() As String
        ' With no number stored, counting starts at minSequence; otherwise the sequence part,
        ' characters 6 to 10, is incremented.
        Dim sequence As Integer = If(String.IsNullOrEmpty(max書留番号),
                                     minSequence,
                                     Integer.Parse(max書留番号.Substring(5, 5)) + 1)

        ' For example, headerNum 12 after sequence 00041 gives sequence 42, and the check digit is
        ' taken from 1200042.
        Dim cd As Integer = calcCheckDigit(headerNum * 100000 + sequence)

        ' Yields 11 digits (00012, 00042, check digit), stored so the next call continues from it.
        max書留番号 = String.Format("{0:00000}{1:00000}{2:0}",
                          headerNum,
                          sequence,
                          cd)
        Return max書留番号
    End Function

End Class
