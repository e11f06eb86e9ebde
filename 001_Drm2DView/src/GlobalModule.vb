' Holds the program's shared state in module-level globals and sets it up at startup. DllLoad must
' run first: it reads the extension XML and creates the input and 2D drawing plug-ins by
' reflection, then the optional 3D drawing and file converter plug-ins. Initialize then loads the
' settings files, falling back to defaults, and builds fresh input data through the input plug-in.
' Helpers save and load the base-settings XML, read a path from an INI file and resolve file names
' against the program folder.
Imports DrmInterface
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.Text
Imports System.IO
Imports System.Xml.Serialization

Module GlobalModule

    '!　入力処理用Dll
    Public g_nInputDll As DrmInterface.IInput
    Public g_nInputData As Object '! 入力処理用データ
    Public g_nDrawInputData As Object '!描画用入力データ

    '! 2D描画Dll
    Public g_n2DDrawDll As DrmInterface.I2Ddraw
    '! 3D描画Dll
    Public g_n3DDrawDll As DrmInterface.I3Ddraw

    '! 構造図面のファイル情報
    Public g_nKouzouFileInc As FileInc
    '! 排筋図面のファイル情報
    Public g_nHaikinFileInc As FileInc

    Public g_nFileConvDll As IFileConverter '! ファイルコンバータDLL

    '! 構造図ボタンリスト
    Public g_nInpBtKouzou As List(Of DrmInterface.InputItem) = New List(Of DrmInterface.InputItem)
    '! レイヤー情報
    Public g_nLayerInfo As DrmInterface.LayerInfo = New DrmInterface.LayerInfo
    '! 排筋図ボタンリスト
    Public g_nInpBtHaikin As List(Of DrmInterface.InputItem) = New List(Of DrmInterface.InputItem)

    '! 外部プログラムLaunch用
    Public g_nTekkinExe As String
    Public g_n3DViewExe As String

    '! 基本設定データ
    Public g_nInputBaseData As New InputBaseData
    '! 印刷用ファイル
    Public g_nInputMageSize As New MageSizeInfo

    '! アンドゥー、リドゥー処理用
    Public g_nUndoRedo As New UndoRedo

    '! ヘルプファイル
    Public g_nHelpFile As String

    '! 拡張Dll情報のパス
    Public ExtensionDllPath As String

    '! ファイル履歴
    Public g_nFileHistory As New FileHistory

    ''' <summary>
    ''' Dll読込み
    ''' </summary>
    ''' <param name="nDllXml">読込む拡張Dll情報のパス</param>
    ''' <returns>True:成功/False:失敗</returns>
    ''' <remarks></remarks>
    Public Function DllLoad(nDllXml As String) As Boolean

        Dim nExtension As ExtensionDll = New ExtensionDll()

        Dim asm As Assembly
        Dim t As Type

        Try
            ' This fails when the extension XML is missing or unreadable, in which case the
            ' message is shown and nothing else is loaded.
            If Not ExtensionDll.FileLoad(nDllXml, nExtension) Then
                MsgBox("単独で起動できません。", vbCritical, My.Resources.MsgBoxTitle)
                Return False
            End If

            g_nHelpFile = nExtension.HelpFile
            ExtensionDllPath = nDllXml

            ' Each plug-in is created from a DLL path and a full class name. If GetType finds no
            ' such class it returns Nothing, CreateInstance then throws, and the Catch below
            ' handles it. The class needs a public parameterless constructor and must implement
            ' the interface it is cast to.
            asm = Assembly.LoadFrom(nExtension.InputDll.FileName)
            t = asm.GetType(nExtension.InputDll.ClassName)

            g_nInputDll = CType(System.Activator.CreateInstance(t), IInput)

            g_nInputData = g_nInputDll.CreateDataInstance() 'オブジェクトの作成
            g_nInputDll.GetInputListKouzou(g_nInputData, g_nInpBtKouzou)
            g_nInputDll.GetInputListHaikin(g_nInputData, g_nInpBtHaikin)

            asm = Assembly.LoadFrom(nExtension.Draw2DDll.FileName)
            t = asm.GetType(nExtension.Draw2DDll.ClassName)
            g_n2DDrawDll = CType(System.Activator.CreateInstance(t), I2Ddraw)
            ' The draw data object has to exist before ConvertDataToDrawData fills it from the
            ' input data.
            g_nDrawInputData = g_n2DDrawDll.CreateDataInstance() 'オブジェクトの作成
            g_nInputDll.ConvertDataToDrawData(g_nInputData, g_nDrawInputData)

            g_nTekkinExe = CnvFilePath(My.Settings.TekkinEditExe)
            g_n3DViewExe = CnvFilePath(My.Settings.View3DExe)

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, My.Resources.MsgBoxTitle)
            Return False
        End Try

        ' The 3D drawing plug-in is optional: any failure leaves g_n3DDrawDll as Nothing, and
        ' loading still succeeds.
        Try
            asm = Assembly.LoadFrom(nExtension.Draw3DDll.FileName)
            t = asm.GetType(nExtension.Draw3DDll.ClassName)
            g_n3DDrawDll = CType(System.Activator.CreateInstance(t), I3Ddraw)
        Catch ex As Exception
            g_n3DDrawDll = Nothing
        End Try

        Try
            asm = Assembly.LoadFrom(nExtension.FileConvDll.FileName)
            t = asm.GetType(nExtension.FileConvDll.ClassName)
            g_nFileConvDll = CType(System.Activator.CreateInstance(t), IFileConverter)
        Catch ex As Exception
            g_nFileConvDll = Nothing
        End Try

        ' When the extension XML gives no usable converter, the DLL and class named in the
        ' application settings are tried instead. If that also fails, the converter stays Nothing.
        Try
            If g_nFileConvDll Is Nothing Then
                asm = Assembly.LoadFrom(CnvFilePath(My.Settings.FileConvDll))
                t = asm.GetType(My.Settings.FileConvClassName)
                g_nFileConvDll = CType(System.Activator.CreateInstance(t), IFileConverter)
            End If

        Catch ex As Exception
            g_nFileConvDll = Nothing
        End Try

        Return True

    End Function

    ''' <summary>
    ''' データの初期設定
    ''' </summary>
    ''' <returns>True:成功/False:失敗</returns>
    ''' <remarks></remarks>
    Public Function Initialize() As Boolean

        ' Each settings file is loaded if it can be read; otherwise the object is reset to its
        ' defaults.
        If Not g_nLayerInfo.FileLoad(My.Settings.LayerInfoFileName) Then
            g_nLayerInfo.Initialize()
        End If

        If Not InputBaseDataFileLoad(My.Settings.InputBaseDataFileName) Then
            g_nInputBaseData.Initialize()
        End If

        If Not g_nInputMageSize.FileLoad(My.Settings.MageSizeInfoFileName) Then
            g_nInputMageSize.Initialize()
        End If

        ' This requires DllLoad to have succeeded, since it uses g_nInputDll and reuses the
        ' g_nDrawInputData created there. The input data made in DllLoad is replaced by a new
        ' instance.
        g_nInputData = g_nInputDll.CreateDataInstance()
        g_nInputDll.ConvertDataToDrawData(g_nInputData, g_nDrawInputData)


        g_nKouzouFileInc = New FileInc
        g_nHaikinFileInc = New FileInc

        g_nUndoRedo.Initialize()
        ' The result is ignored, so a missing history file leaves both history lists empty.
        g_nFileHistory.FileLoad(My.Settings.FileHistoryFileName)

        Return True

    End Function

    ''' <summary>
    ''' 基本設定データファイルの保存
    ''' </summary>
    ''' <param name="filePath">ファイルパス</param>
    ''' <returns>True:成功/False:失敗</returns>
    ''' <remarks></remarks>
    Public Function InputBaseDataFileSave(filePath As String) As Boolean

        Try
            ' XmlSerializerオブジェクトを作成
            ' オブジェクトの型を指定する
            Dim serializer As New XmlSerializer(GetType(DrmInterface.InputBaseData))
            ' 書き込むファイルを開く
            Using fs As New System.IO.FileStream( _
            filePath, System.IO.FileMode.Create)
            ' シリアル化し、XMLファイルに保存する
            serializer.Serialize(fs, g_nInputBaseData)
            ' 閉じる
            End Using

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, My.Resources.MsgBoxTitle)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' 基本設定データファイルの読込み
    ''' </summary>
    ''' <param name="filePath">ファイルパス</param>
    ''' <returns>True:成功/False:失敗</returns>
    ''' <remarks></remarks>
    Public Function InputBaseDataFileLoad(filePath As String) As Boolean

        Try
            ' XmlSerializerオブジェクトを作成
            ' オブジェクトの型を指定する
            Dim serializer As New XmlSerializer(GetType(DrmInterface.InputBaseData))
            ' 読み込むファイルを開く
            Using fs As New System.IO.FileStream( _
            filePath, System.IO.FileMode.Open)
            ' XMLファイルから読み込み、逆シリアル化する
            g_nInputBaseData = CType(serializer.Deserialize(fs), DrmInterface.InputBaseData)
            End Using

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' プリンタモニタの取得
    ''' </summary>
    ''' <param name="nPath">プリンタモニタのパス</param>
    ''' <returns>取得したバイト数</returns>
    ''' <remarks></remarks>
    Public Function GetPrinterSetupPath(ByRef nPath As String) As Integer
        Dim nPathBuf As StringBuilder = New StringBuilder()
        Dim nSize As Integer

        ' Capacity 256 is passed as nSize, so a longer value comes back truncated to 255
        ' characters plus the terminating null.
        nPathBuf.Capacity = 256

        ' Reads InstallPath from the Setup section of the INI file named in settings. A missing
        ' file or key yields the empty default and a result of 0, the number of characters copied.
        nSize = GetPrivateProfileString("Setup", "InstallPath", "", _
                                        nPathBuf, nPathBuf.Capacity, My.Settings.PrinterIniPath)

        nPath = nPathBuf.ToString



        Return nSize
    End Function

    Public Function CnvFilePath(nFileName As String) As String

        ' A name that does not exist as given, whether absolute or relative to the current
        ' directory, is prefixed with the folder of the running assembly, so "Conv.dll" becomes
        ' the program folder plus "\Conv.dll". The combined path is not checked.
        If Not File.Exists(nFileName) Then
            nFileName = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) + "\" + nFileName
        End If
        Return nFileName

    End Function

    ''' <summary>
    ''' Auto lets the runtime pick the Unicode entry point on NT-based Windows, and the
    ''' StringBuilder serves as the output buffer.
    ''' </summary>
    Public Declare Auto Function GetPrivateProfileString Lib "KERNEL32.DLL" ( _
    ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, _
    ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, _
    ByVal lpFileName As String) As Integer

End Module
