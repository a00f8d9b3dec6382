' Holds every user-visible text of the application as public string fields with Japanese defaults,
' and saves or loads the whole set as XML through XmlSerializer. SettingWrite serializes the
' current instance to a file. SettingRead builds a separate instance from a file and falls back to
' the defaults when reading fails. XmlSerializer maps public fields to elements, so renaming,
' adding or removing a field changes the file format, and a file without an element leaves that
' field at its default.
Imports System.Xml.Serialization

Public Class Language

    '言語ファイル名
    Public LangName As String = "Def"

    'Menu
    Public SizeChange As String = "大きさ変更"
    Public SkinChange As String = "スキン変更"
    Public DisplayDate As String = "日付表示"
    Public DisplayTime As String = "時刻表示"
    Public DisplayWeek As String = "曜日表示"
    Public OverTop As String = "常に手前"
    Public Hidden As String = "非表示"
    Public SaveSetting As String = "今すぐ設定を保存"
    Public AppEnd As String = "終了"
    Public TransparencyLevel As String = "透明度"
    Public Langchange As String = "メニューの言語"
    Public menuDisp As String = "表示"
    Public DispOutGuard As String = "見切れチェック"
    Public fixedPosition As String = "位置固定"
    Public Helpshow As String = "HELP表示"
    Public FindSkin As String = "新しいスキンをさがす"
    Public Plugin As String = "プラグイン"
    Public ClickThrough As String = "透過クリック"
    Public MouseHide As String = "一時的に非表示にする"

    'ToolTips
    Public LangNameToolTip As String = ""
    Public SizeChangeToolTip As String = ""
    Public SkinChangeToolTip As String = ""
    Public DisplayDateToolTip As String = ""
    Public DisplayTimeToolTip As String = ""
    ''' <summary>
    ''' Has no initializer, unlike its neighbours, so it stays Nothing unless a loaded file supplies
    ''' it; SecondHandSmoothlyToolTip and PlaySoundTooltip behave the same way.
    ''' </summary>
    Public DisplayWeekToolTip As String
    Public OverTopToolTip As String = ""
    Public HiddenToolTip As String = ""
    Public SaveSettingToolTip As String = ""
    Public AppEndToolTip As String = ""
    Public LangchangeToolTip As String = ""
    Public menuDispToolTip As String = ""
    Public DispOutGuardToolTip As String = ""
    Public fixedPositionToolTip As String = ""
    Public HelpshowToolTip As String = ""
    Public PluginToolTip As String = ""
    Public ClickThroughToolTip As String = ""
    Public MouseHideToolTip As String = ""
    Public TransparencyWindowTrackBarTooltip As String = ""
    ''' <summary>
    ''' The shortcut hint is part of the label text, so a translated file has to repeat it.
    ''' </summary>
    Public SmoothCheck As String = "秒針をスムーズにさせる (Ctrl+A)"
    Public SecondHandSmoothlyToolTip As String

    'all
    Public SmoothWindowText As String = "秒針をスムーズにさせると、一部環境では" + vbCrLf _
                                      + "パフォーマンスの低下に繋がることがあります。" + vbCrLf + vbCrLf _
                                      + "パフォーマンスの低下が感じられた時、" + vbCrLf _
                                      + "また任意の滑らかさで秒針を描画したい時は、" + vbCrLf _
                                      + "スライドバーで速度を調整してください。"
    Public SmoothWindowBarTT As String = ""
    Public AboutCloseButton As String = "閉じる"
    Public Tasktrayicon As String = "すっきんやねん！"
    Public TooltipOff As String = "ツールチップ非表示"
    Public TooltipOffTooltip As String = ""
    Public SplashScreenOff As String = "スプラッシュスクリーンを消す"
    Public SplashScreenOffTooltip As String = ""
    Public SmoothWindowCheckToolTip As String = ""

    Public SkinListTitle As String = "有効なスキン一覧"
    Public SplashImageTitle As String = "有効なスプラッシュ画像"

    'Option form
    Public TabSkin As String = "スキン"
    Public TabSmooth As String = "スムーズ秒針"
    Public TabDisplay As String = "時計の表示"
    Public TabOther As String = "その他"
    Public TabSplash As String = "スプラッシュ"

    Public BtnOptionOk As String = "OK"
    Public BtnOptionCancel As String = "キャンセル"
    Public BtnOptionApply As String = "適用"
    Public OptionTitle As String = "すっきんやねん！表示オプション"

    Public NoAnimation As String = "アニメーションしない"
    Public NoAnimationTooltip As String = ""
    Public NoAntialiasing As String = "アンチエイリアスしない"
    Public NoAntialiasingTooltip As String = ""
    Public NoStartUpGimmick As String = "起動ギミックしない"
    Public NoStartUpGimmickTooltip As String = ""
    Public SplashPosition As String = "スプラッシュの表示位置"
    Public SplashRandom As String = "ランダムに選択"
    Public SplashRandomTooltip As String = "ランダムに選択"
    Public SplashPositionCenterMiddle As String = "真ん中"
    Public SplashPositionLeftTop As String = "左上"
    Public SplashPositionRightTop As String = "右上"
    Public SplashPositionLeftBottom As String = "左下"
    Public SplashPositionRightBottom As String = "右下"
    Public StartUpInstall As String = "スタートアップに登録"
    Public StartUpUninstall As String = "スタートアップから削除"
    Public StartUpInstallTooltip As String = ""
    Public StartUpUninstallTooltip As String = ""
    Public ShortcutDescription As String = "すっきんやねんへのショートカットです"
    Public ShortcutInstallMessage As String = "スタートアップにショートカットを作成しました"
    Public ShortcutUninstallMessage As String = "スタートアップのショートカットを削除しました"

    Public StopSecondHand As String = "秒針を動かさない"
    Public DisableSecondHand As String = "秒針を消す"

    Public StopSecondHandToolTip As String = ""
    Public DisableSecondHandToolTip As String = ""

    Public Restart As String = "再起動"
    Public RestartToolTip As String = ""

    Public PlaySound As String = "音声を再生する"
    Public PlaySoundTooltip As String

    ''' <summary>
    ''' The four texts below name the choices for automatic skin switching: off, once at startup,
    ''' every 30 minutes and every hour.
    ''' </summary>
    Public RandomSkinListOff As String = "スキンを自動的に切り替えない"
    Public RandomSkinListStartUp As String = "起動時にスキンをランダムで切り替える"
    Public RandomSkinList30Minutes As String = "30分ごとにスキンをランダムで切り替える"
    Public RandomSkinList1Hour As String = "1時間ごとにスキンをランダムで切り替える"

    ''' <summary>
    ''' FileMode.Create makes a new file or truncates an existing one, and Using closes the stream
    ''' even when Serialize throws; unlike SettingRead, errors here reach the caller.
    ''' </summary>
    Public Sub SettingWrite(ByVal strFileName As String)
        Dim SettingSerializer As New XmlSerializer(GetType(Language))
        Using fs As New System.IO.FileStream(strFileName, System.IO.FileMode.Create)
            SettingSerializer.Serialize(fs, Me)
        End Using
    End Sub

    Public Function SettingRead(ByVal strFileName As String) As Language
        Dim SettingSerializer As New XmlSerializer(GetType(Language))
        ' The result starts as a default instance and is replaced only if deserialization below
        ' completes, so the caller never gets Nothing, and the fields of Me play no part.
        SettingRead = New Language()

        Try

            Using fs As New System.IO.FileStream(strFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                ' Deserialize returns Object, hence the DirectCast; the serializer creates its
                ' object through the parameterless constructor, so initializer values remain for
                ' elements the file lacks.
                SettingRead = DirectCast(SettingSerializer.Deserialize(fs), Language)
            End Using


        Catch

        End Try

    End Function
End Class
