Imports OpenTK
''' <summary>
''' It draws an interface.描画インターフェース
''' </summary>
Public Interface I2Ddraw
    ''' <summary>
    ''' Copying of data object.データのオブジェクトのコピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function CreateDataInstance() As Object

#Region "構造図の作成"
    ''' <summary>
    ''' Generate structure chart.構造図を作成します。
    ''' </summary>
    ''' <param name="data">input path data formation 入力パスのデータ形成</param>
    ''' <param name="output">It describes it using the class FileInc figure made as the output data![OUTPUT] 図形を作成した描写を行うクラスFileIncを出力データとする[OUTPUT]</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function KouzouDraw(ByRef data As Object,
                        ByRef output As FileInc
                        ) As Boolean
#End Region

#Region "配筋図の作成"
    ''' <summary>
    ''' We make assembly drawing.配筋図を作成します。
    ''' </summary>
    ''' <param name="data">Data of input path formation 入力パスのデータ形成</param>
    ''' <param name="output">It describes it using the class FileInc figure made as the output data![OUTPUT] 図形を作成した描写を行うクラスFileIncを出力データとする[OUTPUT]</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function HaikinDraw(ByRef data As Object,
                        ByRef nBaseData As InputBaseData,
                        ByRef nMageSize As InputMageSizeData,
                        ByRef output As FileInc
                        ) As Boolean
#End Region


End Interface
