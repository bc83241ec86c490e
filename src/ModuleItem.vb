''' <summary>
''' Numbers pay items by category: each category has a base in thousands (attendance 1000, income
''' 2000, deductions 3000 and so on), and an item number is that base plus an offset. stKyuyoItem
''' pairs such a number with a display label. The public arrays list the labels shown for each
''' category, and the enums give names to the same numbers. Several entries share one number, so a
''' lookup by number alone cannot tell them apart.
''' </summary>
Module ModuleItem

    Public Structure stKyuyoItem
        Public ItemNo As Integer
        Public ItemName As String

        Public Sub New(ByVal _itemNo As Integer, ByVal _itemName As String)
            ItemNo = _itemNo
            ItemName = _itemName
        End Sub
    End Structure

    '給与処理系
    Public Const KINTAI As Integer = 1000
    Public Const INCOME As Integer = 2000
    Public Const EXPEND As Integer = 3000

    Public Const BASEINFO As Integer = 4000
    Public Const GETUGAKU_HENKOU As Integer = 5000

    Public Const SANTEI_KISO As Integer = 6000
    Public Const KYUYO_MASTER As Integer = 7000

    ''' <summary>
    ''' BaseHonpou and Kinben are both 2001, so converting 2001 back to a name yields only one of
    ''' them.
    ''' </summary>
    Public Enum enumSyoyoItem
        BaseHonpou = INCOME + 1
        Kinben = INCOME + 1
        BaseMonth = INCOME + 2
        KyuyoKaizen = INCOME + 10

        GetugakuHenkou = GETUGAKU_HENKOU + 1
        SanteiKiso = SANTEI_KISO + 1
    End Enum

    ''' <summary>
    ''' 21 and 22 are one and two past SYOYO_KOJO (20).
    ''' </summary>
    Public Enum enumSyoyoShiharaiItem
        KenkoHoken = 20 + 1
        KoseiNenkin = 20 + 2
    End Enum

    ''' <summary>
    ''' A variable rather than a constant, so other code can change it at run time.
    ''' </summary>
    Public MAX_MEISAI_ITEM As Integer = 48
    ''' <summary>
    ''' SYOYO_KOJO is a compile-time constant, so KOJO is 20 even though the constant is declared on
    ''' a later line.
    ''' </summary>
    Public KOJO As Integer = SYOYO_KOJO
    Public Const SYOYO_KOJO As Integer = 20
    Public KyuyoItemList() As stKyuyoItem = {
        New stKyuyoItem(INCOME + 1, "本俸"),
        New stKyuyoItem(INCOME + 10, "給与改善手当")}
    ''' <summary>
    ''' The first two entries both carry 2001 with different labels; only their index separates
    ''' them.
    ''' </summary>
    Public SyoyoItemList() As stKyuyoItem = {
        New stKyuyoItem(INCOME + 1, "俸給月額"),
        New stKyuyoItem(INCOME + 1, "期末勤勉手当"),
        New stKyuyoItem(INCOME + 10, "給与改善手当")
        }

    ''' <summary>
    ''' Ten identical entries, each 6001 with the same label; only the index differs.
    ''' </summary>
    Public SanteiKisoSanteiGaiList() As stKyuyoItem = {
        New stKyuyoItem(SANTEI_KISO + 1, "算定外"),
        New stKyuyoItem(SANTEI_KISO + 1, "算定外"),
        New stKyuyoItem(SANTEI_KISO + 1, "算定外"),
        New stKyuyoItem(SANTEI_KISO + 1, "算定外"),
        New stKyuyoItem(SANTEI_KISO + 1, "算定外"),
        New stKyuyoItem(SANTEI_KISO + 1, "算定外"),
        New stKyuyoItem(SANTEI_KISO + 1, "算定外"),
        New stKyuyoItem(SANTEI_KISO + 1, "算定外"),
        New stKyuyoItem(SANTEI_KISO + 1, "算定外"),
        New stKyuyoItem(SANTEI_KISO + 1, "算定外")
        }
    ''' <summary>
    ''' Twenty-four identical entries, each 5001 with the same label; only the index differs.
    ''' </summary>
    Public GetugakuHenkouItemList() As stKyuyoItem = {
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金"),
        New stKyuyoItem(GETUGAKU_HENKOU + 1, "固定的賃金")
        }
    ''' <summary>
    ''' Numbers run 7001 to 7010 in the same order as enumSyoguKaizen, so adding or reordering an
    ''' entry means changing both.
    ''' </summary>
    Public SyoguKaizenItemList() As stKyuyoItem = {
        New stKyuyoItem(KYUYO_MASTER + 1, "本給"),
        New stKyuyoItem(KYUYO_MASTER + 2, "資格給"),
        New stKyuyoItem(KYUYO_MASTER + 3, "職務手当"),
        New stKyuyoItem(KYUYO_MASTER + 4, "役職手当"),
        New stKyuyoItem(KYUYO_MASTER + 5, "住居手当"),
        New stKyuyoItem(KYUYO_MASTER + 6, "地域調整手当"),
        New stKyuyoItem(KYUYO_MASTER + 7, "重心経験手当"),
        New stKyuyoItem(KYUYO_MASTER + 8, "給与改善手当"),
        New stKyuyoItem(KYUYO_MASTER + 9, "広域調整手当"),
        New stKyuyoItem(KYUYO_MASTER + 10, "介護報酬改定手当")
        }
    ''' <summary>
    ''' Private, so these names are usable only inside this module.
    ''' </summary>
    Private Enum enumSyoguKaizen
        Honkyu = KYUYO_MASTER + 1   '本給
        Shikakukyu = KYUYO_MASTER + 2 '資格給
        SyokumuTeate = KYUYO_MASTER + 3  '職務手当
        YakusyokuTeate = KYUYO_MASTER + 4    '役職手当
        JuutakuTeate = KYUYO_MASTER + 5  '住居手当
        TiikiChouseiTeate = KYUYO_MASTER + 6 '地域調整手当
        JuushinKeikenTeate = KYUYO_MASTER + 7    '重心経験手当
        KyuyoKaizenTeate = KYUYO_MASTER + 8  '給与改善手当
        KouikiChouseiTeate = KYUYO_MASTER + 9    '広域調整手当
        KaigoHousyuTeate = KYUYO_MASTER + 10 '介護報酬改定手当
    End Enum

    ''' <summary>
    ''' Same numbers as the two entries of KyuyoItemList: 2001 and 2010.
    ''' </summary>
    Public Enum enumKyuyoItem

        Honpou = INCOME + 1            '本給
        KyuyoKaizen = INCOME + 10      '給与改善手当

    End Enum

End Module
