' Reads and writes a settings class T as an XML file named after T in the configured settings
' folder. Derived classes call LoadSettings and SaveSettings to exchange their whole cached
' instance. EditToXmlFile and ReadToXmlFile instead work on a single element directly in the file,
' without going through that instance.
Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Shared members of a generic class exist once per T, so each settings class has its own lockObj
''' and its own file path.
''' </summary>
Public MustInherit Class SettingsBase(Of T As {Class, New})

    ' XMLファイルパス取得用及びシリアル化・逆シリアル化の際の排他制御用オブジェクトstatic にしないと排他が効かない
    Private Shared lockObj As New Object

    ''' <summary>
    ''' XMLから設定を読み込む
    ''' </summary>
    ''' <returns>設定クラス Type:集計モジュールの設定クラス</returns>
    Protected Shared Function LoadSettings() As T
        ' Only a missing file is caught; a missing folder or malformed XML still propagates to the
        ' caller.
        Try
            SyncLock lockObj  ' XMLファイルパス取得・排他制御
                ' FileStream 作成 
                Using fs As New FileStream(GetSettingFilePath(), FileMode.Open, FileAccess.Read)
                    ' ポジションを戻して
                    fs.Position = 0
                    ' Serialize を生成し
                    Dim xs As New XmlSerializer(GetType(T))
                    ' デシリアライズ(逆シリアル化)して返却
                    ' Returning here still runs both Using and SyncLock cleanup, so the file and
                    ' the lock are always released.
                    Return CType(xs.Deserialize(fs), T)
                End Using
            End SyncLock
        Catch e As FileNotFoundException
            ' ファイルが無い場合は新しくインスタンスを作成する
            Return Activator.CreateInstance(Of T)()
        End Try
    End Function

    ''' <summary>
    ''' XMLに設定を保存する
    ''' </summary>
    Protected Shared Sub SaveSettings(ByVal Instance As T)
        ' FileMode.Create truncates an existing file first, so a serialization failure part way
        ' leaves an incomplete file behind.
        Dim XMLName As String
        XMLName = GetSettingFilePath()

        ' FileStream を作成して
        Using fs As New FileStream(XMLName, FileMode.Create)
            ' ポジションを戻して
            fs.Position = 0
            ' Serialize を生成
            Dim xs As New XmlSerializer(GetType(T))
            ' シリアライズ(シリアル化)をして  
            xs.Serialize(fs, Instance)
            ' Close して終了 
            fs.Flush()
            fs.Close()
        End Using
    End Sub


    ''' <summary>XMLの中身を書き換える</summary>
    ''' <param name="targetElement">個別名  </param>
    ''' <param name="editString"></param>
    ''' <remarks></remarks>
    Public Shared Sub EditToXmlFile(ByVal targetElement As String, ByVal editString As String)

        ' Unlike LoadSettings, this requires the file to exist, because doc.Load throws if it does
        ' not.
        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing

        ' The cached instance is not updated, so a later Save of that instance writes over this
        ' edit.
        Dim XMLName As String
        XMLName = GetSettingFilePath()

        doc.Load(XMLName)
        Dim root As System.Xml.XmlElement
        root = doc.DocumentElement

        '要素名指定でリストノードを作成する
        Dim nodeList As System.Xml.XmlNodeList
        ' GetElementsByTagName searches every descendant and Item(0) takes the first match in
        ' document order; with no match it returns Nothing and the next statement throws.
        nodeList = root.GetElementsByTagName(targetElement)

        '指定個別名のInnerTextを更新
        nodeList.Item(0).InnerText = editString

        'XMLファイル更新
        doc.Save(XMLName)

    End Sub

    ''' <summary>XMLの中身を参照する</summary>
    ''' <param name="targetElement">個別名  </param>
    ''' <remarks></remarks>
    Public Shared Function ReadToXmlFile(ByVal targetElement As String) As Object

        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing

        Dim XMLName As String
        XMLName = GetSettingFilePath()

        doc.Load(XMLName)
        Dim root As System.Xml.XmlElement
        root = doc.DocumentElement

        '要素名指定でリストノードを作成する
        Dim nodeList As System.Xml.XmlNodeList
        nodeList = root.GetElementsByTagName(targetElement)

        ' The text comes back as a String typed as Object, so callers convert it; a date element,
        ' for example, needs parsing.
        Return nodeList.Item(0).InnerText

    End Function

    ''' <summary>XMLの中身を書き換える</summary>
    ''' <param name="targetElement">個別名  </param>
    ''' <param name="editdate"></param>
    ''' <remarks></remarks>
    Public Shared Sub EditToXmlFile(ByVal targetElement As String, ByVal editdate As DateTime)

        Dim doc As New System.Xml.XmlDocument
        doc.XmlResolver = Nothing

        Dim XMLName As String
        XMLName = GetSettingFilePath()

        doc.Load(XMLName)
        Dim root As System.Xml.XmlElement
        root = doc.DocumentElement

        '要素名指定でリストノードを作成する
        Dim nodeList As System.Xml.XmlNodeList
        ' RoundtripKind keeps the DateTime Kind, so a Utc value is written with a trailing Z and a
        ' Local one with its offset, a form the XmlSerializer in LoadSettings can parse back.
        nodeList = root.GetElementsByTagName(targetElement)

        '指定個別名のInnerTextを更新
        nodeList.Item(0).InnerText = System.Xml.XmlConvert.ToString(editdate, System.Xml.XmlDateTimeSerializationMode.RoundtripKind)

        'XMLファイル更新
        doc.Save(XMLName)

    End Sub

    Public Shared Function GetSettingFilePath() As String
        ' For example, T = SettingsHb gives SettingsFolder joined with SettingsHb.xml.
        Return Path.Combine(SettingsMain.Setting.SettingsFolder, _
            GetType(T).Name & ".xml")
    End Function
End Class
