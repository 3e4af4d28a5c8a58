' Keeps the application's settings in the per-user Visual Basic program-settings area of the
' registry under the application name AWS_DSP, and moves them between the registry and the shared
' variables SetData, MakerSetData, OperatorInfo, DataSaveFolder and SystemPassword. Each setting
' group has a Load routine and a Save routine. The Load routine reads keys with GetSetting and a
' hard-coded fallback. The Save routine writes the in-memory values back with SaveSetting. Most
' groups also have an Init routine that runs Load and then Save, so missing keys are created with
' their fallback values and stored ones are rewritten unchanged. Load_Registry is the startup
' entry point: it checks the Version key, runs Init_Registry when needed, and then loads the
' groups into memory.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32

Module modRegistry

	'------------------------------------------------------------------------------------
	'   概要　　：　レジストリの初期設定処理を行います
	'
	'   引数　　：　無し
	'   戻り値　：　無し
	'------------------------------------------------------------------------------------
	Public Sub Load_Registry()
        'レジストリが未生成の場合、初期設定
        Dim strTemp As String
        ' GetSetting returns its last argument when the key is absent, so a registry with no
        ' Version key lands in the empty-text case and is treated as a first run.
        strTemp = GetSetting("AWS_DSP", "SYSTEM", "Version", "")
        ' Only the exact text 0.01 skips initialization; any other stored text is treated as an
        ' older layout that needs updating.
        Select Case strTemp
            ' 0.01 is the value Init_Registry writes, so after one successful initialization,
            ' later starts fall through to the loads below without showing any messages.
            Case "0.01"
                '更新完了
            Case ""
                'レジストリプリロード
                ' 確認メッセージの表示
                Call DispMessage_Registry_NewMake()
                ' Init_Registry runs between the confirmation call and the finish call, so both
                ' messages bracket the registry writes.
                Call Init_Registry()
                ' 終了メッセージの表示
                Call DispMessage_Registry_NewMake_Finish()
            ' Any other version text, for example a stored 0.00, takes the update path. That path
            ' runs the same Init_Registry as a first run, and because every Init step reloads
            ' before saving, values already stored survive and only absent keys get their
            ' fallbacks.
            Case Else
                ' 確認メッセージの表示
                Call DispMessage_Registry_Update()
                ' Same initialization as the first-run path; only the surrounding message calls
                ' differ.
                Call Init_Registry()
                ' 終了メッセージの表示
                Call DispMessage_Registry_Update_Finish()
        End Select

        ' 登録パスワード取得
        Call Reg_Load_SystemPassword()

        ' オペレーター情報の設定をロード
        Call Reg_Load_OperatorInfo()

        ' データ保存フォルダロード
        Call Reg_Load_DataSaveFolder()

        ' 測定設定ロード
        Call Reg_Load_Setup()

        ' 全相対湿度値設定ロード
        Call Reg_Load_StdAw()

        ' 予備運転時間ロード
        Call Reg_Load_SampleTime()

        ' MakerSetup設定を読み込む
        Call Reg_Load_MakerSetup()

        ' 言語設定ロード
        Call Reg_Load_Language()

    End Sub

    ''' <summary>
    ''' Stamps the version and then brings each group's keys into existence through its
    ''' load-then-save routine. The Pwd key and the Aw_LineType and CalMode groups are not touched
    ''' here. SerialNo is initialized here even though Load_Registry has no SerialNo load of its
    ''' own, so SetData.SerialNo is filled on this path.
    ''' </summary>
    Public Sub Init_Registry()
        ' The version is written before any group, so if a later step throws on unconvertible
        ' stored text, the next start already sees 0.01 and does not repeat initialization.
        Call SaveSetting("AWS_DSP", "SYSTEM", "Version", "0.01")

        ' オペレーター情報クリア
        Call Reg_Init_OperatorInfo()

        ' データ保存フォルダ初期化
        Call Reg_Init_SaveFolder()

        ' 測定設定初期化
        Call Reg_Init_Setup()

        ' 全相対湿度値設定初期化
        Call Reg_Init_StdAw()

        ' 予備運転時間初期化
        Call Reg_Init_SampleTime()

        ' -製造番号初期化
        Call Reg_Init_SerialNo()

        ' MakerSetup設定を初期化する
        Call Reg_Init_MakerSetup()

        ' 言語設定初期化
        Call Reg_Init_Language()

    End Sub

    ''' <summary>
    ''' Reads the Pwd key into the shared SystemPassword. No Save or Init routine in this module
    ''' writes Pwd, so its value is whatever was stored there by other means.
    ''' </summary>
    Public Sub Reg_Load_SystemPassword()

        ' Stored as plain registry text; no conversion is applied, so any stored string is
        ' accepted as is.
        SystemPassword = GetSetting("AWS_DSP", "SYSTEM", "Pwd", "")

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　オペレーター情報の設定を初期化
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Init_OperatorInfo()

        ' Loading first means absent keys come back as their fallbacks and are then written out.
        ' Names that were already registered are rewritten in compacted order by
        ' Reg_Save_OperatorInfo.
        Call Reg_Load_OperatorInfo() '設定をロード
        Call Reg_Save_OperatorInfo() '設定を保存

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　オペレーター情報の設定をロード
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_OperatorInfo()

        ' Holds the generated key name Operator1, Operator2 and so on for each pass of the loop.
        Dim strBuff As String
        Dim strTemp As String
        ' Short index used both as the loop counter and as the numeric suffix in each key name.
        Dim i As Short


        ' OperatorInfo is shared state. The count, the name collection and the last operator read
        ' here are what Reg_Save_OperatorInfo later writes back.
        With OperatorInfo
            '前回登録した人数を読み込む
            .OperatorRegCount = GetSetting("AWS_DSP", "SYSTEM", "OperatorRegCount", "0")

            '登録オペレーター情報を読み込む
            .OperatorNames = New Collection
            ' The count is stored as text and converted implicitly under Option Strict Off. With
            ' the fallback 0 the loop body never runs and the collection stays empty.
            For i = 1 To .OperatorRegCount
                ' The suffix is the 1-based position, matching the numbering Reg_Save_OperatorInfo
                ' uses when it writes the names.
                strBuff = "Operator" & i.ToString
                strTemp = GetSetting("AWS_DSP", "SYSTEM", strBuff, "")

                ' An empty entry ends the scan, so names after a gap are never read even if the
                ' count covers them. For example, with a count of 3 and Operator2 empty, only
                ' Operator1 is considered.
                If strTemp = "" Then
                    Exit For
                End If

                ' Entries that IsAscNum rejects are skipped without stopping the loop, so the
                ' collection can end up smaller than OperatorRegCount. For example, with a count
                ' of 3 and Operator2 rejected, the collection holds two names.
                If IsAscNum(strTemp) Then
                    .OperatorNames.Add(strTemp)
                End If
            Next

            '最終登録者 
            .LastOperator = GetSetting("AWS_DSP", "SYSTEM", "LastOperator", "")
            ' A rejected last-operator value is replaced with empty text rather than kept, so only
            ' text that passes IsAscNum reaches OperatorInfo.LastOperator.
            If IsAscNum(.LastOperator) = False Then
                .LastOperator = ""
            End If
        End With
    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　オペレーター情報の設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_OperatorInfo()

        ' Key name for the current position, built the same way as in the loader.
        Dim strBuff As String
        Dim i As Short

        ' Everything written here comes from OperatorInfo, so callers must have filled
        ' OperatorNames, for example through Reg_Load_OperatorInfo, before saving.
        With OperatorInfo

            'オペレーター人数
            .OperatorRegCount = .OperatorNames.Count

            '登録オペレーター情報を保存
            For i = 1 To .OperatorNames.Count
                ' Keys are renumbered from 1 by collection position, which closes up any names
                ' dropped on load. If a load kept 2 of 3 entries, this writes Operator1 and
                ' Operator2 and a count of 2. The earlier Operator3 key stays in the registry, but
                ' the loader's loop stops at the count and never reaches it.
                strBuff = "Operator" & i.ToString
                ' The Collection is 1-based, so Item(i) for i from 1 to Count visits every name
                ' once in insertion order.
                Call SaveSetting("AWS_DSP", "SYSTEM", strBuff, .OperatorNames.Item(i))
            Next i

            ' The saved count is the collection size set above, not the value read at load, so the
            ' loop bound the loader uses next time matches the keys just written.
            Call SaveSetting("AWS_DSP", "SYSTEM", "OperatorRegCount", .OperatorRegCount.ToString)

            'LastOperator
            Call SaveSetting("AWS_DSP", "SYSTEM", "LastOperator", .LastOperator.ToString)

        End With

    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　データ保存フォルダ設定を初期化
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Init_SaveFolder()

        ' On a first run, the fallback folder path is written back, so the key exists afterwards.
        Call Reg_Load_DataSaveFolder() 'データ保存フォルダロード
        Call Reg_Save_DataSaveFolder() 'データ保存フォルダ保存

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　データ保存フォルダをロード
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_DataSaveFolder()

        ' The fallback path is returned only when the key is absent. The folder itself is neither
        ' created nor checked here, so any stored text becomes DataSaveFolder.
        DataSaveFolder = GetSetting("AWS_DSP", "SYSTEM", "DataSaveFolder", "C:\AWS_DSP\Data")

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　データ保存フォルダを保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_DataSaveFolder()

        ' Writes whatever DataSaveFolder currently holds, including text that a caller changed
        ' after loading.
        Call SaveSetting("AWS_DSP", "SYSTEM", "DataSaveFolder", DataSaveFolder)
    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　測定設定を初期化
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Init_Setup()

        ' Load-then-save keeps stored values and creates any of the seven measurement keys that
        ' are missing, using the fallbacks in Reg_Load_Setup.
        Call Reg_Load_Setup() '測定設定をロード
        ' JudgeRange is a Single that is written with ToString and read with CSng.
        ' Both follow the current culture, so the stored text depends on the decimal separator in
        ' use when it was saved.
        Call Reg_Save_Setup() '測定設定を保存

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　測定設定をロード
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_Setup()

        ' 測定モード
        SetData.MeasureMode = CInt(GetSetting("AWS_DSP", "SYSTEM", "MeasureMode", "1"))


        'Aw取得ーー
        ' 判定時間
        SetData.JudgeTime = CInt(GetSetting("AWS_DSP", "SYSTEM", "JudgeTime", "4"))

        ' 判定幅
        SetData.JudgeRange = CSng(GetSetting("AWS_DSP", "SYSTEM", "JudgeRange", "0.001"))


        ' ログ取得間隔
        SetData.LogInterval = CInt(GetSetting("AWS_DSP", "SYSTEM", "LogInterval", "60"))


        ' 応答時間測定
		' 測定時間
		SetData.ResponseTimeCal_MeasureTime = CInt(GetSetting("AWS_DSP", "SYSTEM", "ResponseTimeCal_MeasureTime", "5"))

		' ログ取得間隔
		SetData.ResponseTimeCal_LogInterval = CInt(GetSetting("AWS_DSP", "SYSTEM", "ResponseTimeCal_LogInterval", "0"))

        'Cell型式
		SetData.ResponseTimeCal_CellType = CInt(GetSetting("AWS_DSP", "SYSTEM", "ResponseTimeCal_CellType", "0"))

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　測定設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_Setup()
        ' 測定モード
        SaveSetting("AWS_DSP", "SYSTEM", "MeasureMode", SetData.MeasureMode.ToString)


        'Aw取得
        ' 判定時間
        SaveSetting("AWS_DSP", "SYSTEM", "JudgeTime", SetData.JudgeTime.ToString)

        ' 判定幅
        SaveSetting("AWS_DSP", "SYSTEM", "JudgeRange", SetData.JudgeRange.ToString)


        ' ログ取得間隔
        SaveSetting("AWS_DSP", "SYSTEM", "LogInterval", SetData.LogInterval.ToString)


        ' 応答時間測定
        ' 測定時間
        SaveSetting("AWS_DSP", "SYSTEM", "ResponseTimeCal_MeasureTime", SetData.ResponseTimeCal_MeasureTime.ToString)

        ' ログ取得間隔
        SaveSetting("AWS_DSP", "SYSTEM", "ResponseTimeCal_LogInterval", SetData.ResponseTimeCal_LogInterval.ToString)

        'Cell型式
		SaveSetting("AWS_DSP", "SYSTEM", "ResponseTimeCal_CellType", SetData.ResponseTimeCal_CellType.ToString)

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　Aw LineType設定を初期化
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Init_AwLineType()

        ' Neither Load_Registry nor Init_Registry calls this routine, so the Aw_LineType key is
        ' created with 0 only when a caller runs it directly.
        Call Reg_Load_Aw_LineType()
        Call Reg_Save_Aw_LineType()

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　Aw LineType設定をロード
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_Aw_LineType()
        ' Holds the key name shared by the matching save routine; the two spellings must stay
        ' identical for the round trip to work.
        Dim strKey As String

        strKey = "Aw_LineType"
        ' CInt rounds stored text to the nearest even integer on a tie (CInt of 2.5 is 2). Text
        ' that is not numeric throws InvalidCastException instead of falling back to 0.
        SetData.Aw_LineType = CInt(GetSetting("AWS_DSP", "SYSTEM", strKey, "0"))
    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　Aw LineType設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_Aw_LineType()

        Dim strKey As String

        strKey = "Aw_LineType"
        ' Writes the integer as plain digits, which Reg_Load_Aw_LineType reads back unchanged.
        SaveSetting("AWS_DSP", "SYSTEM", strKey, SetData.Aw_LineType.ToString)

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　全相対湿度値設定を初期化
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Init_StdAw()

        ' Because the loader falls back to the current array values, this writes out whatever
        ' SetData.StdAw held before the call when the keys are absent.
        Call Reg_Load_StdAw()
        Call Reg_Save_StdAw()

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　全相対湿度値設定をロード
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_StdAw()
        ' Built per pass as StdAw1 to StdAw3.
        Dim strKey As String
        ' Short counter doubling as the array index and the key suffix.
        Dim i As Short

        ' Indices 1 to 3 are used, so SetData.StdAw must accept index 3. Element 0, if the array
        ' has one, is never read or saved here.
        For i = 1 To 3
            ' Key suffix equals the array index, so StdAw2 always pairs with SetData.StdAw(2).
            strKey = "StdAw" & i.ToString
            ' The fallback is the element's current value turned into text, so a missing key
            ' leaves the in-memory number as it was instead of resetting it. CSng then parses that
            ' text back in the current culture.
            SetData.StdAw(i) = CSng(GetSetting("AWS_DSP", "SYSTEM", strKey, SetData.StdAw(i).ToString))
        Next i

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　全相対湿度値設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_StdAw()
        ' Same StdAw1 to StdAw3 key names as the loader.
        Dim strKey As String
        ' Same 1-based index range as the loader.
        Dim i As Short

        ' Mirrors the loader's range exactly; saving index 0 or 4 would write keys the loader
        ' never reads.
        For i = 1 To 3
            ' Suffix matches the element index, as in the loader.
            strKey = "StdAw" & i.ToString
            ' Single values are written with ToString in the current culture, matching the CSng
            ' parse in the loader.
            SaveSetting("AWS_DSP", "SYSTEM", strKey, SetData.StdAw(i).ToString)
        Next i

    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　キャリブレーション時（機種：Aw、機種：Aw&TS　のみ）のCalモード設定を初期化
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Init_CalMode()

        ' Like the Aw_LineType group, this is not part of Init_Registry, so the CalMode keys
        ' appear only after a caller runs it.
        Call Reg_Load_CalMode()
        Call Reg_Save_CalMode()

    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　キャリブレーション時（機種：Aw、機種：Aw&TS　のみ）のCalモード設定をロード
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_CalMode()
        ' Reused for both keys of this group in turn.
        Dim strKey As String

        ' CalMode falls back to 1 when absent.
        strKey = "CalMode"
        ' Non-numeric text throws InvalidCastException from CInt instead of falling back to 1.
        SetData.CalMode = CInt(GetSetting("AWS_DSP", "SYSTEM", strKey, "1"))
        ' StabilityModeCondition is stored alongside CalMode and falls back to 0.
        strKey = "StabilityModeCondition"
        ' Both values are read together, so callers of Reg_Load_CalMode always get the pair
        ' refreshed at once.
        SetData.StabilityModeCondition = CInt(GetSetting("AWS_DSP", "SYSTEM", strKey, "0"))
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　キャリブレーション時のCalモード設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_CalMode()

        ' Key names must match Reg_Load_CalMode exactly.
        Dim strKey As String

        ' Saved in the same order as the loader reads them.
        strKey = "CalMode"
        ' Integer text round-trips through CInt without change.
        SaveSetting("AWS_DSP", "SYSTEM", strKey, SetData.CalMode.ToString)
        ' Second key of the pair.
        strKey = "StabilityModeCondition"
        ' Written even if unchanged, which is what lets Reg_Init_CalMode create a missing key.
        SaveSetting("AWS_DSP", "SYSTEM", strKey, SetData.StabilityModeCondition.ToString)

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　サンプル時間
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Init_SampleTime()

        ' On a first run this writes the fallback 30 for SampleTime.
        Call Reg_Load_SampleTime()
        Call Reg_Save_SampleTime()

    End Sub


    '-----------------------------------------------------------------------------------
    '   概要　　：　サンプル時間
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_SampleTime()

        ' Single key name shared with Reg_Save_SampleTime.
        Dim strKey As String

        ' The key is SampleTime even though Load_Registry's comment describes the step
        ' differently; the loader and saver must both use this exact text.
        strKey = "SampleTime"
        ' The fallback 30 applies only when the key is absent; stored text that is not numeric
        ' throws from CInt.
        SetData.SampleTime = CInt(GetSetting("AWS_DSP", "SYSTEM", strKey, "30"))

    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　サンプル時間
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_SampleTime()

        ' Same key as the loader.
        Dim strKey As String

        ' Key text identical to the loader's.
        strKey = "SampleTime"
        ' Plain integer digits, read back unchanged by CInt.
        SaveSetting("AWS_DSP", "SYSTEM", strKey, SetData.SampleTime.ToString)
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　製造番号設定
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Init_SerialNo()

        ' A first run writes the fallback 0 back as 000000 because of the save format.
        Call Reg_Load_SerialNo()
        Call Reg_Save_SerialNo()

    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　製造番号設定をロード
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_SerialNo()
        ' Key name shared with Reg_Save_SerialNo.
        Dim strKey As String

        ' Key text identical to the saver's.
        strKey = "SerialNo"
        ' CLng reads the zero-padded text back as a number, so 000042 becomes 42 and the padding
        ' is not kept in memory.
        SetData.SerialNo = CLng(GetSetting("AWS_DSP", "SYSTEM", strKey, "0"))
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　製造番号設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_SerialNo()

        ' Same key as the loader.
        Dim strKey As String

        ' Key text identical to the loader's.
        strKey = "SerialNo"
        ' The 000000 format pads to at least six digits but never truncates: 42 is saved as 000042
        ' and 1234567 as 1234567.
        SaveSetting("AWS_DSP", "SYSTEM", strKey, SetData.SerialNo.ToString("000000"))

    End Sub
    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定を全て初期化する
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Init_MakerSetup()
        ' Load first so absent maker keys take their fallbacks before the save writes them all.
        Call Reg_Load_MakerSetup()
        ' Writes every group that Reg_Load_MakerSetup just read, including the SYSTEM-section
        ' ones.
        Call Reg_Save_MakerSetup()
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定を全て読み込む
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_MakerSetup()
        ' The eleven loads here match the eleven saves in Reg_Save_MakerSetup one for one.
        ' Reg_Init_MakerSetup depends on that match to write back every key it reads, so a new
        ' maker setting needs an entry in both lists.
        Call Reg_Load_MakerSetup_CalCoefsAlarm()
        Call Reg_Load_MakerSetup_CellTempMonitor()
        Call Reg_Load_MakerSetup_AwDispDigit()
        Call Reg_Load_MakerSetup_AwAdjust_QuickMode()
        Call Reg_Load_MakerSetup_AwAdjust_StabilityMode()
        Call Reg_Load_MakerSetup_StdTemp()
        Call Reg_Load_MakerSetup_TempLineType()
        Call Reg_Load_MakerSetup_TempSampleTime()
        Call Reg_Load_MakerSetup_StdHumi()
        Call Reg_Load_MakerSetup_HumiLineType()
        Call Reg_Load_MakerSetup_HumiSampleTime()
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のCalCoefsAlarm設定を読み込む
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_MakerSetup_CalCoefsAlarm()
        ' Reused for both alarm keys.
        Dim strSection As String

        ' Unlike the standard-value and line-type groups further down, these keys sit in a
        ' separate MakerSetup section.
        strSection = "MakerSetup"
        ' The fallback is given as text and parsed like stored text. After one load-then-save,
        ' 0.500 is stored as 0.5 because Single.ToString drops trailing zeros.
        MakerSetData.CalCoefsAlarm_Min = CSng(GetSetting("AWS_DSP", strSection, "CalCoefsAlarm_Min", "0.500"))
        ' Likewise, the fallback 2.000 is written back as 2 after initialization.
        MakerSetData.CalCoefsAlarm_Max = CSng(GetSetting("AWS_DSP", strSection, "CalCoefsAlarm_Max", "2.000"))
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のCellTempMonitor設定を読み込む
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_MakerSetup_CellTempMonitor()
        ' Section name shared with the save routine.
        Dim strSection As String

        ' Same MakerSetup section as the alarm keys.
        strSection = "MakerSetup"
        ' The fallback 1.0 is stored as 1 after a load-then-save round trip.
        MakerSetData.CellTempMonitorRange = CSng(GetSetting("AWS_DSP", strSection, "CellTempMonitorRange", "1.0"))
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のAwDispDigit設定を読み込む
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_MakerSetup_AwDispDigit()
        ' Section name shared with the save routine.
        Dim strSection As String

        ' Same MakerSetup section as the other maker keys above.
        strSection = "MakerSetup"
        ' Integer fallback 1 when absent; non-numeric text throws from CInt.
        MakerSetData.AwDispDigit = CInt(GetSetting("AWS_DSP", strSection, "AwDispDigit", "1"))
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のAwAdjust_QuickModeの設定を読み込む
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_MakerSetup_AwAdjust_QuickMode()
        ' Section name shared with the save routine.
        Dim strSection As String

        ' All thirteen quick-mode keys below live in the MakerSetup section.
        strSection = "MakerSetup"
        ' The line type sits beside the Aw and Adjust tables but is stored under its own key.
        MakerSetData.AwAdjust_QuickMode_LineType = CInt(GetSetting("AWS_DSP", strSection, "QuickMode_LineType", "0"))

        ' Aw(i) and Adjust(i) at the same index 0 to 5 are stored under matching suffixes, so each
        ' pair round-trips together. The array must accept index 5.
        MakerSetData.AwAdjust_QuickMode_Aw(0) = CSng(GetSetting("AWS_DSP", strSection, "QuickMode_Aw_0", "0.0"))
        ' Only Aw(1) falls back to 1.0; every other Aw and Adjust fallback in this table is 0.0.
        MakerSetData.AwAdjust_QuickMode_Aw(1) = CSng(GetSetting("AWS_DSP", strSection, "QuickMode_Aw_1", "1.0"))
        MakerSetData.AwAdjust_QuickMode_Aw(2) = CSng(GetSetting("AWS_DSP", strSection, "QuickMode_Aw_2", "0.0"))
        MakerSetData.AwAdjust_QuickMode_Aw(3) = CSng(GetSetting("AWS_DSP", strSection, "QuickMode_Aw_3", "0.0"))
        MakerSetData.AwAdjust_QuickMode_Aw(4) = CSng(GetSetting("AWS_DSP", strSection, "QuickMode_Aw_4", "0.0"))
        MakerSetData.AwAdjust_QuickMode_Aw(5) = CSng(GetSetting("AWS_DSP", strSection, "QuickMode_Aw_5", "0.0"))

        ' The adjust table uses the same indices 0 to 5, each with its own key.
        MakerSetData.AwAdjust_QuickMode_Adjust(0) = CSng(GetSetting("AWS_DSP", strSection, "QuickMode_Adjust_0", "0.0"))
        MakerSetData.AwAdjust_QuickMode_Adjust(1) = CSng(GetSetting("AWS_DSP", strSection, "QuickMode_Adjust_1", "0.0"))
        MakerSetData.AwAdjust_QuickMode_Adjust(2) = CSng(GetSetting("AWS_DSP", strSection, "QuickMode_Adjust_2", "0.0"))
        MakerSetData.AwAdjust_QuickMode_Adjust(3) = CSng(GetSetting("AWS_DSP", strSection, "QuickMode_Adjust_3", "0.0"))
        MakerSetData.AwAdjust_QuickMode_Adjust(4) = CSng(GetSetting("AWS_DSP", strSection, "QuickMode_Adjust_4", "0.0"))
        MakerSetData.AwAdjust_QuickMode_Adjust(5) = CSng(GetSetting("AWS_DSP", strSection, "QuickMode_Adjust_5", "0.0"))
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のAwAdjust_StabilityModeの設定を読み込む
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_MakerSetup_AwAdjust_StabilityMode()
        ' Section name shared with the save routine.
        Dim strSection As String

        ' Same MakerSetup section as the quick-mode table.
        strSection = "MakerSetup"
        ' Same layout as the quick-mode table, with StabilityMode_ key prefixes, so the two tables
        ' are stored independently.
        MakerSetData.AwAdjust_StabilityMode_LineType = CInt(GetSetting("AWS_DSP", strSection, "StabilityMode_LineType", "0"))

        ' Indices 0 to 5 again, so this array must also accept index 5.
        MakerSetData.AwAdjust_StabilityMode_Aw(0) = CSng(GetSetting("AWS_DSP", strSection, "StabilityMode_Aw_0", "0.0"))
        ' As in the quick-mode table, only Aw(1) falls back to 1.0.
        MakerSetData.AwAdjust_StabilityMode_Aw(1) = CSng(GetSetting("AWS_DSP", strSection, "StabilityMode_Aw_1", "1.0"))
        MakerSetData.AwAdjust_StabilityMode_Aw(2) = CSng(GetSetting("AWS_DSP", strSection, "StabilityMode_Aw_2", "0.0"))
        MakerSetData.AwAdjust_StabilityMode_Aw(3) = CSng(GetSetting("AWS_DSP", strSection, "StabilityMode_Aw_3", "0.0"))
        MakerSetData.AwAdjust_StabilityMode_Aw(4) = CSng(GetSetting("AWS_DSP", strSection, "StabilityMode_Aw_4", "0.0"))
        MakerSetData.AwAdjust_StabilityMode_Aw(5) = CSng(GetSetting("AWS_DSP", strSection, "StabilityMode_Aw_5", "0.0"))

        ' Adjust values pair with the Aw values at the same index and all fall back to 0.0.
        MakerSetData.AwAdjust_StabilityMode_Adjust(0) = CSng(GetSetting("AWS_DSP", strSection, "StabilityMode_Adjust_0", "0.0"))
        MakerSetData.AwAdjust_StabilityMode_Adjust(1) = CSng(GetSetting("AWS_DSP", strSection, "StabilityMode_Adjust_1", "0.0"))
        MakerSetData.AwAdjust_StabilityMode_Adjust(2) = CSng(GetSetting("AWS_DSP", strSection, "StabilityMode_Adjust_2", "0.0"))
        MakerSetData.AwAdjust_StabilityMode_Adjust(3) = CSng(GetSetting("AWS_DSP", strSection, "StabilityMode_Adjust_3", "0.0"))
        MakerSetData.AwAdjust_StabilityMode_Adjust(4) = CSng(GetSetting("AWS_DSP", strSection, "StabilityMode_Adjust_4", "0.0"))
        MakerSetData.AwAdjust_StabilityMode_Adjust(5) = CSng(GetSetting("AWS_DSP", strSection, "StabilityMode_Adjust_5", "0.0"))
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のstdTemp設定を読み込む
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_MakerSetup_StdTemp()
        ' Built per pass as StdTemp1 to StdTemp6.
        Dim strKey As String
        ' Short counter doubling as the array index and the key suffix.
        Dim i As Short

        ' Indices 1 to 6 are used, so stdTemp must accept index 6. These keys are stored in the
        ' SYSTEM section, not MakerSetup, even though they are loaded as part of the maker
        ' settings.
        For i = 1 To 6
            ' Suffix equals the array index.
            strKey = "StdTemp" & i.ToString
            ' As with StdAw, the fallback is the element's current value, so an absent key leaves
            ' the in-memory number untouched.
            MakerSetData.stdTemp(i) = CSng(GetSetting("AWS_DSP", "SYSTEM", strKey, MakerSetData.stdTemp(i).ToString))
        Next i
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のTempLineType設定を読み込む
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_MakerSetup_TempLineType()
        ' Key name shared with the save routine.
        Dim strKey As String

        ' Key text identical to the saver's.
        strKey = "Temp_LineType"
        ' Stored in SYSTEM with a fallback of 0.
        MakerSetData.Temp_LineType = CInt(GetSetting("AWS_DSP", "SYSTEM", strKey, "0"))
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のTempSampleTime設定を読み込む
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_MakerSetup_TempSampleTime()
        ' Key name shared with the save routine.
        Dim strKey As String

        ' Key text identical to the saver's.
        strKey = "Temp_SampleTime"
        ' Stored in SYSTEM with a fallback of 10.
        MakerSetData.Temp_SampleTime = CInt(GetSetting("AWS_DSP", "SYSTEM", strKey, "10"))
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のstdHumi設定を読み込む
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_MakerSetup_StdHumi()
        ' Built per pass as StdHumi1 to StdHumi6.
        Dim strKey As String
        ' Short counter doubling as the array index and the key suffix.
        Dim i As Short

        ' Same 1 to 6 range and SYSTEM section as StdTemp, so stdHumi must accept index 6.
        For i = 1 To 6
            ' Suffix equals the array index.
            strKey = "StdHumi" & i.ToString
            ' A missing key keeps the current element value, because that value is passed as the
            ' fallback.
            MakerSetData.stdHumi(i) = CSng(GetSetting("AWS_DSP", "SYSTEM", strKey, MakerSetData.stdHumi(i).ToString))
        Next i
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のHumiLineType設定を読み込む
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '-----------------------------------------------------------------------------------
    Public Sub Reg_Load_MakerSetup_HumiLineType()
        ' Key name shared with the save routine.
        Dim strKey As String

        ' Key text identical to the saver's.
        strKey = "Humi_LineType"
        ' Stored in SYSTEM with a fallback of 0.
        MakerSetData.Humi_LineType = CInt(GetSetting("AWS_DSP", "SYSTEM", strKey, "0"))
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のHumiSampleTime設定を読み込む
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '-----------------------------------------------------------------------------------
    Public Sub Reg_Load_MakerSetup_HumiSampleTime()
        ' Key name shared with the save routine.
        Dim strKey As String

        ' Key text identical to the saver's.
        strKey = "Humi_SampleTime"
        ' Stored in SYSTEM with a fallback of 10.
        MakerSetData.Humi_SampleTime = CInt(GetSetting("AWS_DSP", "SYSTEM", strKey, "10"))
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定を全て保存する
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_MakerSetup()
        ' Saves run in the same order as the loads in Reg_Load_MakerSetup. The first five write to
        ' MakerSetup and the last six write to SYSTEM.
        Call Reg_Save_MakerSetup_CalCoefsAlarm()
        Call Reg_Save_MakerSetup_CellTempMonitor()
        Call Reg_Save_MakerSetup_AwDispDigit()
        Call Reg_Save_MakerSetup_AwAdjust_QuickMode()
        Call Reg_Save_MakerSetup_AwAdjust_StabilityMode()
        Call Reg_Save_MakerSetup_StdTemp()
        Call Reg_Save_MakerSetup_TempLineType()
        Call Reg_Save_MakerSetup_TempSampleTime()
        Call Reg_Save_MakerSetup_StdHumi()
        Call Reg_Save_MakerSetup_HumiLineType()
        Call Reg_Save_MakerSetup_HumiSampleTime()
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のCalCoefsAlarm設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_MakerSetup_CalCoefsAlarm()
        ' Reused for both alarm keys.
        Dim strSection As String

        ' Section must match the loader's, or the saved values would never be read back.
        strSection = "MakerSetup"
        ' Single values are written with ToString in the current culture, which is also the
        ' culture CSng uses when the loader parses them.
        SaveSetting("AWS_DSP", strSection, "CalCoefsAlarm_Min", MakerSetData.CalCoefsAlarm_Min.ToString)
        ' Second bound of the pair, saved under its own key.
        SaveSetting("AWS_DSP", strSection, "CalCoefsAlarm_Max", MakerSetData.CalCoefsAlarm_Max.ToString)
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のCellTempMonitor設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_MakerSetup_CellTempMonitor()
        ' Section name shared with the loader.
        Dim strSection As String

        ' Same MakerSetup section as the loader uses.
        strSection = "MakerSetup"
        ' Written as shortest Single text, so 1.0 becomes 1.
        SaveSetting("AWS_DSP", strSection, "CellTempMonitorRange", MakerSetData.CellTempMonitorRange.ToString)
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のAwDispDigit設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_MakerSetup_AwDispDigit()
        ' Section name shared with the loader.
        Dim strSection As String

        ' Same MakerSetup section as the loader uses.
        strSection = "MakerSetup"
        ' Plain integer digits, read back unchanged by CInt.
        SaveSetting("AWS_DSP", strSection, "AwDispDigit", MakerSetData.AwDispDigit.ToString)
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のAwAdjust_QuickModeの設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_MakerSetup_AwAdjust_QuickMode()
        ' Section name shared with the loader.
        Dim strSection As String

        ' Same MakerSetup section as the loader uses.
        strSection = "MakerSetup"
        ' Each key name here must match its counterpart in Reg_Load_MakerSetup_AwAdjust_QuickMode
        ' exactly; a mismatch would make the loader fall back to its default on the next start.
        SaveSetting("AWS_DSP", strSection, "QuickMode_LineType", MakerSetData.AwAdjust_QuickMode_LineType.ToString)

        ' Aw values are written for indices 0 to 5, covering the same elements the loader reads.
        SaveSetting("AWS_DSP", strSection, "QuickMode_Aw_0", MakerSetData.AwAdjust_QuickMode_Aw(0).ToString)
        SaveSetting("AWS_DSP", strSection, "QuickMode_Aw_1", MakerSetData.AwAdjust_QuickMode_Aw(1).ToString)
        SaveSetting("AWS_DSP", strSection, "QuickMode_Aw_2", MakerSetData.AwAdjust_QuickMode_Aw(2).ToString)
        SaveSetting("AWS_DSP", strSection, "QuickMode_Aw_3", MakerSetData.AwAdjust_QuickMode_Aw(3).ToString)
        SaveSetting("AWS_DSP", strSection, "QuickMode_Aw_4", MakerSetData.AwAdjust_QuickMode_Aw(4).ToString)
        SaveSetting("AWS_DSP", strSection, "QuickMode_Aw_5", MakerSetData.AwAdjust_QuickMode_Aw(5).ToString)

        ' Adjust values use the same six indices as the Aw values.
        SaveSetting("AWS_DSP", strSection, "QuickMode_Adjust_0", MakerSetData.AwAdjust_QuickMode_Adjust(0).ToString)
        SaveSetting("AWS_DSP", strSection, "QuickMode_Adjust_1", MakerSetData.AwAdjust_QuickMode_Adjust(1).ToString)
        SaveSetting("AWS_DSP", strSection, "QuickMode_Adjust_2", MakerSetData.AwAdjust_QuickMode_Adjust(2).ToString)
        SaveSetting("AWS_DSP", strSection, "QuickMode_Adjust_3", MakerSetData.AwAdjust_QuickMode_Adjust(3).ToString)
        SaveSetting("AWS_DSP", strSection, "QuickMode_Adjust_4", MakerSetData.AwAdjust_QuickMode_Adjust(4).ToString)
        SaveSetting("AWS_DSP", strSection, "QuickMode_Adjust_5", MakerSetData.AwAdjust_QuickMode_Adjust(5).ToString)
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のAwAdjust_StabilityModeの設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_MakerSetup_AwAdjust_StabilityMode()
        ' Section name shared with the loader.
        Dim strSection As String

        ' Same MakerSetup section as the loader uses.
        strSection = "MakerSetup"
        ' Key names mirror the stability-mode loader one for one.
        SaveSetting("AWS_DSP", strSection, "StabilityMode_LineType", MakerSetData.AwAdjust_StabilityMode_LineType.ToString)

        ' Aw values for indices 0 to 5, as in the loader.
        SaveSetting("AWS_DSP", strSection, "StabilityMode_Aw_0", MakerSetData.AwAdjust_StabilityMode_Aw(0).ToString)
        SaveSetting("AWS_DSP", strSection, "StabilityMode_Aw_1", MakerSetData.AwAdjust_StabilityMode_Aw(1).ToString)
        SaveSetting("AWS_DSP", strSection, "StabilityMode_Aw_2", MakerSetData.AwAdjust_StabilityMode_Aw(2).ToString)
        SaveSetting("AWS_DSP", strSection, "StabilityMode_Aw_3", MakerSetData.AwAdjust_StabilityMode_Aw(3).ToString)
        SaveSetting("AWS_DSP", strSection, "StabilityMode_Aw_4", MakerSetData.AwAdjust_StabilityMode_Aw(4).ToString)
        SaveSetting("AWS_DSP", strSection, "StabilityMode_Aw_5", MakerSetData.AwAdjust_StabilityMode_Aw(5).ToString)

        ' Adjust values for the same six indices.
        SaveSetting("AWS_DSP", strSection, "StabilityMode_Adjust_0", MakerSetData.AwAdjust_StabilityMode_Adjust(0).ToString)
        SaveSetting("AWS_DSP", strSection, "StabilityMode_Adjust_1", MakerSetData.AwAdjust_StabilityMode_Adjust(1).ToString)
        SaveSetting("AWS_DSP", strSection, "StabilityMode_Adjust_2", MakerSetData.AwAdjust_StabilityMode_Adjust(2).ToString)
        SaveSetting("AWS_DSP", strSection, "StabilityMode_Adjust_3", MakerSetData.AwAdjust_StabilityMode_Adjust(3).ToString)
        SaveSetting("AWS_DSP", strSection, "StabilityMode_Adjust_4", MakerSetData.AwAdjust_StabilityMode_Adjust(4).ToString)
        SaveSetting("AWS_DSP", strSection, "StabilityMode_Adjust_5", MakerSetData.AwAdjust_StabilityMode_Adjust(5).ToString)
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のstdTemp設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_MakerSetup_StdTemp()
        ' Built per pass as StdTemp1 to StdTemp6.
        Dim strKey As String
        ' Short counter doubling as the array index and the key suffix.
        Dim i As Short

        ' Written to SYSTEM, matching the section the loader reads, for indices 1 to 6.
        For i = 1 To 6
            ' Suffix equals the array index, as in the loader.
            strKey = "StdTemp" & i.ToString
            ' Current-culture Single text, parsed back by CSng in the loader.
            SaveSetting("AWS_DSP", "SYSTEM", strKey, MakerSetData.stdTemp(i).ToString)
        Next i
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のTempLineType設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_MakerSetup_TempLineType()
        ' Key name shared with the loader.
        Dim strKey As String

        ' Key text identical to the loader's.
        strKey = "Temp_LineType"
        ' Written to SYSTEM, where the loader reads it.
        SaveSetting("AWS_DSP", "SYSTEM", strKey, MakerSetData.Temp_LineType.ToString)
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のTempSampleTime設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_MakerSetup_TempSampleTime()
        ' Key name shared with the loader.
        Dim strKey As String

        ' Key text identical to the loader's.
        strKey = "Temp_SampleTime"
        ' Written to SYSTEM, where the loader reads it.
        SaveSetting("AWS_DSP", "SYSTEM", strKey, MakerSetData.Temp_SampleTime.ToString)
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のstdHumi設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_MakerSetup_StdHumi()
        ' Built per pass as StdHumi1 to StdHumi6.
        Dim strKey As String
        ' Short counter doubling as the array index and the key suffix.
        Dim i As Short

        ' Same SYSTEM section and 1 to 6 range as the loader.
        For i = 1 To 6
            ' Suffix equals the array index.
            strKey = "StdHumi" & i.ToString
            ' Current-culture Single text, parsed back by CSng in the loader.
            SaveSetting("AWS_DSP", "SYSTEM", strKey, MakerSetData.stdHumi(i).ToString)
        Next i
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のHumiLineType設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '-----------------------------------------------------------------------------------
    Public Sub Reg_Save_MakerSetup_HumiLineType()
        ' Key name shared with the loader.
        Dim strKey As String

        ' Key text identical to the loader's.
        strKey = "Humi_LineType"
        ' Written to SYSTEM, where the loader reads it.
        SaveSetting("AWS_DSP", "SYSTEM", strKey, MakerSetData.Humi_LineType.ToString)
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　MakerSetup設定の中のHumiSampleTime設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '-----------------------------------------------------------------------------------
    Public Sub Reg_Save_MakerSetup_HumiSampleTime()
        ' Key name shared with the loader.
        Dim strKey As String

        ' Key text identical to the loader's.
        strKey = "Humi_SampleTime"
        ' Written to SYSTEM, where the loader reads it.
        SaveSetting("AWS_DSP", "SYSTEM", strKey, MakerSetData.Humi_SampleTime.ToString)
    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　言語設定を初期化
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Init_Language()

        ' On a first run this stores the fallback culture name ja-JP.
        Call Reg_Load_Language()
        Call Reg_Save_Language()

    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　言語設定をロード
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Load_Language()
        ' Key name shared with the save routine.
        Dim strKey As String

        ' Key text identical to the saver's.
        strKey = "Language"
        ' The value is kept as text in a culture-name form such as ja-JP. Nothing here checks that
        ' the stored text is a valid culture name.
        SetData.Language = GetSetting("AWS_DSP", "SYSTEM", strKey, "ja-JP")

    End Sub

    '-----------------------------------------------------------------------------------
    '   概要　　：　言語設定を保存
    '
    '   引数　　：　無し
    '   戻り値　：　無し
    '------------------------------------------------------------------------------------
    Public Sub Reg_Save_Language()
        ' Same key as the loader.
        Dim strKey As String

        ' Key text identical to the loader's.
        strKey = "Language"
        ' Stored unchanged as text, so the loader returns exactly what was saved.
        SaveSetting("AWS_DSP", "SYSTEM", strKey, SetData.Language)

    End Sub

End Module
