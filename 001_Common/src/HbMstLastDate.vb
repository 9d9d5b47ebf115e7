''' <summary>
''' Records one last-update DateTime per master kind and persists them together as one XML file
''' through SettingsBase. Setting hands out a lazily created cached instance. Load replaces it with
''' the file contents, or with a fresh instance when the file is absent, and Save writes the cached
''' instance back.
''' </summary>
<Serializable()> _
Public Class HbMstLastDate
    Inherits SettingsBase(Of HbMstLastDate)

#Region "****** 最終更新日)********"

    ''' <summary>
    ''' Fields never set stay at DateTime.MinValue, which serializes like any other date, so an
    ''' unset master cannot be told apart from one stamped with that value.
    ''' </summary>
    Public SyoMstLastDate As DateTime '商品マスタ
    Public SyoBun1LastDate As DateTime '商品分類1マスタ
    Public SyoBun2LastDate As DateTime '商品分類2マスタ
    Public SyoBun3LastDate As DateTime '商品分類3マスタ
    Public SyoBun4LastDate As DateTime '商品分類4マスタ
    Public SyoBun5LastDate As DateTime '商品分類5マスタ

    Public ShiMstLastDate As DateTime '仕入先マスタ
    ''' <summary>
    ''' Field names double as XML element names, so pass them to EditToXmlFile exactly as spelled
    ''' here, including the LasDate forms; renaming a field makes older files lose that value on
    ''' load.
    ''' </summary>
    Public ShiBun1MstLasDate As DateTime '仕入先分類1マスタ
    Public ShiBun2MstLasDate As DateTime '仕入先分類2マスタ
    Public ShiBun3MstLasDate As DateTime '仕入先分類3マスタ
    Public ShiBun4MstLasDate As DateTime '仕入先分類4マスタ
    Public ShiBun5MstLasDate As DateTime '仕入先分類5マスタ

    Public TokMstLastDate As DateTime '得意先マスタ
    Public TokBun1MstLastDate As DateTime '得意先分類1マスタ
    Public TokBun2MstLastDate As DateTime '得意先分類2マスタ
    Public TokBun3MstLastDate As DateTime '得意先分類3マスタ
    Public TokBun4MstLastDate As DateTime '得意先分類4マスタ
    Public TokBun5MstLastDate As DateTime '得意先分類5マスタ

    Public TanMstLastDate As DateTime '担当者マスタ
    Public TanBun1LastDate As DateTime '担当者分類1マスタ

    Public Bumon1MstLastDate As DateTime  '部門1マスタ
    Public Bumon2MstLastDate As DateTime  '部門2マスタ
    Public Bumon3MstLastDate As DateTime  '部門3マスタ
    Public Bumon4MstLastDate As DateTime  '部門4マスタ
    Public Bumon5MstLastDate As DateTime  '部門5マスタ

    Public TankRirekiMstLastDate As DateTime '単価履歴マスタ
    Public TankHyoMstLastDate As DateTime '単価表マスタ

    Public NouMstLastDate As DateTime '納入先マスタ
    Public ZaikoMstLastDate As DateTime '在庫マスタ
    Public SoukoMstLastDate As DateTime '倉庫マスタ
    Public TokSyoCalcMstLastDate As DateTime 'メモ１～３追加対応--- ’特価商品マスタ TokSyoCalc
    Public TokSyoYobiMstLastDate As DateTime 'メモ１～３追加対応---'特価商品マスタ TokSyoYobi
    Public UnitMstLastDate As DateTime '単位
#End Region

#Region "****** Instance生成 ********"
    <NonSerialized()> _
    Private Shared instance As HbMstLastDate = Nothing

    Public Shared Function Setting() As HbMstLastDate
        If instance Is Nothing Then
            instance = New HbMstLastDate
        End If
        Return instance
    End Function

    '読込/保存を透過的に行うためのメソッド群
    Public Shared Sub Load()
        instance = LoadSettings()
    End Sub

    Public Shared Sub Save()
        SaveSettings(instance)
    End Sub
#End Region

End Class
