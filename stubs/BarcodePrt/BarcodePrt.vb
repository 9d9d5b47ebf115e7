' Stand-in for the label program BarcodePrt.exe that frmbarcodeprt starts as "BarcodePrt.exe <maker> <layout>"
' (maker 0 = SATO Lesprit408v, 1 = Brother QL-720NW; layout 0 = 定価と売価, 1 = 定価とJAN). No printer is driven:
' it reads the labels that frmbarcodeprt wrote to TMP_BARCODE (one row a label) in TMP.dat of the program's
' DBFolder and writes what each label would show, one line a label, to OutPutFolder\BarcodePrt.txt.
Imports Mono.Data.Sqlite

Friend Module BarcodePrt

    Function Main(ByVal args() As String) As Integer
        Dim maker As Integer = CInt(args(0))
        Dim layout As Integer = CInt(args(1))
        Common.SettingsMain.Load()
        Dim st As Common.SettingsMain = Common.SettingsMain.Setting

        Dim lines As New List(Of String)
        lines.Add(If(maker = 0, "SATO Lesprit408v", "Brother QL-720NW") & vbTab & If(layout = 0, "定価・売価", "定価・JAN"))
        Using cn As New SqliteConnection("Data Source=" & LocalPath(st.DBFolder & "TMP.dat"))
            cn.Open()
            Using cmd As New SqliteCommand("SELECT コード, 商品名, 型番, 標準単価, 売価, JAN FROM TMP_BARCODE ORDER BY rowid", cn)
                Using rd As SqliteDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        lines.Add(String.Join(vbTab, rd(0), rd(1), rd(2), rd(3), If(layout = 0, rd(4), rd(5))))
                    End While
                End Using
            End Using
        End Using

        IO.Directory.CreateDirectory(LocalPath(st.OutPutFolder))
        IO.File.WriteAllLines(LocalPath(st.OutPutFolder & "BarcodePrt.txt"), lines)
        Return 0
    End Function

    ''' <summary>The settings' Windows paths as this machine writes them.</summary>
    Private Function LocalPath(ByVal path As String) As String
        Return path.Replace("\"c, IO.Path.DirectorySeparatorChar)
    End Function

End Module
