' Stand-in for the company's shared library clsCommDB: the settings file, the database connection,
' the system date, the document number, the message texts, the log and the CSV file dialog.
Imports System.IO
Imports System.Xml.Linq
Imports Oracle.DataAccess.Client

Namespace clsCommDB

    ''' <summary>The values of the settings file INI\初期設定.xml, one element a property (its name without Xml).</summary>
    Public Class cls初期設定
        Public Property Xml会社 As String
        Public Property Xml店舗 As String
        Public Property Xml名称 As String
        Public Property Xml端末 As String
        Public Property Xml端末名称 As String
        Public Property Xml担当者 As String
        Public Property Xml複数起動 As String
        Public Property Xmlオラクル As String
        Public Property XmlCSV_READ_PATH As String
        Public Property XmlCSV_READ_PATHLast As String
        Public Property XmlCSV_READ_Last As String
        Public Property XmlCSV_WRITE_PATH As String
        Public Property XmlCSV_WRITE_PATHLast As String
        Public Property XmlCSV_WRITE_Last As String
        Public Property XmlEXCEL_PATH As String
        Public Property XmlPDF_PATH As String
        Public Property XmlLOG_PATH As String
        Public Property XmlLOG As String
        Public Property Xml端末Level As String
        Public Property Xml担当Level As String
        Public Property XmlメンテMode As String
        Public Property Xml実行チェック As String
        Public Property XmlSuperPassWord As String
        Public Property XmlPrintNo As String
        Public Property Xml検索 As String
        Public Property Xml処理店舗 As String
        Public Property XmlTotalPage As String
        Public Property Xml画面解像度 As String
    End Class

    Public Class mclsCommDB
        Public mstrPATH As String
        Public Xml初期設定 As New cls初期設定
        Public mcnnMate As OracleConnection
        Public mintSYSDATE As Integer
        Public mintSYSDATE_Time As Integer
        Public mintPrintSEQ_999 As Integer
        Public mstrMsg_1 As String
        Public mstrCSV_Write_Title As String
        Public mstrCSV_Write_Path As String
        Public mstrCSV_Write_Name As String
        Public mstrCSV_Write_Filter As String
        Public mstrCSV_Write_Filter_Chk As String
        Public mstrCSV_Write_File_Name As String
        Public mintCSV_Write_Status As Integer

        Private mxdoc As XDocument

        Private ReadOnly Property SettingsFile As String
            Get
                Return Path.Combine(mstrPATH, "INI", "初期設定.xml")
            End Get
        End Property

        ''' <summary>Reads the settings file into Xml初期設定; False when it is missing or unreadable.</summary>
        Public Function pfc共通開始(ByVal objArg As Object) As Boolean
            Try
                mxdoc = XDocument.Load(SettingsFile)
                For Each prop In GetType(cls初期設定).GetProperties()
                    prop.SetValue(Xml初期設定, CStr(mxdoc.Root.Element(prop.Name.Substring(3))))
                Next
                Return True
            Catch ex As Exception
                mxdoc = Nothing
                Return False
            End Try
        End Function

        ''' <summary>Writes Xml初期設定 back to the settings file it was read from.</summary>
        Public Sub psb共通終了()
            If mxdoc Is Nothing Then Exit Sub
            For Each prop In GetType(cls初期設定).GetProperties()
                mxdoc.Root.SetElementValue(prop.Name.Substring(3), If(prop.GetValue(Xml初期設定), ""))
            Next
            mxdoc.Save(SettingsFile)
        End Sub

        ''' <summary>Opens mcnnMate with the connection string of the settings' 接続 element.</summary>
        Public Function pfcDBOpen() As Boolean
            Try
                mcnnMate = New OracleConnection(CStr(mxdoc.Root.Element("接続")))
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Sub pfcGetSysdate()
            Dim drw As DataRow = mcnnMate.Table("SELECT to_char(now(), 'YYYYMMDD')::int, to_char(now(), 'HH24MISS')::int").Rows(0)
            mintSYSDATE = CInt(drw(0))
            mintSYSDATE_Time = CInt(drw(1))
        End Sub

        ''' <summary>Takes the next document number from the sequence print_seq_999.</summary>
        Public Sub pfcGetPrintSEQ_999()
            mintPrintSEQ_999 = CInt(mcnnMate.Command("SELECT nextval('print_seq_999')").ExecuteScalar())
        End Sub

        ''' <summary>Sets mstrMsg_1 to the first message text numbered from intFrom to intTo.</summary>
        Public Function FncGET_MSG(ByVal intFrom As Integer, ByVal intTo As Integer) As Boolean
            Try
                Dim dt As DataTable = mcnnMate.Table("SELECT msg FROM msg WHERE no BETWEEN @p0 AND @p1 ORDER BY no", intFrom, intTo)
                If dt.Rows.Count = 0 Then Return False
                mstrMsg_1 = CStr(dt.Rows(0)(0))
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Appends a dated line to the day's log file in the settings' log folder.</summary>
        Public Sub psbログ出力(ByVal strText As String)
            Try
                Dim strDir As String = Path.Combine(mstrPATH, Xml初期設定.XmlLOG_PATH)
                Directory.CreateDirectory(strDir)
                File.AppendAllText(Path.Combine(strDir, Format(Now, "yyyyMMdd") & ".log"), Format(Now, "yyyy/MM/dd HH:mm:ss") & "," & strText & vbNewLine)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Asks for the output file with a save dialog. Status 0: chosen, 1: cancelled,
        ''' 2: the name lacks the extension mstrCSV_Write_Filter_Chk, 9: the dialog failed.
        ''' </summary>
        Public Sub pfcCSV_Write_Main()
            Try
                Using dlg As New SaveFileDialog
                    dlg.Title = mstrCSV_Write_Title
                    dlg.InitialDirectory = mstrCSV_Write_Path
                    dlg.FileName = mstrCSV_Write_Name
                    dlg.Filter = mstrCSV_Write_Filter
                    If dlg.ShowDialog() <> DialogResult.OK Then
                        mintCSV_Write_Status = 1
                    ElseIf Not dlg.FileName.EndsWith(mstrCSV_Write_Filter_Chk, StringComparison.OrdinalIgnoreCase) Then
                        mintCSV_Write_Status = 2
                    Else
                        mstrCSV_Write_File_Name = dlg.FileName
                        mstrCSV_Write_Path = Path.GetDirectoryName(dlg.FileName)
                        mintCSV_Write_Status = 0
                    End If
                End Using
            Catch ex As Exception
                mintCSV_Write_Status = 9
            End Try
        End Sub

        ''' <summary>Writes (or appends) one line to the chosen file in Shift_JIS.</summary>
        Public Function pfcCSV_Write_Item(ByVal strPGMID As String, ByVal blnAppend As Boolean, ByVal strLine As String) As Boolean
            Try
                Using sw As New StreamWriter(mstrCSV_Write_File_Name, blnAppend, Text.Encoding.GetEncoding("Shift_JIS"))
                    sw.WriteLine(strLine)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

    ''' <summary>What every master class holds: the shared connection and the shared library object.</summary>
    Public Class mclsMaster
        Public mcnnMate As OracleConnection
        Public mobjcommDB As mclsCommDB

        ''' <summary>The first row of a query, or Nothing.</summary>
        Protected Function FirstRow(ByVal sql As String, ParamArray values() As Object) As DataRow
            Dim dt As DataTable = mcnnMate.Table(sql, values)
            Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
        End Function
    End Class

End Namespace
